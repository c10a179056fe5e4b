' Previews a blur on the main form's image and commits it on OK. On load the source bitmap is
' copied and, if its area exceeds 400 by 400 pixels, shrunk into a preview copy. Each slider
' change blurs that copy through a WPF BlurEffect rendered off-screen, converts it back to a GDI
' bitmap and shows it in the main form's preview. OK re-renders from the full-size original before
' handing the result over. Hiding the form without OK puts the original back.
Imports System.Drawing.Drawing2D

Imports System.IO

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Media.Imaging
Imports System.Windows.Media.Effects
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media

Public Class FrmBlur

    Private OriginalBMP As Bitmap
    ''' <summary>
    ''' Image the blur is rendered from: a shrunk preview copy while adjusting, the full original
    ''' once OK is pressed.
    ''' </summary>
    Private UneditedBMP As Bitmap
    Private EditedBMP As Bitmap
    ''' <summary>
    ''' Stays False until the bitmaps exist, so the handlers run during load skip rendering and
    ''' leave OK disabled.
    ''' </summary>
    Private IsUneditedSet As Boolean = False
    Private Const MaxSize As Integer = 400
    ''' <summary>
    ''' True means hiding the form restores the original image; only OK clears it.
    ''' </summary>
    Dim _Reverse As Boolean = True

    Private Sub FrmBlur_Load(sender As Object, e As EventArgs) Handles Me.Load
        IsUneditedSet = False
        BtnReset_Click(Nothing, Nothing)
        BlurTrackBar_ValueChanged(Nothing, Nothing)

        OriginalBMP = New Bitmap(FrmMain._ImageFile._Bitmap)


        ' 160000 is MaxSize squared; only larger images are scaled so the longer side becomes 400,
        ' e.g. 1600x800 gives 400x200.
        If OriginalBMP.Width * OriginalBMP.Height > 160000 Then
            If OriginalBMP.Width > OriginalBMP.Height Then
                UneditedBMP = New Bitmap(OriginalBMP, New System.Drawing.Size(MaxSize, MaxSize * OriginalBMP.Height / OriginalBMP.Width))
            Else
                UneditedBMP = New Bitmap(OriginalBMP, New System.Drawing.Size(MaxSize * OriginalBMP.Width / OriginalBMP.Height, MaxSize))
            End If
        Else
            UneditedBMP = New Bitmap(OriginalBMP)
        End If

        IsUneditedSet = True
        _Reverse = True
    End Sub
    Private Sub BtnReset_Click(sender As Object, e As EventArgs) Handles BtnReset.Click
        ' A value of 1 counts as no blur, which also keeps OK disabled.
        BlurTrackBar.Value = 1
    End Sub
    Private Sub BlurLabel_RightClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles BlurLabel.Click
        If e.Button = System.Windows.Forms.MouseButtons.Right Then BlurTrackBar.Value = BlurTrackBar.Minimum
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        If IsUneditedSet Then
            ' Rendering again from the full-size original makes the committed result the
            ' original's size, with the radius ratio back to 1.
            UneditedBMP = OriginalBMP.Clone
            RefreshImage()
            If EditedBMP Is Nothing Then Exit Sub
            FrmMain._ImageFile._BMP = OriginalBMP

            FrmMain._ImageFile.SetImage(EditedBMP)
            ' Keeps VisibleChanged from restoring the original when Close hides the form.
            _Reverse = False
        End If

        Me.Close()
    End Sub

    Private Sub BlurTrackBar_ValueChanged(sender As Object, e As EventArgs) Handles BlurTrackBar.ValueChanged
        BlurRadiusTB.Text = BlurTrackBar.Value.ToString
        RefreshImage()

    End Sub
    Private Sub FrmBlur_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible And _Reverse And IsUneditedSet Then
            FrmMain._ImageFile._BMP = OriginalBMP
            FrmMain._ImageFile.ImagePreview.Image = OriginalBMP
        End If
        FrmMain.Refresh()
    End Sub

    Private Sub RefreshImage()
        BtnOK.Enabled = IsUneditedSet And BlurTrackBar.Value > 1
        If IsUneditedSet Then
            Try
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

                Dim PreviousBMP As Bitmap = EditedBMP
                EditedBMP = New Bitmap(UneditedBMP.Width, UneditedBMP.Height)

                Dim bmp As BitmapImage = New BitmapImage
                Using mStream As New MemoryStream
                    Me.UneditedBMP.Save(mStream, ImageFormat.Png)
                    mStream.Position = 0
                    bmp.BeginInit()
                    bmp.StreamSource = mStream
                    bmp.EndInit()

                    Dim img As New System.Windows.Controls.Image()
                    Dim blur As New BlurEffect()

                    ' Scales the radius by the preview-to-original height ratio so the preview
                    ' looks like the full result, e.g. value 8 on an 800-high original previewed
                    ' 200 high gives radius 2.
                    blur.Radius = BlurTrackBar.Value * EditedBMP.Height / OriginalBMP.Height
                    img.Effect = blur

                    img.Source = bmp

                    Dim sz As New System.Windows.Size(UneditedBMP.Width, UneditedBMP.Height)
                    img.Measure(sz)

                    Dim rect As System.Windows.Rect = New System.Windows.Rect(sz)
                    img.Arrange(rect)

                    Dim encoder = New PngBitmapEncoder
                    ' At 96 DPI the render target's pixel size equals the given width and height.
                    Dim renderTarget As New RenderTargetBitmap(UneditedBMP.Width, UneditedBMP.Height, 96, 96, PixelFormats.Pbgra32)
                    renderTarget.Render(img)
                    encoder.Frames.Add(BitmapFrame.Create(renderTarget))

                    Using outStream As New MemoryStream
                        encoder.Save(outStream)
                        outStream.Position = 0
                        Using bmpT As New Bitmap(outStream)
                            Using g As Graphics = Graphics.FromImage(EditedBMP)
                                g.Clear(System.Drawing.Color.Transparent)
                                g.DrawImageUnscaled(bmpT, New System.Drawing.Point(0, 0))
                            End Using
                        End Using
                    End Using
                End Using

                FrmMain._ImageFile._BMP = EditedBMP
                FrmMain._ImageFile.ImagePreview.Image = EditedBMP
                FrmMain._ImageFile.Refresh()
                ' The old bitmap is freed only after the preview points at the new one, so nothing
                ' on screen refers to a disposed image.
                If PreviousBMP IsNot Nothing Then PreviousBMP.Dispose()
            Catch ex As Exception
                ' No result, so OK keeps the picture and the dialog open.
                EditedBMP = Nothing
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub BlurRadiusTB_GotFocus(sender As Object, e As EventArgs) Handles BlurRadiusTB.GotFocus
        ' Enter in the text box applies the typed radius instead of confirming the dialog.
        Me.AcceptButton = ApplyBlur
    End Sub

    Private Sub BlurTrackBar_GotFocus(sender As Object, e As EventArgs) Handles BlurTrackBar.GotFocus
        ' Enter on the slider confirms the dialog.
        Me.AcceptButton = BtnOK
    End Sub

    Private Sub BlurRadiusTB_TextChanged(sender As Object, e As EventArgs) Handles BlurRadiusTB.TextChanged
        ' Apply is offered only for numeric text whose integer value lies in the slider's range
        ' and differs from the current value.
        ApplyBlur.Enabled = (IsNumeric(BlurRadiusTB.Text) AndAlso BlurTrackBar.Value <> CInt(BlurRadiusTB.Text) AndAlso CInt(BlurRadiusTB.Text) >= BlurTrackBar.Minimum AndAlso CInt(BlurRadiusTB.Text) <= BlurTrackBar.Maximum)

    End Sub

    Private Sub ApplyBlur_Click(sender As Object, e As EventArgs) Handles ApplyBlur.Click
        If IsNumeric(BlurRadiusTB.Text) Then
            If BlurTrackBar.Value <> CInt(BlurRadiusTB.Text) Then
                If CInt(BlurRadiusTB.Text) >= BlurTrackBar.Minimum AndAlso CInt(BlurRadiusTB.Text) <= BlurTrackBar.Maximum Then
                    BlurTrackBar.Value = CInt(BlurRadiusTB.Text)
                End If
            End If
        End If
        ' Re-evaluates the Apply button after the slider moves, so it turns off once the values
        ' match.
        BlurRadiusTB_TextChanged(Nothing, Nothing)
    End Sub


    Private Sub Numeric_KeyPress(ByVal sender As System.Windows.Forms.Control, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles BlurRadiusTB.KeyPress
        ' Lets through only backspace (code 8) and the digits 0 to 9 (codes 48 to 57); everything
        ' else, a minus sign included, is dropped.
        If Asc(e.KeyChar) <> 8 Then If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then e.Handled = True
    End Sub
End Class
