''' <summary>
''' One thumbnail in BrowseImagesDialog with its check mark. A click flips Checked.
''' </summary>
Public Class ImageControl
    Inherits UserControl

    ''' <summary>
    ''' The photo drawn in OnPaint; setting it through Thumbnail repaints the control, while Nothing
    ''' leaves only the check mark drawn.
    ''' </summary>
    Private mThumbnail As CachedImage
    Private mChecked As Boolean
    Public Li As ListViewItem

    Public Sub New()
        ' The control takes the full thumbnail bounds, so a smaller bitmap is centred inside it
        ' rather than stretched.
        Me.Size = New Size(CachedImage.ImageWidth, CachedImage.ImageHeight)
        Me.DoubleBuffered = True
    End Sub

    Public Property Thumbnail() As CachedImage
        Get
            Return mThumbnail
        End Get
        Set(ByVal value As CachedImage)
            mThumbnail = value
            Me.Invalidate()
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return mChecked
        End Get
        Set(ByVal value As Boolean)
            ' Invalidate after each change, since OnPaint is the only place the check state
            ' becomes visible.
            mChecked = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        ' Flipped before MyBase.OnClick, so Click handlers already see the new state.
        Me.Checked = Not Me.Checked
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If mThumbnail IsNot Nothing Then
            Dim B As Bitmap = mThumbnail.GetBitmap
            ' Integer division centres the bitmap: a 120-pixel-wide bitmap in a 220-pixel control
            ' starts at x 50.
            e.Graphics.DrawImage(B, (Width - B.Width) \ 2, (Height - B.Height) \ 2, B.Width, B.Height)
        End If
        ' Drawn after the photo, so the check mark sits on top of it at the top-left corner.
        If mChecked Then
            e.Graphics.DrawImage(My.Resources.ImageChecked48, 0, 0)
        Else
            e.Graphics.DrawImage(My.Resources.ImageUnchecked48, 0, 0)
        End If
    End Sub
End Class
