' Settings dialog that loads three MainForm options into its controls and writes them back only
' when OK is clicked, so other ways of closing keep the old values.
Imports System.Windows.Forms

Public Class DialogSettings
    Private Sub DialogSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two radio buttons hold one Boolean: radioNoDateChange means True, radioNoDateIgnore
        ' means False.
        If MainForm.FailBackOnChangeDate Then
            radioNoDateChange.Checked = True
        Else
            radioNoDateIgnore.Checked = True
        End If

        chkToggleImageSelection.Checked = My.Forms.MainForm.mDoubleClickToggle
        chkDoubleClickOpensImage.Checked = My.Forms.MainForm.mDoubleClickView
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If radioNoDateChange.Checked Then
            MainForm.FailBackOnChangeDate = True
        Else
            MainForm.FailBackOnChangeDate = False
        End If

        My.Forms.MainForm.mDoubleClickToggle = chkToggleImageSelection.Checked
        My.Forms.MainForm.mDoubleClickView = chkDoubleClickOpensImage.Checked

        ' Setting DialogResult closes a dialog shown with ShowDialog and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

End Class
