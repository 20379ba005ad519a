Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging

''' <summary>
''' Writes a gallery into an empty folder: a copy of each photo, its thumbnail and an index.html that
''' shows each thumbnail as a link to its photo.
''' </summary>
Public Class GalleryMaker
    Private mImages() As String
    Private mDestinationFolder As String
    Private mCache As ImageCache

    ''' <summary>
    ''' Lv is not needed to build the gallery.
    ''' </summary>
    Public Sub New(ByVal Images() As String, ByVal DestinationFolder As String, ByVal Lv As ListView, ByVal Cache As ImageCache)
        mImages = Images
        mDestinationFolder = DestinationFolder
        mCache = Cache
    End Sub

    ''' <summary>
    ''' Returns False when a photo failed; that photo is left out and the others still go in.
    ''' </summary>
    Public Function MakeGallery() As Boolean
        Dim Ok As Boolean = True
        Dim Html As New StringBuilder
        Html.AppendLine("<!DOCTYPE html>")
        Html.AppendLine("<html><head><meta charset=""utf-8""><title>Photo gallery</title></head><body>")

        For Each Img As String In mImages
            Try
                Dim Name As String = Path.GetFileName(Img)
                Dim ThumbName As String = "thumb_" & Name
                SaveThumbnail(Img, Path.Combine(mDestinationFolder, ThumbName))
                File.Copy(Img, Path.Combine(mDestinationFolder, Name))
                Html.AppendLine("<a href=""" & Uri.EscapeDataString(Name) & """><img src=""" & _
                    Uri.EscapeDataString(ThumbName) & """ alt=""" & Net.WebUtility.HtmlEncode(Name) & """></a>")
            Catch ex As Exception
                Ok = False
            End Try
        Next

        Html.AppendLine("</body></html>")
        Try
            File.WriteAllText(Path.Combine(mDestinationFolder, "index.html"), Html.ToString)
        Catch ex As Exception
            Ok = False
        End Try
        Return Ok
    End Function

    ''' <summary>
    ''' Uses the cached thumbnail where the photo is cached, else shrinks the file the same way.
    ''' </summary>
    Private Sub SaveThumbnail(ByVal Img As String, ByVal Target As String)
        Dim Ci As CachedImage = mCache.GetImage(Img)
        If Ci IsNot Nothing Then
            Ci.GetBitmap.Save(Target, ImageFormat.Jpeg)
        Else
            Using B As New Bitmap(Img)
                Call New CachedImage(Img, "", B).GetBitmap.Save(Target, ImageFormat.Jpeg)
            End Using
        End If
    End Sub
End Class
