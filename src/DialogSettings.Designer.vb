<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.radioNoDateIgnore = New System.Windows.Forms.RadioButton
        Me.radioNoDateChange = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkDoubleClickOpensImage = New System.Windows.Forms.CheckBox
        Me.chkToggleImageSelection = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "If no embedded photo date is found:"
        '
        'radioNoDateIgnore
        '
        Me.radioNoDateIgnore.AutoSize = True
        Me.radioNoDateIgnore.Location = New System.Drawing.Point(32, 28)
        Me.radioNoDateIgnore.Name = "radioNoDateIgnore"
        Me.radioNoDateIgnore.Size = New System.Drawing.Size(144, 17)
        Me.radioNoDateIgnore.TabIndex = 1
        Me.radioNoDateIgnore.TabStop = True
        Me.radioNoDateIgnore.Text = "Do not rename the image"
        Me.radioNoDateIgnore.UseVisualStyleBackColor = True
        '
        'radioNoDateChange
        '
        Me.radioNoDateChange.AutoSize = True
        Me.radioNoDateChange.Location = New System.Drawing.Point(32, 48)
        Me.radioNoDateChange.Name = "radioNoDateChange"
        Me.radioNoDateChange.Size = New System.Drawing.Size(144, 17)
        Me.radioNoDateChange.TabIndex = 2
        Me.radioNoDateChange.TabStop = True
        Me.radioNoDateChange.Text = "Use change date instead"
        Me.radioNoDateChange.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(128, 152)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(212, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Doubleclick behaviour:"
        '
        'chkDoubleClickOpensImage
        '
        Me.chkDoubleClickOpensImage.AutoSize = True
        Me.chkDoubleClickOpensImage.Location = New System.Drawing.Point(32, 96)
        Me.chkDoubleClickOpensImage.Name = "chkDoubleClickOpensImage"
        Me.chkDoubleClickOpensImage.Size = New System.Drawing.Size(80, 17)
        Me.chkDoubleClickOpensImage.TabIndex = 4
        Me.chkDoubleClickOpensImage.Text = "View image"
        Me.chkDoubleClickOpensImage.UseVisualStyleBackColor = True
        '
        'chkToggleImageSelection
        '
        Me.chkToggleImageSelection.AutoSize = True
        Me.chkToggleImageSelection.Location = New System.Drawing.Point(32, 116)
        Me.chkToggleImageSelection.Name = "chkToggleImageSelection"
        Me.chkToggleImageSelection.Size = New System.Drawing.Size(104, 17)
        Me.chkToggleImageSelection.TabIndex = 5
        Me.chkToggleImageSelection.Text = "Toggle selection"
        Me.chkToggleImageSelection.UseVisualStyleBackColor = True
        '
        'DialogSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(294, 180)
        Me.Controls.Add(Me.chkToggleImageSelection)
        Me.Controls.Add(Me.chkDoubleClickOpensImage)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.radioNoDateChange)
        Me.Controls.Add(Me.radioNoDateIgnore)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Other behavior"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radioNoDateIgnore As System.Windows.Forms.RadioButton
    Friend WithEvents radioNoDateChange As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkDoubleClickOpensImage As System.Windows.Forms.CheckBox
    Friend WithEvents chkToggleImageSelection As System.Windows.Forms.CheckBox
End Class
