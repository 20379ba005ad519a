Imports System.Reflection
Imports PhotoName

Public Class ThumbnailDialogTests
    ''' <summary>
    ''' The default MainForm instance; disposing it at the end of each test makes the next access
    ''' build a new one.
    ''' </summary>
    Private F As MainForm = Global.PhotoName.My.MyProject.Forms.MainForm
    Private Before As New List(Of Boolean)
    Private Thumbnails As Integer
    Private MarkedAsRows As Boolean

    ''' <summary>
    ''' Opens Edit > Select from thumbnails... on the program's main window, clicks the thumbnails of
    ''' the first two rows and closes the dialog with the named button.
    ''' </summary>
    Private Sub ClickTwoAndClose(ByVal Button As String)
        OpenFolder(F, PhotoFolder("dated.jpg", "nodate.jpg", "text.jpg"))
        For Each Li As ListViewItem In F.Lv.Items
            ' The check state of each row is recorded before the dialog can change it.
            Before.Add(Li.Checked)
        Next
        WhenModal(Sub(D)
                      Dim P As FlowLayoutPanel = CType(D, BrowseImagesDialog).P
                      Thumbnails = P.Controls.Count
                      ' Each thumbnail must open with the check state of its row.
                      MarkedAsRows = P.Controls.Cast(Of ImageControl).All(Function(C) C.Checked = C.Li.Checked)
                      For J As Integer = 0 To 1
                          ' OnClick is protected, so it is invoked by reflection, flipping the
                          ' first two thumbnails.
                          GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(P.Controls(J), {EventArgs.Empty})
                      Next
                      ' Find searches nested controls, so the button is found wherever it sits in
                      ' the dialog.
                      CType(D.Controls.Find(Button, True)(0), Button).PerformClick()
                  End Sub)
        Raise(F, "SelectFromThumbnailsToolStripMenuItem_Click")
        F.Dispose()
        Assert.Equal(3, Thumbnails)
        Assert.True(MarkedAsRows)
    End Sub

    <Fact>
    Public Sub OkCopiesClickedThumbnailsBackToTheRows()
        ClickTwoAndClose("btnOK")
        ' OK copies the flips back: the first two rows are inverted and the third is unchanged.
        Assert.Equal({Not Before(0), Not Before(1), Before(2)}, F.Lv.Items.Cast(Of ListViewItem).Select(Function(Li) Li.Checked))
    End Sub

    <Fact>
    Public Sub CancelLeavesEveryRowAsItWas()
        ClickTwoAndClose("btnCancel")
        ' Cancel must leave every row as it was recorded.
        Assert.Equal(Before, F.Lv.Items.Cast(Of ListViewItem).Select(Function(Li) Li.Checked))
    End Sub
End Class
