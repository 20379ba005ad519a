Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' File and folder tests shared by the main window.
''' </summary>
Public Module Glb

    ''' <summary>
    ''' Names ending in .jpg or .jpeg, ignoring case, are listed as photos.
    ''' </summary>
    Public Function FileIsImage(ByVal Fi As FileInfo) As Boolean
        Dim N As String = Fi.Name.ToLower
        Return N.EndsWith(".jpg") OrElse N.EndsWith(".jpeg")
    End Function

    Public Function FileIsRenamed(ByVal Fi As FileInfo) As Boolean
        Return FileIsRenamed(Fi.Name)
    End Function

    ''' <summary>
    ''' True when the name has the form that MainForm.GetNewName gives, e.g. 20240517140709_2503.jpg.
    ''' </summary>
    Public Function FileIsRenamed(ByVal Name As String) As Boolean
        Return Regex.IsMatch(Name, "^\d{14}_\d{4}\.jpg$", RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' True when the folder holds no files and no folders.
    ''' </summary>
    Public Function FolderIsEmpty(ByVal Folder As String) As Boolean
        Return Directory.GetFileSystemEntries(Folder).Length = 0
    End Function

End Module
