Public Class ImageFile
    ''' <summary>
    ''' The path of the file opened.
    ''' </summary>
    Public _Filename As String
    ''' <summary>
    ''' The picture shown; the dialogs write their previews into it.
    ''' </summary>
    Public _BMP As Bitmap

    ''' <summary>
    ''' The current picture, the same one as _BMP, so that edits build on each other.
    ''' </summary>
    Public ReadOnly Property _Bitmap As Bitmap
        Get
            Return _BMP
        End Get
    End Property

    Public Sub SetImage(bmp As Bitmap)
        _BMP = bmp
        ImagePreview.Image = bmp
    End Sub
End Class
