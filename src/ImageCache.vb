Imports System.IO

''' <summary>
''' The CachedImage of each photo that got a date-based name, looked up by full path. Paths pass
''' through Path.GetFullPath, so one file has one key however its path was written.
''' </summary>
Public Class ImageCache
    Private mImages As New Dictionary(Of String, CachedImage)

    ''' <summary>
    ''' Returns Nothing when the path is not cached.
    ''' </summary>
    Public Function GetImage(ByVal FullPath As String) As CachedImage
        Dim Ci As CachedImage = Nothing
        mImages.TryGetValue(Path.GetFullPath(FullPath), Ci)
        Return Ci
    End Function

    Public Sub Add(ByVal Ci As CachedImage)
        mImages(Path.GetFullPath(Ci.Fullpath)) = Ci
    End Sub

    ''' <summary>
    ''' Moves the entry to the file's new path.
    ''' </summary>
    Public Sub RenameImage(ByVal OldFullPath As String, ByVal NewFullPath As String)
        Dim Ci As CachedImage = GetImage(OldFullPath)
        If Ci IsNot Nothing Then
            mImages.Remove(Path.GetFullPath(OldFullPath))
            mImages(Path.GetFullPath(NewFullPath)) = Ci
        End If
    End Sub

    Public Sub Clear()
        mImages.Clear()
    End Sub
End Class
