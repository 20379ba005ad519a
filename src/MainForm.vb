' Lets the user pick a folder, lists its image files with a proposed name built from each photo's
' Exif capture time, and renames the checked files in place. LoadFileList fills Lv from txtFolder
' and calls GetNewName for each file; GetNewName reads Exif through ExifWorks and keeps successful
' results in the shared ImageCache, keyed by full path. LoadSubFolders then fills lvFolders from
' mCurrentDir, which LoadFileList sets, so the two must run in that order. btnOK_Click renames
' files from each row's second column and moves their cache entries to the new path, and the
' gallery commands pass file paths, Lv and the cache to GalleryMaker. Settings are read from the
' per-user application registry on Load and written back on FormClosed.
Imports System.Text
Imports System.IO

Public Class MainForm

    ''' <summary>
    ''' Client coordinates of the last mouse-down in Lv, set by Lv_MouseDown and read by
    ''' Lv_MouseDoubleClick to find the double-clicked row.
    ''' </summary>
    Private ListViewLastX As Integer = 0
    Private ListViewLastY As Integer = 0
    ''' <summary>
    ''' Set only at the end of MainForm_Shown, so the show-renamed menu click does not reload the
    ''' list before the first load has run.
    ''' </summary>
    Private mProgramInitialized As Boolean = False

    Private R As New Random
    Private mCurrentDir As DirectoryInfo
    ''' <summary>
    ''' Last digit appended to each generated name. It starts at -1, so the first name gets 0, and
    ''' after 9 it wraps back to 0. It is never reset between folder loads, so the digit continues
    ''' across reloads.
    ''' </summary>
    Private mLopNr As Integer = -1
    Private LvFoldLastX As Integer = 0
    Private LvFoldLastY As Integer = 0
    ''' <summary>
    ''' When True, double-clicking a row opens the picture; loaded from and saved to the registry
    ''' key "DoubleClickView".
    ''' </summary>
    Friend mDoubleClickView As Boolean = True
    ''' <summary>
    ''' When False, a double-click undoes the check-box change it caused; loaded from and saved to
    ''' the registry key "DoubleClickToggle".
    ''' </summary>
    Friend mDoubleClickToggle As Boolean = False

    ''' <summary>
    ''' Holds CachedImage entries keyed by full path. Only entries whose new name was built from a
    ''' date are added, so files that failed are read again on every load.
    ''' </summary>
    Private Cache As New ImageCache
    ''' <summary>
    ''' Shared, so GetNewName can read it without an instance reference. When True, the file's last
    ''' write time replaces a missing capture date.
    ''' </summary>
    Public Shared FailBackOnChangeDate As Boolean

    ''' <summary>
    ''' Cancels the entire job
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' True when a checked row in the list has a CachedImage whose Filename equals Name, ignoring
    ''' case.
    ''' </summary>
    Private Function FileIsSelected(ByVal Name As String) As Boolean
        ' Every row's Tag is expected to hold a CachedImage, as LoadFileList sets it; the
        ' comparison ignores case, so "A.JPG" matches "a.jpg".
        For Each Li As ListViewItem In Lv.Items
            Dim Ci As CachedImage = Li.Tag
            If Li.Checked AndAlso String.Compare(Ci.Filename, Name, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds Lv for the folder in txtFolder and reports the outcome in the form title. During
    ''' the read every button except btnCancelFolderRead is disabled, and its Enabled state doubles
    ''' as the cancel flag. The buttons are restored at the end on every path, including empty or
    ''' unreadable folders.
    ''' </summary>
    Private Sub LoadFileList()
        Me.btnAbout.Enabled = False
        Me.btnOK.Enabled = False
        Me.btnCancel.Enabled = False
        Me.btnBrowse.Enabled = False
        Me.btnCancelFolderRead.Enabled = True
        Me.Lv.Items.Clear()

        Dim Fi As DirectoryInfo
        Try
            Fi = New DirectoryInfo(Me.txtFolder.Text)
        Catch ex As Exception
            Fi = Nothing
        End Try

        If Fi Is Nothing Then
            Me.Text = "PhotoName - The selected folder can not be read."
        ElseIf Fi.Exists = False Then
            Me.Text = "PhotoName - The selected folder does not exist."
        Else
            ' mCurrentDir changes only when the folder exists and its files can be read. After a failed
            ' read it still points to the previous folder, and LoadSubFolders then lists that folder.
            Dim Files() As System.IO.FileInfo
            Try
                Files = Fi.GetFiles
                mCurrentDir = Fi
            Catch ex As Exception
                Files = Nothing
                Me.Text = "PhotoName - The selected folder can not be read."
            End Try
            If Files IsNot Nothing Then
                If Files.Length > 0 Then

                    Me.Pb.Minimum = 0
                    Me.Pb.Maximum = Files.Length
                    Me.Pb.Visible = True
                    Me.Cursor = Cursors.WaitCursor

                    For J As Integer = 0 To Files.Length - 1
                        ' btnCancelFolderRead_Click clears Enabled. That click is only processed
                        ' when Application.DoEvents runs below, which happens after each row is
                        ' added, so a folder with no matching files cannot be cancelled mid-scan.
                        If Me.btnCancelFolderRead.Enabled = False Then
                            Exit For
                        End If
                        ' Pb.Maximum is Files.Length and Value goes only up to Length - 1, so for
                        ' 4 files the values are 0, 1, 2 and 3.
                        Me.Pb.Value = J
                        Me.Refresh()

                        If Glb.FileIsImage(Files(J)) Then 'these MAY be not be renamed

                            ' Files that Glb.FileIsRenamed reports as already renamed are listed
                            ' only while the "show already renamed" menu item is checked.
                            If ShowAlreadyRenamedImagesToolStripMenuItem.Checked OrElse Glb.FileIsRenamed(Files(J)) = False Then

                                Dim NewLi As ListViewItem
                                NewLi = Me.Lv.Items.Add(Files(J).Name)
                                NewLi.ImageIndex = 0
                                Dim R As Boolean = False
                                ' R is set True only when GetNewName built a name from a date or
                                ' found the file in the cache; otherwise the second column repeats
                                ' the current name.
                                Dim Ci As CachedImage = GetNewName(Files(J), R)
                                NewLi.Tag = Ci
                                If R Then
                                    NewLi.SubItems.Add(Ci.NewName)
                                    NewLi.SubItems.Add(Ci.Camera)
                                Else
                                    NewLi.SubItems.Add(Files(J).Name)
                                    NewLi.SubItems.Add(If(Ci.Camera = "", "Could not find photo date.", Ci.Camera))
                                End If

                                ' A row starts checked only when a new name was built and the file
                                ' is not already renamed, so failed and renamed files are left out
                                ' of a rename unless the user checks them.
                                If R Then
                                    NewLi.Checked = Not Glb.FileIsRenamed(Files(J))
                                Else
                                    NewLi.Checked = R
                                End If
                                NewLi.Selected = True
                                NewLi.EnsureVisible()
                                Me.Lv.Refresh()
                                ' Lets the UI repaint and handle the cancel button between rows.
                                Application.DoEvents()
                            End If

                        End If
                    Next

                    Me.Cursor = Cursors.Default
                    Pb.Visible = False

                    ' Rows were selected one by one as they were added, so the first row is
                    ' selected again at the end and scrolled back into view.
                    If Lv.Items.Count > 0 Then
                        Lv.Items(0).Selected = True
                        Lv.Items(0).EnsureVisible()
                    End If

                    Lv.Focus()
                    Me.Text = "PhotoName - Found " & Me.Lv.Items.Count.ToString & " photos."
                Else
                    Me.Text = "PhotoName - The selected folder is empty."
                End If
            End If
        End If

        Me.btnAbout.Enabled = True
        Me.btnOK.Enabled = True
        Me.btnCancel.Enabled = True
        Me.btnBrowse.Enabled = True
        Me.btnCancelFolderRead.Enabled = False

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click, SelectAFolderWithImagesToolStripMenuItem.Click

        Using Dlg As New FolderBrowserDialog
            ' "LastDirectory" is the start folder of the browse dialog; it is separate from
            ' "LastDirectoryInTextbox", which restores txtFolder at startup.
            Dlg.SelectedPath = Application.UserAppDataRegistry.GetValue("LastDirectory", "C:\")
            Dlg.Description = "Locate the photos you want to rename."
            If Dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.txtFolder.Text = Dlg.SelectedPath
                Application.UserAppDataRegistry.SetValue("LastDirectory", Dlg.SelectedPath)
                Me.LoadFileList()
                Me.LoadSubFolders()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Used by lvFolders double-clicks. It records the folder as the next browse start, then
    ''' reloads files before subfolders, because LoadSubFolders reads the mCurrentDir set by
    ''' LoadFileList.
    ''' </summary>
    Private Sub NavigateTo(ByVal F As DirectoryInfo)
        Me.txtFolder.Text = F.FullName
        Application.UserAppDataRegistry.SetValue("LastDirectory", F.FullName)
        LoadFileList()
        LoadSubFolders()
    End Sub

    ''' <summary>
    ''' Returns the entry for Fi with NewName and Camera filled in. Succeeded is True only for a
    ''' cache hit or a name built from a date, and only that case is added to the cache. A cache hit
    ''' returns the stored name without advancing mLopNr.
    ''' </summary>
    Private Function GetNewName(ByVal Fi As FileInfo, ByRef Succeeded As Boolean) As CachedImage

        'check for an CachedImage in the cache
        Dim Ci As CachedImage = Cache.GetImage(Fi.FullName)
        If Ci Is Nothing Then
            'no image in cache, read it from the file
            Succeeded = False
            Try
                Dim Nam As String = ""

                ' The using block disposes ExifWorks before the name is checked below; the Return
                ' inside it also disposes ExifWorks.
                Using ExifWorks As New ExifWorks(Fi.FullName)

                    Ci = New CachedImage(Fi.FullName, ExifWorks.ToString, ExifWorks.GetBitmap)

                    Dim X As Date = ExifWorks.DateTimeOriginal

                    ' A year of 1000 or less is treated as no usable capture date. The last write
                    ' time is used instead only when FailBackOnChangeDate is set, and the Camera
                    ' text records that substitution.
                    If X.Year <= 1000 AndAlso FailBackOnChangeDate Then 'this means that the year found is invalid
                        Try
                            X = Fi.LastWriteTime
                            Ci.Camera = "Photo date is missing, change date is used."
                        Catch ex As Exception
                            'fails in win98(?)
                        End Try
                    End If

                    If X.Year > 1000 Then

                        mLopNr += 1
                        If mLopNr > 9 Then mLopNr = 0
                        ' The pattern is yyyyMMddHHmmss, an underscore, three millisecond digits
                        ' and the mLopNr digit. With 123 milliseconds and mLopNr at 4, the name
                        ' ends in "_1234.jpg".
                        Nam = X.Year.ToString("0000") & X.Month.ToString("00") & X.Day.ToString("00") & _
                            X.Hour.ToString("00") & X.Minute.ToString("00") & X.Second.ToString("00") & _
                            "_" & X.Millisecond.ToString("000") & mLopNr.ToString("0")

                        ' The camera model from Exif replaces the Camera text only when it is not
                        ' blank after trimming.
                        Dim C As String = ExifWorks.EquipmentModel.Trim
                        If C <> "" Then Ci.Camera = "Camera: " & C

                        Nam &= ".jpg"

                    Else

                        'input is invalid
                        Succeeded = False
                        ' NewName is left empty here; LoadFileList does not show it, because
                        ' Succeeded is False and the row repeats the file name instead.
                        Ci.NewName = Nam
                        Return Ci

                    End If

                End Using

                If Nam = "" OrElse Nam = ".jpg" Then
                    Ci.NewName = Fi.Name.ToLower
                    Return Ci
                Else
                    ' Only this branch caches the entry, so the same file gets the same name on
                    ' later loads until Cache.Clear runs.
                    Succeeded = True
                    Ci.NewName = Nam
                    Cache.Add(Ci)
                    Return Ci
                End If

            Catch ex As Exception
                ' Ci is Nothing if the exception came before or inside the CachedImage
                ' constructor, so a replacement entry without a bitmap is created; otherwise the
                ' entry already read is kept.
                If Ci Is Nothing Then Ci = New CachedImage(Fi.FullName, "")
                Ci.Camera = "Failed to read Exif."
                Ci.NewName = Fi.Name.ToLower
                Return Ci
            End Try

        Else

            Succeeded = True
            Return Ci

        End If

    End Function

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click, AboutToolStripMenuItem.Click
        Dim SB As New StringBuilder
        SB.AppendLine("Program written by Jane Doe.")
        SB.AppendLine()
        SB.AppendLine("This program uses the ExifWorks class by John Roe.")
        MessageBox.Show(SB.ToString, "About PhotoName", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Renames each checked row's file to the text in its second column, in the same directory.
    ''' Each file succeeds or fails on its own, and the outcome shows in the third column and the
    ''' row image (1 renamed, 2 failed).
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, StartToolStripMenuItem.Click
        If Lv.CheckedItems.Count > 0 Then
            If MessageBox.Show("Do you want to rename the files (" & Lv.CheckedItems.Count.ToString & ") you have checked?", _
                "Rename files", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.Pb.Minimum = 0
                Me.Pb.Maximum = Lv.CheckedItems.Count
                Me.Pb.Visible = True
                Me.Cursor = Cursors.WaitCursor

                ' Nothing in the loop changes a row's checked state, so index J into CheckedItems
                ' stays valid for the whole loop.
                For J As Integer = 0 To Lv.CheckedItems.Count - 1
                    Me.Pb.Value = J
                    Me.Refresh()
                    Dim Ci As CachedImage = Lv.CheckedItems.Item(J).Tag
                    ' The path comes from the CachedImage rather than the row text, so the file is
                    ' found through the entry's stored path.
                    Dim Fi As System.IO.FileInfo = Ci.GetFileInfo
                    Try
                        Dim NewNam As String
                        Dim Dir As String = Fi.DirectoryName
                        ' DirectoryName of a root folder already ends in a backslash, so one is
                        ' added only when it is missing.
                        If Dir.EndsWith("\") = False Then Dir &= "\"
                        Dim OldName As String = Fi.FullName
                        NewNam = Dir & Lv.CheckedItems.Item(J).SubItems(1).Text
                        Fi.MoveTo(NewNam)
                        Ci.RenameTo(NewNam)
                        Lv.CheckedItems.Item(J).Text = Lv.CheckedItems.Item(J).SubItems(1).Text
                        Lv.CheckedItems.Item(J).ImageIndex = 1
                        Lv.CheckedItems.Item(J).SubItems(2).Text = "Renamed."

                        ' Re-keys the cache entry to the new full path so a later reload finds it
                        ' under the renamed file.
                        Cache.RenameImage(OldName, NewNam)

                    Catch ex As Exception
                        ' Any exception from MoveTo or the updates after it lands here, leaving
                        ' that file under its old name unless the move itself had already
                        ' succeeded.
                        Lv.CheckedItems.Item(J).SubItems(2).Text = "Failed."
                        Lv.CheckedItems.Item(J).ImageIndex = 2
                    End Try
                Next

                Me.Cursor = Cursors.Default
                Pb.Visible = False

            End If

        Else
            MessageBox.Show("No files are checked for renaming.", "Rename files", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the folder, menu option and double-click settings under the same keys that
        ' MainForm_Load reads.
        Application.UserAppDataRegistry.SetValue("LastDirectoryInTextbox", Me.txtFolder.Text.Trim)
        Application.UserAppDataRegistry.SetValue("ShowRenamed", Me.ShowAlreadyRenamedImagesToolStripMenuItem.Checked)
        Application.UserAppDataRegistry.SetValue("FailBackOnChangeDate", MainForm.FailBackOnChangeDate)
        Application.UserAppDataRegistry.SetValue("DoubleClickView", mDoubleClickView)
        Application.UserAppDataRegistry.SetValue("DoubleClickToggle", mDoubleClickToggle)
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registry values come back as Object and are converted on assignment; each default
        ' applies the first time, before the key has been written.
        Me.txtFolder.Text = Application.UserAppDataRegistry.GetValue("LastDirectoryInTextbox", "C:\")
        Me.ShowAlreadyRenamedImagesToolStripMenuItem.Checked = Application.UserAppDataRegistry.GetValue("ShowRenamed", False)
        MainForm.FailBackOnChangeDate = Application.UserAppDataRegistry.GetValue("FailBackOnChangeDate", False)
        mDoubleClickView = Application.UserAppDataRegistry.GetValue("DoubleClickView", True)
        mDoubleClickToggle = Application.UserAppDataRegistry.GetValue("DoubleClickToggle", False)
    End Sub


    ''' <summary>
    ''' Checked rows are drawn black on white and unchecked rows grey on light grey, so every check
    ''' change, including the menu commands below, restyles the row.
    ''' </summary>
    Private Sub Lv_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Lv.ItemCheck
        If e.NewValue = CheckState.Checked Then
            Lv.Items(e.Index).ForeColor = Color.Black
            Lv.Items(e.Index).BackColor = Color.White
        Else
            Lv.Items(e.Index).ForeColor = Color.FromArgb(120, 120, 120)
            Lv.Items(e.Index).BackColor = Color.FromArgb(230, 230, 230)
        End If
    End Sub

    Private Sub Lv_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lv.MouseDoubleClick
        ' MouseDoubleClick does not look up the row itself; it uses the coordinates stored by the
        ' preceding Lv_MouseDown.
        Dim O As ListViewItem = Lv.GetItemAt(ListViewLastX, ListViewLastY)
        If O IsNot Nothing Then
            ' The list flips the check box on a double-click itself; this flips it back when the setting is off.
            If mDoubleClickToggle = False Then 'False means ignore
                O.Checked = Not O.Checked
            End If
            If mDoubleClickView Then 'true means view
                ' Passes both the row text and the proposed-name column, so OpenPicture can find
                ' the file before or after renaming.
                OpenPicture(O.Text, O.SubItems(1).Text)
            End If
        End If
    End Sub

    Private Sub lvFolders_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvFolders.MouseDoubleClick
        ' Works like the Lv double-click: the row comes from coordinates stored by
        ' lvFolders_MouseDown.
        Dim O As ListViewItem = lvFolders.GetItemAt(LvFoldLastX, LvFoldLastY)
        If O IsNot Nothing Then
            ' The check change is reverted, and the Tag DirectoryInfo, including the ".." row's
            ' parent folder, becomes the new folder.
            O.Checked = Not O.Checked
            Dim FoldInfo As DirectoryInfo = O.Tag
            NavigateTo(FoldInfo)
        End If
    End Sub

    ''' <summary>
    ''' Opens the file with its associated program, trying the old name first and then the new name
    ''' within mCurrentDir. If neither exists, or anything throws, nothing happens.
    ''' </summary>
    Private Sub OpenPicture(ByVal OldName As String, ByVal NewName As String)
        Try
            If mCurrentDir IsNot Nothing AndAlso _
              mCurrentDir.Exists Then

                Dim OldPath As String = Path.Combine(mCurrentDir.FullName, OldName)
                Dim NewPath As String = Path.Combine(mCurrentDir.FullName, NewName)
                Dim Old As New FileInfo(OldPath)
                If Old.Exists Then
                    Process.Start(Old.FullName)

                Else
                    Dim Ne As New FileInfo(NewPath)
                    If Ne.Exists Then
                        Process.Start(Ne.FullName)
                    End If
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    'these 2 are used to make double click
    'easier to implement. I needed to store
    'the last click coords
    Private Sub Lv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Lv.MouseDown
        ' Stores the click point for Lv_MouseDoubleClick.
        ListViewLastX = e.X
        ListViewLastY = e.Y
    End Sub

    Private Sub lvFolders_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvFolders.MouseDown
        ' Stores the click point for lvFolders_MouseDoubleClick.
        LvFoldLastX = e.X
        LvFoldLastY = e.Y
    End Sub

    ''' <summary>
    ''' Shows the selected row's bitmap and Exif text from its CachedImage; with no selection or no
    ''' Tag, the preview is cleared and a message is shown instead.
    ''' </summary>
    Private Sub Lv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lv.SelectedIndexChanged
        If Lv.SelectedItems.Count > 0 Then
            If Lv.SelectedItems(0).Tag Is Nothing Then
                Me.picPreview.BackgroundImage = Nothing
                Me.lblExif.Text = "Thumbnail is not available."
            Else
                Dim Ci As CachedImage = CType(Lv.SelectedItems(0).Tag, CachedImage)
                Me.picPreview.BackgroundImage = Ci.GetBitmap
                Me.picPreview.BackgroundImageLayout = ImageLayout.Center
                Me.lblExif.Text = Ci.Exif
            End If
        Else
            Me.picPreview.BackgroundImage = Nothing
            Me.lblExif.Text = "No image is selected."
        End If
    End Sub

    ''' <summary>
    ''' Loading runs on Shown, after the form has painted, rather than in Load. A missing or invalid
    ''' folder in txtFolder falls back to "C:\" before the list is filled.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        Try
            Dim F As New DirectoryInfo(Me.txtFolder.Text)
            If F.Exists Then
                LoadFileList()
            Else
                Me.txtFolder.Text = "C:\"
                LoadFileList()
            End If
        Catch ex As Exception
            Me.txtFolder.Text = "C:\"
            LoadFileList()
        End Try
        LoadSubFolders()
        ' Set last so the show-renamed menu handler reloads only after this first load has
        ' completed.
        mProgramInitialized = True
    End Sub

    Private Sub btnCancelFolderRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelFolderRead.Click
        ' Enabled is the flag the LoadFileList loop polls to stop early.
        Me.btnCancelFolderRead.Enabled = False
    End Sub


    Private Sub ShowAlreadyRenamedImagesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowAlreadyRenamedImagesToolStripMenuItem.Click
        ' The check mark has already changed when Click fires, so the reload applies the new
        ' filter.
        If mProgramInitialized Then
            LoadFileList()
        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        LoadFileList()
    End Sub

    Private Sub OpenCommandLineVersionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenCommandLineVersionToolStripMenuItem.Click
        Try
            ' Looks for the helper executable in the application's base directory and, if found,
            ' passes it the current folder in quotes so spaces survive, then closes this form.
            Dim Fi As New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pname.exe"))
            If Fi.Exists Then
                Process.Start(Fi.FullName, """" & Me.txtFolder.Text & """")
                Me.Close()
            Else
                MessageBox.Show("Could not find """ & Fi.FullName & """.", "Failed", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Failed to start ""pname.exe"".", "Failed", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills lvFolders from mCurrentDir: first a ".." row whose Tag is the parent folder (omitted
    ''' at a drive root, where Parent is Nothing), then one row per subfolder. Each block catches
    ''' its own access errors, so a failure leaves the list partly or fully empty.
    ''' </summary>
    Private Sub LoadSubFolders()

        Me.lvFolders.Items.Clear()

        Try
            If mCurrentDir.Parent IsNot Nothing Then
                Dim Li As ListViewItem = Me.lvFolders.Items.Add("..")
                Li.ImageIndex = 3 ' Folder_Closed.png
                Li.Tag = mCurrentDir.Parent
            End If
        Catch ex As Exception
            'does not have access to folder
        End Try

        Dim SubFolder As DirectoryInfo
        Try
            ' GetDirectories is called once here; each subfolder is then counted separately by
            ' CreateFolderListItem.
            Dim Subfolders() As DirectoryInfo = mCurrentDir.GetDirectories
            If Subfolders IsNot Nothing Then

                For Each SubFolder In Subfolders
                    CreateFolderListItem(SubFolder)
                Next

            End If
        Catch ex As Exception
            'does not have access to folder
        End Try

    End Sub

    ''' <summary>
    ''' Adds a row for Fold showing its count of .jpg and .jpeg files (case-insensitive) and its
    ''' number of direct subfolders.
    ''' </summary>
    Private Sub CreateFolderListItem(ByVal Fold As DirectoryInfo)
        Try
            Dim Li As ListViewItem = lvFolders.Items.Add(Fold.Name)
            Li.ImageIndex = 3 ' Folder_Closed.png
            Li.Tag = Fold

            Dim NoJpgFiles As Integer = 0
            Dim NoFolders As Integer = 0

            ' Each count is read in its own Try, so if a folder cannot be read that count stays 0
            ' and the other is still filled.
            Try
                For Each Fi As FileInfo In Fold.GetFiles
                    If Fi.Name.ToLower.EndsWith(".jpg") OrElse Fi.Name.ToLower.EndsWith(".jpeg") Then
                        NoJpgFiles += 1
                    End If
                Next

            Catch ex As Exception
                'does not have access to folder
            End Try

            Try
                NoFolders = Fold.GetDirectories.Length

            Catch ex As Exception

            End Try

            ' If an exception occurs after the row is added but before this point, the row stays
            ' in the list without count columns.
            Li.SubItems.Add(NoJpgFiles.ToString)
            Li.SubItems.Add(NoFolders.ToString)

        Catch ex As Exception
            'does not have access to folder
        End Try

    End Sub

    ''' <summary>
    ''' After OK, all cached entries are dropped so every file runs through GetNewName again under
    ''' the current settings.
    ''' </summary>
    Private Sub OtherSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherSettingsToolStripMenuItem.Click

        Using D As New DialogSettings
            If D.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Cache.Clear()
                LoadFileList()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Paths of .jpg or .jpeg files in mCurrentDir whose names match a checked row, in directory
    ''' order rather than list order; returns an empty array when no folder has been read.
    ''' </summary>
    Private Function GetSelectedImages() As String()
        Dim Imgs As New List(Of String)
        If mCurrentDir IsNot Nothing Then
            Dim Files() As System.IO.FileInfo = mCurrentDir.GetFiles
            For Each F As FileInfo In Files
                If F.Name.ToLower.EndsWith(".jpg") OrElse F.Name.ToLower.EndsWith(".jpeg") Then 'filter out the non-jpegs
                    If FileIsSelected(F.Name) Then
                        Imgs.Add(F.FullName)
                    End If
                End If
            Next
        End If
        Return Imgs.ToArray
    End Function

    ''' <summary>
    ''' Paths in mCurrentDir that Glb accepts as images and whose names Glb.FileIsRenamed reports as
    ''' renamed, checked by name here rather than by FileInfo.
    ''' </summary>
    Private Function GetRenamedImages() As String()
        Dim Imgs As New List(Of String)
        If mCurrentDir IsNot Nothing Then
            Dim Files() As System.IO.FileInfo = mCurrentDir.GetFiles
            For Each F As FileInfo In Files
                If Glb.FileIsImage(F) AndAlso Glb.FileIsRenamed(F.Name) Then
                    Imgs.Add(F.FullName)
                End If
            Next
        End If
        Return Imgs.ToArray
    End Function

    ''' <summary>
    ''' All paths in mCurrentDir that Glb.FileIsImage accepts, regardless of row checks or the
    ''' show-renamed filter.
    ''' </summary>
    Private Function GetAllImages() As String()
        Dim Imgs As New List(Of String)
        Dim Files() As System.IO.FileInfo = mCurrentDir.GetFiles
        For Each F As FileInfo In Files
            If Glb.FileIsImage(F) Then
                Imgs.Add(F.FullName)
            End If
        Next
        Return Imgs.ToArray
    End Function

    Private Sub SelectedImagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectedImagesToolStripMenuItem.Click
        ' The three gallery commands differ only in which list they build. Each shows a message
        ' when the list is empty and builds a gallery only if ConfirmImages leaves at least one
        ' path.
        Dim I As String() = GetSelectedImages()
        If I.Length > 0 Then
            I = ConfirmImages(I)
            If I.Length > 0 Then
                DoGallery(I)
            End If
        Else
            MessageBox.Show("There are no selected images.", "Create gallery", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub RenamedImagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenamedImagesToolStripMenuItem.Click
        Dim I As String() = GetRenamedImages()
        If I.Length > 0 Then
            I = ConfirmImages(I)
            If I.Length > 0 Then
                DoGallery(I)
            End If
        Else
            MessageBox.Show("There are no renamed images in the current folder.", "Create gallery", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub AllImagesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllImagesToolStripMenuItem.Click
        Dim I As String() = GetAllImages()
        If I.Length > 0 Then
            I = ConfirmImages(I)
            If I.Length > 0 Then
                DoGallery(I)
            End If
        Else
            MessageBox.Show("There are no images in the current folder.", "Create gallery", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns the array it is given, unchanged.
    ''' </summary>
    Private Function ConfirmImages(ByVal Images() As String) As String()
        Return Images
    End Function

    ''' <summary>
    ''' Asks for a destination folder and builds the gallery there only if Glb.FolderIsEmpty accepts
    ''' it. Choosing a non-empty folder shows a message and opens the dialog again by calling
    ''' itself, until the user picks an accepted folder or cancels.
    ''' </summary>
    Private Sub DoGallery(ByVal Images() As String)

        Using F As New FolderBrowserDialog
            F.Description = "Select an empty destination folder."
            F.ShowNewFolderButton = True
            If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Glb.FolderIsEmpty(F.SelectedPath) Then
                    Me.Refresh()
                    Me.Cursor = Cursors.WaitCursor
                    ' The gallery gets the paths together with Lv and the shared cache;
                    ' MakeGallery returning False leads to the error prompt below.
                    Dim Gal As New GalleryMaker(Images, F.SelectedPath, Lv, Cache)
                    If Gal.MakeGallery Then
                        Me.Cursor = Cursors.Default
                        Try
                            Try
                                ' Opening the folder is best effort; a failure here does not stop
                                ' the message below.
                                Process.Start(F.SelectedPath)
                            Catch ex As Exception
                            End Try

                            ' TopMost is on only while the message is shown, so the message
                            ' appears above the window just opened.
                            TopMost = True
                            Me.Refresh()
                            MessageBox.Show("A gallery of " & Images.Length.ToString & " images is created. To view, start the file named ""index.html"".", "Photo gallery", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                            TopMost = False

                        Catch ex As Exception
                        End Try
                    Else
                        Me.Cursor = Cursors.Default
                        If MessageBox.Show("Errors occured. Do you want to open the target folder?", "Photo gallery", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            Try
                                Process.Start(F.SelectedPath)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Else
                    MessageBox.Show("The folder you selected is not empty. " & _
                                "You must select a folder that doesn't have any existing files or " & _
                                "folders. You can create a new folder if required.", "Photo gallery" _
                                , MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' This call is nested inside the current Using, so each retry keeps the
                    ' earlier dialog object alive until the nested call returns.
                    DoGallery(Images)
                End If
            End If
        End Using

    End Sub

    Private Sub SelectallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectallToolStripMenuItem.Click
        ' Each change raises Lv_ItemCheck, so all rows are restyled as well.
        For Each Li As ListViewItem In Lv.Items
            Li.Checked = True
        Next
    End Sub

    Private Sub SelectNoneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectNoneToolStripMenuItem.Click
        For Each Li As ListViewItem In Lv.Items
            Li.Checked = False
        Next
    End Sub

    Private Sub ToggleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleToolStripMenuItem.Click
        For Each Li As ListViewItem In Lv.Items
            Li.Checked = Not Li.Checked
        Next
    End Sub

    Private Sub SelectFromThumbnailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectFromThumbnailsToolStripMenuItem.Click
        ' The dialog is shown modally; nothing is done with its result after it closes.
        Using D As New BrowseImagesDialog
            If D.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            End If
        End Using
    End Sub
End Class
