''' <summary>
''' Shows the main form's list items as a panel of thumbnail controls so their checked state can be
''' edited. On Shown, after repainting, it adds an ImageControl for each item tagged with a
''' CachedImage, copying the check and keeping a link to the item. OK copies every control's check
''' back to its item and returns OK.
''' </summary>
Public Class BrowseImagesDialog

    Private Sub BrowseImagesDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BrowseImagesDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim Li As ListViewItem
        Dim IMC As ImageControl

        Me.Refresh()

        For Each Li In MainForm.Lv.Items
            IMC = New ImageControl
            If TypeOf Li.Tag Is CachedImage Then
                IMC.Thumbnail = CType(Li.Tag, CachedImage)
                IMC.Checked = Li.Checked
                IMC.Li = Li
                P.Controls.Add(IMC)
            End If
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim C As Control
        Dim IM As ImageControl

        For Each C In P.Controls
            IM = CType(C, ImageControl)
            IM.Li.Checked = IM.Checked
        Next

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
