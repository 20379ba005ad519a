' Stand-in for the outside ExifWorks class, which no package registry serves. Own code written from
' MainForm's calls: it reads a photo's Exif tags with the MetadataExtractor package and its bitmap
' with System.Drawing.

Imports MetadataExtractor
Imports MetadataExtractor.Formats.Exif

Public Class ExifWorks
    Implements IDisposable

    Private mFileName As String
    Private mExif As List(Of ExifDirectoryBase)

    ''' <summary>
    ''' Throws when the file is not an image that MetadataExtractor knows.
    ''' </summary>
    Public Sub New(ByVal FileName As String)
        mFileName = FileName
        mExif = ImageMetadataReader.ReadMetadata(FileName).OfType(Of ExifDirectoryBase).ToList
    End Sub

    ''' <summary>
    ''' Date and time the photo was taken, with the milliseconds of SubSecTimeOriginal. A missing or
    ''' unreadable date gives Date.MinValue.
    ''' </summary>
    Public ReadOnly Property DateTimeOriginal() As Date
        Get
            For Each Dir As ExifDirectoryBase In mExif
                Dim D As Date
                If Dir.TryGetDateTime(ExifDirectoryBase.TagDateTimeOriginal, D) Then
                    ' SubSecTimeOriginal holds the digits of the fraction of a second: "25" is 250 ms.
                    Dim SubSec As String = If(Dir.GetString(ExifDirectoryBase.TagSubsecondTimeOriginal), "").Trim
                    If IsNumeric(SubSec) Then
                        D = D.AddMilliseconds(CInt(SubSec.PadRight(3, "0"c).Substring(0, 3)))
                    End If
                    Return D
                End If
            Next
            Return Date.MinValue
        End Get
    End Property

    Public ReadOnly Property EquipmentModel() As String
        Get
            For Each Dir As ExifDirectoryBase In mExif
                If Dir.ContainsTag(ExifDirectoryBase.TagModel) Then Return Dir.GetString(ExifDirectoryBase.TagModel)
            Next
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' A copy of the photo, so the file is not held open.
    ''' </summary>
    Public Function GetBitmap() As Bitmap
        Using B As New Bitmap(mFileName)
            Return New Bitmap(B)
        End Using
    End Function

    ''' <summary>
    ''' One line per Exif tag that the photo has: its name and value.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim SB As New System.Text.StringBuilder
        For Each Dir As ExifDirectoryBase In mExif
            For Each T As Tag In Dir.Tags
                SB.AppendLine(T.Name & ": " & T.Description)
            Next
        Next
        Return SB.ToString
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
