Imports System.IO
Imports PhotoName

Public Class MainFormTests
    ''' <summary>
    ''' The position is left at zero, because the folder tests place the hit point through the
    ''' form's LvFoldLastX and LvFoldLastY fields instead.
    ''' </summary>
    Private ReadOnly DoubleClick As New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)

    ''' <summary>
    ''' Taken from libc, so these tests need a Unix system.
    ''' </summary>
    Private Declare Function chmod Lib "libc" (ByVal Path As String, ByVal Mode As Integer) As Integer
    ''' <summary>
    ''' Changes the user that this thread's file access is checked as, so a folder can deny even root.
    ''' </summary>
    Private Declare Function setfsuid Lib "libc" (ByVal Uid As Integer) As Integer

    <Fact>
    Public Sub ListsEachPhotoWithItsProposedNameAndRemark()
        ' Of the five files only three rows are expected: notes.txt is not a .jpg, and the file
        ' already in renamed form stays hidden by default.
        Dim Folder As String = PhotoFolder("dated.jpg", "nodate.jpg", "text.jpg", "dated.jpg=20240101120000_0000.jpg")
        File.WriteAllText(Path.Combine(Folder, "notes.txt"), "")
        Dim F As MainForm = OpenFolder(New MainForm, Folder)

        Assert.Equal(3, F.Lv.Items.Count)
        Dim Dated As ListViewItem = Row(F.Lv, "dated.jpg")
        Assert.Equal("20240517140709_2500.jpg", Dated.SubItems(1).Text)
        Assert.Equal("Camera: TestCam X1", Dated.SubItems(2).Text)
        Assert.True(Dated.Checked)
        Dim Undated As ListViewItem = Row(F.Lv, "nodate.jpg")
        Assert.Equal("nodate.jpg", Undated.SubItems(1).Text)
        Assert.Equal("Could not find photo date.", Undated.SubItems(2).Text)
        ' An undated photo keeps its own name and starts unchecked, while a dated one starts
        ' checked.
        Assert.False(Undated.Checked)
        Assert.Equal("Failed to read Exif.", Row(F.Lv, "text.jpg").SubItems(2).Text)
        Assert.False(Row(F.Lv, "text.jpg").Checked)

        ' Selecting raises the list's events only because OpenFolder created the handles.
        Dated.Selected = True
        Assert.Contains("TestCam X1", F.lblExif.Text)
        Assert.NotNull(F.picPreview.BackgroundImage)
    End Sub

    <Fact>
    Public Sub StartRenamesCheckedFilesOnlyWhenConfirmed()
        Dim Folder As String = PhotoFolder("dated.jpg", "nodate.jpg")
        Dim F As MainForm = OpenFolder(New MainForm, Folder)

        ' WhenModal is armed before the click, because the confirmation box blocks btnOK_Click
        ' until answered; answering No must leave every file in place.
        WhenModal(Sub(M) M.DialogResult = DialogResult.No)
        Raise(F, "btnOK_Click")
        Assert.True(File.Exists(Path.Combine(Folder, "dated.jpg")))

        WhenModal(Sub(M) M.DialogResult = DialogResult.Yes)
        Raise(F, "btnOK_Click")
        ' After Yes only the checked row is renamed; nodate.jpg stays as it was.
        Assert.False(File.Exists(Path.Combine(Folder, "dated.jpg")))
        Assert.True(File.Exists(Path.Combine(Folder, "20240517140709_2500.jpg")))
        Assert.True(File.Exists(Path.Combine(Folder, "nodate.jpg")))
        Dim Renamed As ListViewItem = Row(F.Lv, "20240517140709_2500.jpg")
        Assert.Equal("Renamed.", Renamed.SubItems(2).Text)
        ' The row image marks the outcome: 1 after a rename, 2 after a failure, as the next test
        ' checks.
        Assert.Equal(1, Renamed.ImageIndex)

        ' Refresh hides the renamed photo; the menu option brings it back with its name unchanged,
        ' as the cache entry followed the file.
        Raise(F, "RefreshToolStripMenuItem_Click")
        ' With the option off, Refresh hides files in renamed form; with it on, the row comes back
        ' with its proposed name unchanged and unchecked.
        Assert.Null(Row(F.Lv, "20240517140709_2500.jpg"))
        F.ShowAlreadyRenamedImagesToolStripMenuItem.Checked = True
        Raise(F, "RefreshToolStripMenuItem_Click")
        Assert.Equal("20240517140709_2500.jpg", Row(F.Lv, "20240517140709_2500.jpg").SubItems(1).Text)
        Assert.False(Row(F.Lv, "20240517140709_2500.jpg").Checked)
    End Sub

    <Fact>
    Public Sub RenameOntoAnExistingFileFlagsTheRowFailed()
        ' The copy of nodate.jpg already holds the name proposed for dated.jpg, so the rename has
        ' to fail and leave dated.jpg in place.
        Dim Folder As String = PhotoFolder("dated.jpg", "nodate.jpg=20240517140709_2500.jpg")
        Dim F As MainForm = OpenFolder(New MainForm, Folder)

        WhenModal(Sub(M) M.DialogResult = DialogResult.Yes)
        Raise(F, "btnOK_Click")
        Assert.True(File.Exists(Path.Combine(Folder, "dated.jpg")))
        Assert.Equal("Failed.", Row(F.Lv, "dated.jpg").SubItems(2).Text)
        Assert.Equal(2, Row(F.Lv, "dated.jpg").ImageIndex)
    End Sub

    <Fact>
    Public Sub CounterDigitWrapsAfterNine()
        Dim Copies As New List(Of String)
        ' Eleven copies of one photo all share the same date, so only the counter tells their
        ' names apart.
        For J As Integer = 1 To 11
            Copies.Add("dated.jpg=d" & J & ".jpg")
        Next
        Dim F As MainForm = OpenFolder(New MainForm, PhotoFolder(Copies.ToArray))

        Dim Digits As New List(Of String)
        For Each Li As ListViewItem In F.Lv.Items
            ' Index 18 is the last digit after the underscore: in 20240517140709_2503.jpg it is 3.
            Digits.Add(Li.SubItems(1).Text.Substring(18, 1))
        Next
        ' Sorted because row order is not part of the check; eleven names over ten digits show two
        ' zeros, so the counter wraps after nine.
        Assert.Equal({"0", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}, Digits.OrderBy(Function(D) D))
    End Sub

    <Fact>
    Public Sub ChangeDateSettingNamesUndatedPhotos()
        Dim Folder As String = PhotoFolder("dated.jpg", "nodate.jpg")
        ' With the fallback on, the undated photo is named from this write time, 20230304050607,
        ' followed by _000 and a digit.
        File.SetLastWriteTime(Path.Combine(Folder, "nodate.jpg"), New Date(2023, 3, 4, 5, 6, 7))
        Dim F As MainForm = OpenFolder(New MainForm, Folder)
        ' FailBackOnChangeDate is shared, so Finally turns it off again even when an assert fails.
        Try
            ' Cancel keeps the setting.
            WhenModal(Sub(D) CType(D, DialogSettings).btnCancel.PerformClick())
            Raise(F, "OtherSettingsToolStripMenuItem_Click")
            ' Cancel must leave the setting off.
            Assert.False(MainForm.FailBackOnChangeDate)

            WhenModal(Sub(D)
                          CType(D, DialogSettings).radioNoDateChange.Checked = True
                          CType(D, DialogSettings).btnOK.PerformClick()
                      End Sub)
            Raise(F, "OtherSettingsToolStripMenuItem_Click")

            Dim Undated As ListViewItem = Row(F.Lv, "nodate.jpg")
            Assert.Matches("^20230304050607_000\d\.jpg$", Undated.SubItems(1).Text)
            Assert.Equal("Photo date is missing, change date is used.", Undated.SubItems(2).Text)
            Assert.True(Undated.Checked)
            ' The dated photo keeps its Exif-based remark even with the fallback on.
            Assert.Equal("Camera: TestCam X1", Row(F.Lv, "dated.jpg").SubItems(2).Text)
        Finally
            MainForm.FailBackOnChangeDate = False
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClickTogglesAsTheSettingSays()
        Dim F As MainForm = OpenFolder(New MainForm, PhotoFolder("dated.jpg"))
        Dim Li As ListViewItem = F.Lv.Items(0)
        ' mDoubleClickView stays False for both double-clicks, so only mDoubleClickToggle changes
        ' between them.
        F.mDoubleClickView = False

        F.mDoubleClickToggle = False
        DoubleClickRow(F.Lv, Li)
        ' The row starts checked; with the toggle off it is still checked after the double-click,
        ' and with it on it ends unchecked.
        Assert.True(Li.Checked)
        F.mDoubleClickToggle = True
        DoubleClickRow(F.Lv, Li)
        Assert.False(Li.Checked)
    End Sub

    ''' <summary>
    ''' Double-clicks the row's new name as the list gets it from the mouse. Mono's list takes the
    ''' mouse in an inner control, which flips the check box on the second click and then raises the
    ''' list's MouseDown and MouseDoubleClick at the pointer's position, so the pointer is moved there.
    ''' </summary>
    Private Sub DoubleClickRow(ByVal Lv As ListView, ByVal Li As ListViewItem)
        ' Mono's inner item control is private, so it is read by reflection.
        Dim Items As Control = GetField(Lv, "item_control")
        ' The pointer goes 5 pixels inside the new-name cell, in screen coordinates, since the
        ' list reads the pointer's position when it raises its own events.
        Cursor.Position = Lv.PointToScreen(Li.SubItems(1).Bounds.Location + New Size(5, 5))
        Dim At As Point = Items.PointToClient(Cursor.Position)
        Dim E As New MouseEventArgs(MouseButtons.Left, 2, At.X, At.Y, 0)
        For Each Handler As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected members of Control, so they are invoked by
            ' reflection on the inner control with a click count of 2.
            GetType(Control).GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Items, New Object() {E})
        Next
    End Sub

    <Fact>
    Public Sub FolderRowsCountTheirContentsAndNavigate()
        Dim Folder As String = PhotoFolder("nodate.jpg")
        Dim Subfolder As String = Path.Combine(Folder, "sub")
        Directory.CreateDirectory(Path.Combine(Subfolder, "inner"))
        File.Copy(Path.Combine(Folder, "nodate.jpg"), Path.Combine(Subfolder, "a.JPEG"))
        File.WriteAllText(Path.Combine(Subfolder, "b.txt"), "")
        Dim Locked As String = Path.Combine(Folder, "locked")
        Directory.CreateDirectory(Locked)
        ' Mode 0 clears every permission bit of the folder.
        chmod(Locked, 0)
        Dim F As MainForm = OpenFolder(New MainForm, Folder)

        Dim SubRow As ListViewItem = Row(F.lvFolders, "sub")
        Assert.Equal("1", SubRow.SubItems(1).Text)
        ' a.JPEG counts as a photo under the case-insensitive rule and b.txt does not, and inner
        ' is the only folder, so both counts read 1.
        Assert.Equal("1", SubRow.SubItems(2).Text)

        ' The double-click handler finds its row from these stored coordinates, so they are set 5
        ' pixels inside the row before raising it.
        SetField(F, "LvFoldLastX", SubRow.Bounds.X + 5)
        SetField(F, "LvFoldLastY", SubRow.Bounds.Y + 5)
        Raise(F, "lvFolders_MouseDoubleClick", DoubleClick)
        Assert.Equal(Subfolder, F.txtFolder.Text)
        Assert.Equal("a.JPEG", F.Lv.Items(0).Text)

        Dim UpRow As ListViewItem = Row(F.lvFolders, "..")
        SetField(F, "LvFoldLastX", UpRow.Bounds.X + 5)
        SetField(F, "LvFoldLastY", UpRow.Bounds.Y + 5)
        Raise(F, "lvFolders_MouseDoubleClick", DoubleClick)
        Assert.Equal(Folder, F.txtFolder.Text)
        Assert.Equal("nodate.jpg", F.Lv.Items(0).Text)

        ' A folder that can't be read is reported, and the window stays on the folder before it.
        Dim LockedRow As ListViewItem = Row(F.lvFolders, "locked")
        SetField(F, "LvFoldLastX", LockedRow.Bounds.X + 5)
        SetField(F, "LvFoldLastY", LockedRow.Bounds.Y + 5)
        ' setfsuid returns the previous file-system user, which Finally restores so that later
        ' tests keep their access.
        Dim User As Integer = setfsuid(65534)
        Try
            Raise(F, "lvFolders_MouseDoubleClick", DoubleClick)
        Finally
            setfsuid(User)
        End Try
        Assert.Equal("PhotoName - The selected folder can not be read.", F.Text)
        Assert.True(F.btnBrowse.Enabled)
        ' The title reports the error, Browse stays enabled, and the list still shows the parent
        ' folder's rows.
        Assert.NotNull(Row(F.lvFolders, "sub"))
    End Sub

    <Fact>
    Public Sub SettingsStoredOnCloseAreReadAtTheNextStart()
        Dim Folder As String = PhotoFolder()
        Dim F As New MainForm
        F.txtFolder.Text = Folder
        F.ShowAlreadyRenamedImagesToolStripMenuItem.Checked = True
        F.mDoubleClickView = False
        F.mDoubleClickToggle = True
        MainForm.FailBackOnChangeDate = True
        Raise(F, "MainForm_FormClosed", New FormClosedEventArgs(CloseReason.UserClosing))
        ' Reset between close and load, so the True read at the end can only come from what the
        ' close stored.
        MainForm.FailBackOnChangeDate = False

        Dim G As New MainForm
        Raise(G, "MainForm_Load")
        Assert.Equal(Folder, G.txtFolder.Text)
        Assert.True(G.ShowAlreadyRenamedImagesToolStripMenuItem.Checked)
        Assert.False(G.mDoubleClickView)
        Assert.True(G.mDoubleClickToggle)
        Assert.True(MainForm.FailBackOnChangeDate)
        ' The flag is shared with the other tests, so it is turned off again.
        MainForm.FailBackOnChangeDate = False
    End Sub
End Class
