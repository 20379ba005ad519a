<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lvFolders = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnCancelFolderRead = New System.Windows.Forms.Button
        Me.Pb = New System.Windows.Forms.ProgressBar
        Me.btnAbout = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.panelFileList = New System.Windows.Forms.Panel
        Me.Lv = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label
        Me.panelPreviewOuter = New System.Windows.Forms.Panel
        Me.lblExif = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PhotoGalleryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectedImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RenamedImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AllImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BehaviourToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowAlreadyRenamedImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OtherSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectNoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToggleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectFromThumbnailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenCommandLineVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAFolderWithImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panelFileList.SuspendLayout()
        Me.panelPreviewOuter.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lvFolders)
        Me.Panel1.Controls.Add(Me.btnBrowse)
        Me.Panel1.Controls.Add(Me.txtFolder)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(597, 136)
        Me.Panel1.TabIndex = 0
        '
        'lvFolders
        '
        Me.lvFolders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFolders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvFolders.FullRowSelect = True
        Me.lvFolders.LargeImageList = Me.ImageList1
        Me.lvFolders.Location = New System.Drawing.Point(4, 44)
        Me.lvFolders.MultiSelect = False
        Me.lvFolders.Name = "lvFolders"
        Me.lvFolders.Size = New System.Drawing.Size(588, 88)
        Me.lvFolders.SmallImageList = Me.ImageList1
        Me.lvFolders.TabIndex = 3
        Me.lvFolders.UseCompatibleStateImageBehavior = False
        Me.lvFolders.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Folder"
        Me.ColumnHeader4.Width = 400
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Images"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Folders"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "DocumentHS.png")
        Me.ImageList1.Images.SetKeyName(1, "Flag_greenHS.png")
        Me.ImageList1.Images.SetKeyName(2, "Flag_redHS.png")
        Me.ImageList1.Images.SetKeyName(3, "Folder_Closed.png")
        '
        'txtFolder
        '
        Me.txtFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolder.Location = New System.Drawing.Point(4, 20)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(505, 20)
        Me.txtFolder.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "1. Select a folder:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCancelFolderRead)
        Me.Panel2.Controls.Add(Me.Pb)
        Me.Panel2.Controls.Add(Me.btnAbout)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 643)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(597, 30)
        Me.Panel2.TabIndex = 2
        '
        'btnCancelFolderRead
        '
        Me.btnCancelFolderRead.Enabled = False
        Me.btnCancelFolderRead.Location = New System.Drawing.Point(84, 4)
        Me.btnCancelFolderRead.Name = "btnCancelFolderRead"
        Me.btnCancelFolderRead.Size = New System.Drawing.Size(75, 23)
        Me.btnCancelFolderRead.TabIndex = 1
        Me.btnCancelFolderRead.Text = "Cancel"
        Me.btnCancelFolderRead.UseVisualStyleBackColor = True
        '
        'Pb
        '
        Me.Pb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pb.Location = New System.Drawing.Point(164, 4)
        Me.Pb.Name = "Pb"
        Me.Pb.Size = New System.Drawing.Size(268, 23)
        Me.Pb.TabIndex = 2
        Me.Pb.Visible = False
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(4, 4)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(75, 23)
        Me.btnAbout.TabIndex = 0
        Me.btnAbout.Text = "About..."
        Me.btnAbout.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(516, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'panelFileList
        '
        Me.panelFileList.Controls.Add(Me.Lv)
        Me.panelFileList.Controls.Add(Me.Label2)
        Me.panelFileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFileList.Location = New System.Drawing.Point(0, 160)
        Me.panelFileList.Name = "panelFileList"
        Me.panelFileList.Size = New System.Drawing.Size(597, 316)
        Me.panelFileList.TabIndex = 1
        '
        'Lv
        '
        Me.Lv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lv.CheckBoxes = True
        Me.Lv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.Lv.FullRowSelect = True
        Me.Lv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.Lv.HideSelection = False
        Me.Lv.Location = New System.Drawing.Point(4, 20)
        Me.Lv.MultiSelect = False
        Me.Lv.Name = "Lv"
        Me.Lv.Size = New System.Drawing.Size(588, 294)
        Me.Lv.SmallImageList = Me.ImageList1
        Me.Lv.TabIndex = 1
        Me.Lv.UseCompatibleStateImageBehavior = False
        Me.Lv.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Old name"
        Me.ColumnHeader1.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "New name"
        Me.ColumnHeader2.Width = 180
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Remark"
        Me.ColumnHeader3.Width = 200
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "2. Images to rename:"
        '
        'panelPreviewOuter
        '
        Me.panelPreviewOuter.Controls.Add(Me.lblExif)
        Me.panelPreviewOuter.Controls.Add(Me.picPreview)
        Me.panelPreviewOuter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelPreviewOuter.Location = New System.Drawing.Point(0, 476)
        Me.panelPreviewOuter.Name = "panelPreviewOuter"
        Me.panelPreviewOuter.Size = New System.Drawing.Size(597, 167)
        Me.panelPreviewOuter.TabIndex = 3
        '
        'lblExif
        '
        Me.lblExif.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblExif.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExif.Location = New System.Drawing.Point(232, 4)
        Me.lblExif.Name = "lblExif"
        Me.lblExif.Size = New System.Drawing.Size(360, 160)
        Me.lblExif.TabIndex = 1
        Me.lblExif.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.BehaviourToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(597, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.PhotoGalleryToolStripMenuItem, Me.OpenCommandLineVersionToolStripMenuItem, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'PhotoGalleryToolStripMenuItem
        '
        Me.PhotoGalleryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectedImagesToolStripMenuItem, Me.RenamedImagesToolStripMenuItem, Me.AllImagesToolStripMenuItem})
        Me.PhotoGalleryToolStripMenuItem.Name = "PhotoGalleryToolStripMenuItem"
        Me.PhotoGalleryToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.PhotoGalleryToolStripMenuItem.Text = "Photo gallery"
        '
        'SelectedImagesToolStripMenuItem
        '
        Me.SelectedImagesToolStripMenuItem.Name = "SelectedImagesToolStripMenuItem"
        Me.SelectedImagesToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.SelectedImagesToolStripMenuItem.Text = "Selected images..."
        '
        'RenamedImagesToolStripMenuItem
        '
        Me.RenamedImagesToolStripMenuItem.Name = "RenamedImagesToolStripMenuItem"
        Me.RenamedImagesToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.RenamedImagesToolStripMenuItem.Text = "Renamed images..."
        '
        'AllImagesToolStripMenuItem
        '
        Me.AllImagesToolStripMenuItem.Name = "AllImagesToolStripMenuItem"
        Me.AllImagesToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AllImagesToolStripMenuItem.Text = "All images..."
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'BehaviourToolStripMenuItem
        '
        Me.BehaviourToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAFolderWithImagesToolStripMenuItem, Me.ShowAlreadyRenamedImagesToolStripMenuItem, Me.OtherSettingsToolStripMenuItem})
        Me.BehaviourToolStripMenuItem.Name = "BehaviourToolStripMenuItem"
        Me.BehaviourToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.BehaviourToolStripMenuItem.Text = "&Behaviour"
        '
        'ShowAlreadyRenamedImagesToolStripMenuItem
        '
        Me.ShowAlreadyRenamedImagesToolStripMenuItem.CheckOnClick = True
        Me.ShowAlreadyRenamedImagesToolStripMenuItem.Name = "ShowAlreadyRenamedImagesToolStripMenuItem"
        Me.ShowAlreadyRenamedImagesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ShowAlreadyRenamedImagesToolStripMenuItem.Text = "Show already renamed images"
        '
        'OtherSettingsToolStripMenuItem
        '
        Me.OtherSettingsToolStripMenuItem.Name = "OtherSettingsToolStripMenuItem"
        Me.OtherSettingsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.OtherSettingsToolStripMenuItem.Text = "Other settings..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(116, 22)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectallToolStripMenuItem, Me.SelectNoneToolStripMenuItem, Me.ToggleToolStripMenuItem, Me.SelectFromThumbnailsToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'SelectallToolStripMenuItem
        '
        Me.SelectallToolStripMenuItem.Name = "SelectallToolStripMenuItem"
        Me.SelectallToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.SelectallToolStripMenuItem.Text = "Select &all"
        '
        'SelectNoneToolStripMenuItem
        '
        Me.SelectNoneToolStripMenuItem.Name = "SelectNoneToolStripMenuItem"
        Me.SelectNoneToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.SelectNoneToolStripMenuItem.Text = "Select none"
        '
        'ToggleToolStripMenuItem
        '
        Me.ToggleToolStripMenuItem.Name = "ToggleToolStripMenuItem"
        Me.ToggleToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ToggleToolStripMenuItem.Text = "Toggle"
        '
        'SelectFromThumbnailsToolStripMenuItem
        '
        Me.SelectFromThumbnailsToolStripMenuItem.Name = "SelectFromThumbnailsToolStripMenuItem"
        Me.SelectFromThumbnailsToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.SelectFromThumbnailsToolStripMenuItem.Text = "Select from thumbnails..."
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Image = My.Resources.Resources.PlayHS
        Me.btnOK.Location = New System.Drawing.Point(436, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Start"
        Me.btnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'picPreview
        '
        Me.picPreview.BackColor = System.Drawing.Color.Black
        Me.picPreview.Location = New System.Drawing.Point(4, 4)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(220, 160)
        Me.picPreview.TabIndex = 0
        Me.picPreview.TabStop = False
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Image = My.Resources.Resources.openfolderHS
        Me.btnBrowse.Location = New System.Drawing.Point(513, 18)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(79, 23)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.Image = My.Resources.Resources.PlayHS
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        Me.StartToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.StartToolStripMenuItem.Text = "&Start"
        '
        'OpenCommandLineVersionToolStripMenuItem
        '
        Me.OpenCommandLineVersionToolStripMenuItem.Image = My.Resources.Resources.cmd
        Me.OpenCommandLineVersionToolStripMenuItem.Name = "OpenCommandLineVersionToolStripMenuItem"
        Me.OpenCommandLineVersionToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.OpenCommandLineVersionToolStripMenuItem.Text = "Open command line version"
        Me.OpenCommandLineVersionToolStripMenuItem.Visible = False
        '
        'SelectAFolderWithImagesToolStripMenuItem
        '
        Me.SelectAFolderWithImagesToolStripMenuItem.Image = My.Resources.Resources.openfolderHS
        Me.SelectAFolderWithImagesToolStripMenuItem.Name = "SelectAFolderWithImagesToolStripMenuItem"
        Me.SelectAFolderWithImagesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SelectAFolderWithImagesToolStripMenuItem.Text = "Select a folder with images..."
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = My.Resources.Resources.RefreshDocViewHS
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'MainForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(597, 673)
        Me.Controls.Add(Me.panelFileList)
        Me.Controls.Add(Me.panelPreviewOuter)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(400, 340)
        Me.Name = "MainForm"
        Me.Text = "PhotoName"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.panelFileList.ResumeLayout(False)
        Me.panelFileList.PerformLayout()
        Me.panelPreviewOuter.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents panelFileList As System.Windows.Forms.Panel
    Friend WithEvents Lv As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAbout As System.Windows.Forms.Button
    Friend WithEvents Pb As System.Windows.Forms.ProgressBar
    Friend WithEvents panelPreviewOuter As System.Windows.Forms.Panel
    Friend WithEvents lblExif As System.Windows.Forms.Label
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancelFolderRead As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BehaviourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAFolderWithImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAlreadyRenamedImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenCommandLineVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvFolders As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents OtherSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhotoGalleryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectedImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenamedImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectNoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToggleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectFromThumbnailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
