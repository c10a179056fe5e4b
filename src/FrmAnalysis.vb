' Shows details of the image held by FrmMain and estimates its size when saved in the format
' chosen in iFormat, with send times at several link speeds. Load fills the fixed details, then
' calls the format handler directly; that handler also runs on every format or quality change and
' encodes the bitmap into memory to measure it.
Imports System.Drawing.Imaging
Imports System.IO

Public Class FrmAnalysis

    Private JpegEncoder As ImageCodecInfo
    Private _EncoderParameters As New EncoderParameters(1)

    ''' <summary>
    ''' Scans the installed codecs for one whose FormatID matches the format's Guid, returning
    ''' Nothing when none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal _ImageFormat As ImageFormat) As ImageCodecInfo
        Dim Codecs() As ImageCodecInfo = ImageCodecInfo.GetImageDecoders
        For Each Codec As ImageCodecInfo In Codecs
            If Codec.FormatID = _ImageFormat.Guid Then Return Codec
        Next
        Return Nothing
    End Function

    Private Sub FrmAnalysis_Load(sender As Object, e As EventArgs) Handles Me.Load
        PictureBox1.Image = FrmMain._ImageFile._BMP
        iWidth.Text = PictureBox1.Image.Width.ToString
        iHeight.Text = PictureBox1.Image.Height.ToString
        ' The pixel format is read from a fresh load of the file, and Using releases the file once
        ' it is read.
        Using _bmpTemp As Image = Image.FromFile(FrmMain._ImageFile._Filename)
            iColorDepth.Text = _bmpTemp.PixelFormat.ToString.Replace("Format", "")
        End Using
        OFileSize.Text = NormalizeByte(New FileInfo(FrmMain._ImageFile._Filename).Length)

        iQuality.SelectedIndex = 7
        iFormat.SelectedIndex = FrmMain.GetFormatIndex(FrmMain._ImageFile._Filename)
        ' Called by hand so the size estimate and table appear before any user change.
        iFormat_SelectedIndexChanged(iFormat, Nothing)
    End Sub

    Private Sub iFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles iFormat.SelectedIndexChanged, iQuality.SelectedIndexChanged
        Dim _size As Long
        iQuality.Visible = iFormat.SelectedIndex.Equals(2)
        QualityLabel.Visible = iQuality.Visible
        ' Quality changes are ignored while JPEG is not the chosen format, since nothing needs
        ' re-encoding.
        If sender.Name = "iQuality" And Not iQuality.Visible Then Exit Sub
        Using MS As New MemoryStream
            If iFormat.SelectedIndex = 2 Then
                JpegEncoder = GetEncoder(ImageFormat.Jpeg)
                ' The default index 7 gives 8*100/12 = 66.67, rounded to 67 in the Long, and index
                ' 11 gives 100.
                Dim Quality As Long = (iQuality.SelectedIndex + 1) * 100 / 12
                _EncoderParameters.Param(0) = New EncoderParameter(Encoder.Quality, Quality)
                FrmMain._ImageFile._Bitmap.Save(MS, JpegEncoder, _EncoderParameters)
            Else
                FrmMain._ImageFile._Bitmap.Save(MS, FrmMain._IFormat(iFormat.SelectedIndex))
            End If
            MS.Flush()
            _size = MS.Length
        End Using
        iFileSize.Text = NormalizeByte(_size)

        UploadGridView.Rows.Clear()
        UploadGridView.Rows.Add(5)
        UploadGridView.Rows(0).Cells(0).Value = "Modem (56Kbps)"
        ' Each cell is size divided by bytes per second, so at 56*1024/8 = 7168 B/s a 71680-byte
        ' file shows 10.
        UploadGridView.Rows(0).Cells(1).Value = Math.Round(_size / (56 * (2 ^ 10) / 8), 1).ToString
        UploadGridView.Rows(1).Cells(0).Value = "ISDN (128Kbps)"
        UploadGridView.Rows(1).Cells(1).Value = Math.Round(_size / (128 * (2 ^ 10) / 8), 1).ToString
        UploadGridView.Rows(2).Cells(0).Value = "ADSL (3Mbps)"
        UploadGridView.Rows(2).Cells(1).Value = Math.Round(_size / (3 * (2 ^ 20) / 8), 1).ToString
        UploadGridView.Rows(3).Cells(0).Value = "Broadband (7Mbps)"
        UploadGridView.Rows(3).Cells(1).Value = Math.Round(_size / (7 * (2 ^ 20) / 8), 1).ToString
        UploadGridView.Rows(4).Cells(0).Value = "T1 (1.54Mbps)"
        UploadGridView.Rows(4).Cells(1).Value = Math.Round(_size / (1.544 * (2 ^ 20) / 8), 1).ToString
        UploadGridView.Rows(0).Selected = False
        BtnDone.Focus()
    End Sub

    Private Function NormalizeByte(_val As Long) As String
        ' The bounds are strict, so exactly 1024 bytes prints "1024 B", while 1536 prints "1.5
        ' KB".
        If _val > 2 ^ 30 Then : Return Math.Round(_val / (2 ^ 30), 1).ToString & " GB"
        ElseIf _val > 2 ^ 20 Then : Return Math.Round(_val / (2 ^ 20), 1).ToString & " MB"
        ElseIf _val > 2 ^ 10 Then : Return Math.Round(_val / (2 ^ 10), 1).ToString & " KB"
        Else : Return _val.ToString & " B"
        End If
    End Function

End Class
