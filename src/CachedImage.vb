' Holds one image file's name, full path, Exif text, camera label and pending new name, plus a
' thumbnail kept within 220 by 160 pixels. Constructors either take the name or derive it from the
' path, and RenameTo keeps name and path in step. GetBitmap and SetBitmap route oversized bitmaps
' through FixSize. GetBitmap caches a red placeholder when no thumbnail is held.
Option Explicit On
Option Strict On

Imports System.IO

Public Class CachedImage
    Private mFilename, mFullpath, mExif As String
    ''' <summary>
    ''' NewName and Camera start empty rather than Nothing, so reads need no null check.
    ''' </summary>
    Private mNewName As String = ""
    Private mCamera As String = ""
    Private mThumbnail As Bitmap

    Public Sub New(ByVal Filename As String, ByVal Fullpath As String, ByVal Exif As String, _
                   ByVal Thumbnail As Bitmap)
        mFilename = Filename
        mFullpath = Fullpath
        mExif = Exif
        mThumbnail = Thumbnail
    End Sub

    ''' <summary>
    ''' Takes the file name from the path's last segment, so C:\Photos\a.jpg gives a.jpg.
    ''' </summary>
    Public Sub New(ByVal Fullpath As String, ByVal Exif As String, ByVal Thumbnail As Bitmap)
        Dim FIL As New IO.FileInfo(Fullpath)

        mFilename = FIL.Name
        mFullpath = Fullpath
        mExif = Exif
        mThumbnail = Thumbnail
    End Sub

    Public Sub New(ByVal Filename As String, ByVal Fullpath As String, ByVal Exif As String)
        mFilename = Filename
        mFullpath = Fullpath
        mExif = Exif
        mThumbnail = Nothing
    End Sub

    Public Sub New(ByVal Fullpath As String, ByVal Exif As String)
        Dim FIL As New FileInfo(Fullpath)

        mFilename = FIL.Name
        mFullpath = Fullpath
        mExif = Exif
        mThumbnail = Nothing
    End Sub

    Public Property NewName() As String
        Get
            Return mNewName
        End Get
        Set(ByVal value As String)
            mNewName = Value
        End Set
    End Property

    Public Property Camera() As String
        Get
            Return mCamera
        End Get
        Set(ByVal value As String)
            mCamera = value
        End Set
    End Property

    ''' <summary>
    ''' A fresh FileInfo is built on each call, so it reflects the current Fullpath, including after
    ''' RenameTo.
    ''' </summary>
    Public Function GetFileInfo() As FileInfo
        Return New FileInfo(mFullpath)
    End Function

    ''' <summary>
    ''' Only updates the stored path and the name derived from it; the file on disk is not touched
    ''' here.
    ''' </summary>
    Public Sub RenameTo(ByVal NewFullpath As String)
        Dim FIL As New IO.FileInfo(NewFullpath)

        mFilename = FIL.Name
        mFullpath = NewFullpath
    End Sub

    ''' <summary>
    ''' Setting Filename or Fullpath directly leaves the other unchanged, unlike RenameTo.
    ''' </summary>
    Public Property Filename() As String
        Get
            Return mFilename
        End Get
        Set(ByVal value As String)
            mFilename = value
        End Set
    End Property
    Public Property Fullpath() As String
        Get
            Return mFullpath
        End Get
        Set(ByVal value As String)
            mFullpath = value
        End Set
    End Property
    Public Property Exif() As String
        Get
            Return mExif
        End Get
        Set(ByVal value As String)
            mExif = value
        End Set
    End Property

    Public Const ImageWidth As Integer = 220
    Public Const ImageHeight As Integer = 160

    Private mImageSizeOK As Boolean = False

    ''' <summary>
    ''' A missing thumbnail becomes a red 220 by 160 bitmap that is kept, so later calls return the
    ''' same placeholder. An oversized thumbnail is replaced by its scaled copy.
    ''' </summary>
    Public Function GetBitmap() As Bitmap
        If mThumbnail Is Nothing Then
            mThumbnail = New Bitmap(ImageWidth, ImageHeight)
            Using Gr As Graphics = Graphics.FromImage(mThumbnail)
                Gr.FillRectangle(Brushes.Red, 0, 0, ImageWidth, ImageHeight)
            End Using
        Else
            If mThumbnail.Width > ImageWidth Or mThumbnail.Height > ImageHeight Then
                mThumbnail = FixSize(mThumbnail)
            End If
        End If
        Return mThumbnail
    End Function

    ''' <summary>
    ''' Nothing is stored as is, so the next GetBitmap makes the placeholder; larger bitmaps are
    ''' scaled first.
    ''' </summary>
    Public Sub SetBitmap(ByVal B As Bitmap)
        If B IsNot Nothing AndAlso (B.Width > ImageWidth Or B.Height > ImageHeight) Then
            mThumbnail = FixSize(B)
        Else
            mThumbnail = B
        End If
    End Sub

    ''' <summary>
    ''' Scales by the longer side; a wide bitmap scales by whichever side keeps both within the bounds.
    ''' Callers pass only bitmaps that exceed the bounds.
    ''' </summary>
    Private Function FixSize(ByVal B As Bitmap) As Bitmap
        Dim NewHeight As Integer
        Dim NewWidth As Integer

        If B.Width > B.Height Then
            Dim WidthRatio As Double
            Dim R As Bitmap

            ' The smaller ratio keeps both sides in bounds. For 440 by 200, min(0.5, 0.8) = 0.5
            ' gives 220 by 100; for 330 by 300, the ratio is about 0.533, giving 176 by 160.
            WidthRatio = Math.Min(ImageWidth / B.Width, ImageHeight / B.Height)
            NewWidth = CInt(B.Width * WidthRatio)
            NewHeight = CInt(B.Height * WidthRatio)

            R = New Bitmap(NewWidth, NewHeight)
            Using Gr As Graphics = Graphics.FromImage(R)
                Gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                Gr.DrawImage(B, 0, 0, R.Width, R.Height)
            End Using
            Return R
        ElseIf B.Height > B.Width Then
            Dim HeightRatio As Double
            Dim R As Bitmap

            ' The height ratio alone is enough here, because the width then falls below 160. For
            ' 300 by 400, the ratio is 0.4, giving 120 by 160.
            HeightRatio = ImageHeight / B.Height
            NewWidth = CInt(B.Width * HeightRatio)
            NewHeight = CInt(B.Height * HeightRatio)

            R = New Bitmap(NewWidth, NewHeight)
            Using Gr As Graphics = Graphics.FromImage(R)
                Gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                Gr.DrawImage(B, 0, 0, R.Width, R.Height)
            End Using
            Return R
        Else
            Dim R As Bitmap
            ' A square input becomes a fixed 160 by 160, the largest square within the bounds.
            R = New Bitmap(ImageHeight, ImageHeight)

            Using Gr As Graphics = Graphics.FromImage(R)
                Gr.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
                Gr.DrawImage(B, 0, 0, R.Width, R.Height)
            End Using

            Return R
        End If
    End Function
End Class
