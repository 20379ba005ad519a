Imports System.IO
Imports PhotoName

Public Class RulesTests

    <Theory>
    <InlineData("20240517140709_2503.jpg", True)>
    <InlineData("20240517140709_2503.JPG", True)>
    <InlineData("20240517140709_250.jpg", False)>
    <InlineData("20240517140709_2503.jpeg", False)>
    <InlineData("x20240517140709_2503.jpg", False)>
    Public Sub RenamedNamesHaveTheFormThatGetNewNameGives(ByVal Name As String, ByVal Renamed As Boolean)
        ' Only 14 digits, an underscore, 4 digits and .jpg in any case pass; .jpeg, three digits
        ' or a leading character fail, and both overloads agree.
        Assert.Equal(Renamed, Glb.FileIsRenamed(Name))
        Assert.Equal(Renamed, Glb.FileIsRenamed(New FileInfo(Name)))
    End Sub

    <Fact>
    Public Sub OnlyJpegNamesAreImages()
        Assert.True(Glb.FileIsImage(New FileInfo("a.JPEG")))
        Assert.False(Glb.FileIsImage(New FileInfo("a.png")))
        ' With no dot, "jpg" fails, because the test is for the ending ".jpg".
        Assert.False(Glb.FileIsImage(New FileInfo("jpg")))
    End Sub

    <Fact>
    Public Sub FolderHoldingOnlyAFolderIsNotEmpty()
        Dim Folder As String = PhotoFolder()
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        ' A subfolder alone is enough to make a folder count as not empty.
        Assert.False(Glb.FolderIsEmpty(Folder))
    End Sub

    ''' <summary>
    ''' Each case expects a fit inside 220 by 160 that keeps the aspect ratio: 1000x900 scales by
    ''' 160/900 to 177.8, rounded to 178, and 100x50 is not enlarged.
    ''' </summary>
    <Theory>
    <InlineData(3000, 1500, 220, 110)>
    <InlineData(1200, 1600, 120, 160)>
    <InlineData(1000, 900, 178, 160)>
    <InlineData(500, 500, 160, 160)>
    <InlineData(100, 50, 100, 50)>
    Public Sub ThumbnailsShrinkToTheirBounds(ByVal W As Integer, ByVal H As Integer, ByVal NewW As Integer, ByVal NewH As Integer)
        ' The bitmap is handed in directly, so the path is never opened.
        Dim Thumb As Bitmap = New CachedImage("/p/a.jpg", "", New Bitmap(W, H)).GetBitmap
        Assert.Equal(New Size(NewW, NewH), Thumb.Size)
    End Sub
End Class
