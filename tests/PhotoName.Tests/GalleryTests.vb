Imports System.IO
Imports PhotoName

Public Class GalleryTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder with a dated
    ''' photo, an undated photo and a copy of the dated photo already in renamed form.
    ''' </summary>
    Private Folder As String = PhotoFolder("dated.jpg", "nodate.jpg", "dated.jpg=20240101120000_0000.jpg")
    Private F As MainForm = OpenFolder(New MainForm, Folder)

    ''' <summary>
    ''' Builds the gallery as MainForm.DoGallery does, into a new empty folder.
    ''' </summary>
    Private Function Build(ByVal Images() As String, ByRef Html As String) As Boolean
        ' A fresh folder for each build, because File.Copy in GalleryMaker does not overwrite and
        ' the gallery is meant to go into an empty folder.
        Dim Target As String = PhotoFolder()
        Assert.True(Glb.FolderIsEmpty(Target))
        ' Cache is private to the form, so it is read by reflection; the gallery can then reuse
        ' thumbnails the form has already made.
        Dim Ok As Boolean = New GalleryMaker(Images, Target, F.Lv, GetField(F, "Cache")).MakeGallery
        Html = File.ReadAllText(Path.Combine(Target, "index.html"))
        For Each Img As String In Images
            Dim Name As String = Path.GetFileName(Img)
            ' Only photos whose link made it into the page are checked, so a photo left out after
            ' a failure does not fail the loop; the match assumes names with nothing for
            ' EscapeDataString to change.
            If Html.Contains("href=""" & Name & """") Then
                ' Equal bytes show the photo was copied as is, not re-encoded.
                Assert.Equal(File.ReadAllBytes(Img), File.ReadAllBytes(Path.Combine(Target, Name)))
                Using Thumb As New Bitmap(Path.Combine(Target, "thumb_" & Name))
                    Assert.True(Thumb.Width <= CachedImage.ImageWidth AndAlso Thumb.Height <= CachedImage.ImageHeight)
                End Using
                Assert.Contains("src=""thumb_" & Name & """", Html)
            End If
        Next
        ' The folder is never left empty, since index.html is written even when some photos fail.
        Assert.False(Glb.FolderIsEmpty(Target))
        Return Ok
    End Function

    <Fact>
    Public Sub AllImagesGalleryLinksEachThumbnailToItsPhoto()
        Dim Html As String = Nothing
        Dim Images() As String = CallPrivate(F, "GetAllImages")
        Assert.Equal(3, Images.Length)
        Assert.True(Build(Images, Html))
        ' Splitting on the link opening gives one piece more than there are links: three photos
        ' give four pieces.
        Assert.Equal(3, Html.Split({"<a href="}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub RenamedAndSelectedGalleriesTakeTheirOwnPhotos()
        ' Of the three files, only the one in the renamed form is returned, as a full path.
        Assert.Equal({Path.Combine(Folder, "20240101120000_0000.jpg")}, CallPrivate(F, "GetRenamedImages"))
        Dim Selected() As String = CallPrivate(F, "GetSelectedImages")
        ' Compared by file name alone, since the full path lies in a random temp folder.
        Assert.Equal({"dated.jpg"}, Selected.Select(Function(S) Path.GetFileName(S)))
    End Sub

    <Fact>
    Public Sub PhotoThatFailsIsLeftOutAndReported()
        Dim Html As String = Nothing
        ' Added after the folder was opened, yet expected among the images; it cannot be read as a
        ' picture, so building its thumbnail throws.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "text.jpg"), Path.Combine(Folder, "text.jpg"))
        Assert.False(Build(CallPrivate(F, "GetAllImages"), Html))
        ' Not even the alt text may name the failed photo, while the other photos still get their
        ' links.
        Assert.DoesNotContain("text.jpg", Html)
        Assert.Contains("href=""dated.jpg""", Html)
    End Sub
End Class
