' Previews hue, saturation and luminance adjustments of the image held by FrmMain._ImageFile and,
' on OK, applies them at full resolution. On load it copies the main bitmap into OriginalBMP and a
' working copy UneditedBMP, scaled down when its area exceeds 400×400. Each slider change runs
' RefreshImage, which converts every pixel of UneditedBMP to HSL, shifts and clamps the three
' values, converts back into a fresh EditedBMP and puts that straight into the main window.
' IsUneditedSet suppresses rendering while several sliders are set together, and _Reverse decides
' whether hiding the dialog restores OriginalBMP to the main window. The text boxes mirror the
' sliders, and their Apply buttons copy typed values back.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class FrmImageAdjustmentsHSL

    ''' <summary>
    ''' Full-size copy of the main image taken on load; it is put back in the main window on cancel
    ''' and becomes the source for the full-resolution pass on OK.
    ''' </summary>
    Dim OriginalBMP As Bitmap
    ''' <summary>
    ''' Source of each render: the possibly shrunk copy while previewing, replaced by a clone of
    ''' OriginalBMP in BtnOK_Click.
    ''' </summary>
    Dim UneditedBMP As Bitmap
    ''' <summary>
    ''' Latest render, also shown by the main window; it is Nothing after a failed render, which
    ''' stops OK from applying.
    ''' </summary>
    Dim EditedBMP As Bitmap
    ''' <summary>
    ''' While False, RefreshImage only updates BtnOK.Enabled and skips rendering, and hiding the
    ''' form restores nothing.
    ''' </summary>
    Dim IsUneditedSet As Boolean = False
    ''' <summary>
    ''' Stays True until OK applies the edit; while True, hiding the form puts OriginalBMP back in
    ''' the main window.
    ''' </summary>
    Dim _Reverse As Boolean = True
    ''' <summary>
    ''' Preview limit on area: images over MaxSize*MaxSize pixels are scaled so their longer side
    ''' becomes MaxSize.
    ''' </summary>
    Const MaxSize As Integer = 400
    Private Const _Inverse60 As Double = 1 / 60
    Private Const _Inverse255 As Double = 1 / 255

    'initialization code
    Private Sub FrmImageAdjustments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set up main window defaults and resize bitmap if needed
        IsUneditedSet = False
        OriginalBMP = New Bitmap(FrmMain._ImageFile._Bitmap)
        ' The test is on area, so an 800×600 image (480000 > 160000) becomes 400×300, while a
        ' 1000×100 image (100000) keeps its full size even though it is wider than 400.
        If (OriginalBMP.Width * OriginalBMP.Height) > (MaxSize * MaxSize) Then
            If OriginalBMP.Width > OriginalBMP.Height Then
                UneditedBMP = New Bitmap(OriginalBMP, New Size(MaxSize, MaxSize * OriginalBMP.Height / OriginalBMP.Width))
            Else
                UneditedBMP = New Bitmap(OriginalBMP, New Size((MaxSize * OriginalBMP.Width / OriginalBMP.Height), MaxSize))
            End If
        Else
            UneditedBMP = New Bitmap(OriginalBMP)
        End If
        'after init, set values and refresh next
        BtnReset_Click(Nothing, Nothing)
        ' These calls fill the text boxes, which the reset leaves unfilled when a slider was
        ' already 0 and raised no ValueChanged; each call also renders the preview again.
        HueTrackBar_ValueChanged(Nothing, Nothing)
        SaturationTrackBar_ValueChanged(Nothing, Nothing)
        LuminanceTrackBar_ValueChanged(Nothing, Nothing)
        IsUneditedSet = True
        _Reverse = True
    End Sub

    'set defaults
    Private Sub BtnReset_Click(sender As Object, e As EventArgs) Handles BtnReset.Click
        ' The three resets fill their text boxes without rendering; one render follows, even
        ' where no value changed.
        IsUneditedSet = False
        HueTrackBar.Value = 0
        SaturationTrackBar.Value = 0
        LuminanceTrackBar.Value = 0
        IsUneditedSet = True
        RefreshImage()
    End Sub

    ''' <summary>
    ''' A right button resets the slider, which renders through its ValueChanged handler; nothing
    ''' happens when the slider is already 0. The other two labels work the same way.
    ''' </summary>
    Private Sub HueLabel_RightClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HueLabel.Click
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            HueTrackBar.Value = 0
        End If
    End Sub

    Private Sub SaturationLabel_RightClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SaturationLabel.Click
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            SaturationTrackBar.Value = 0
        End If
    End Sub

    Private Sub LuminanceLabel_RightClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LuminanceLabel.Click
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            LuminanceTrackBar.Value = 0
        End If
    End Sub

    'button functions
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        If IsUneditedSet Then
            ' Rendering again from a clone of OriginalBMP makes EditedBMP full size, so the
            ' adjustment reaches the whole image and not just the shrunk preview. A failed render
            ' leaves EditedBMP Nothing, and the next line keeps the dialog open.
            UneditedBMP = DirectCast(OriginalBMP.Clone, Bitmap)
            RefreshImage()
            If EditedBMP Is Nothing Then Exit Sub
            FrmMain._ImageFile._BMP = DirectCast(OriginalBMP.Clone, Bitmap)
            FrmMain._ImageFile.SetImage(EditedBMP)
            ' Cleared so the VisibleChanged handler leaves the applied edit in place when the form
            ' is hidden.
            _Reverse = False
        End If
        Me.Close()
    End Sub

    Private Sub HueTrackBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HueTrackBar.ValueChanged
        HueTB.Text = HueTrackBar.Value.ToString
        RefreshImage()
    End Sub
    Private Sub SaturationTrackBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaturationTrackBar.ValueChanged
        SatTB.Text = SaturationTrackBar.Value.ToString
        RefreshImage()
    End Sub
    Private Sub LuminanceTrackBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LuminanceTrackBar.ValueChanged
        LumTB.Text = LuminanceTrackBar.Value
        RefreshImage()
    End Sub

    Private Sub FrmImageAdjustments_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        ' Hiding without OK puts the full-size original back, because every render wrote its
        ' preview straight into the main window. Before load completes, IsUneditedSet is False, so
        ' nothing is restored.
        If Me.Visible = False And _Reverse = True And IsUneditedSet Then
            FrmMain._ImageFile._BMP = OriginalBMP
            FrmMain._ImageFile.ImagePreview.Image = OriginalBMP
        End If
        FrmMain.Refresh()
    End Sub
    Private Sub RefreshImage()
        ' Computed on every call, including calls where rendering is suppressed; OK stays disabled
        ' while all three sliders sit at 0.
        BtnOK.Enabled = (IsUneditedSet And (HueTrackBar.Value <> 0 Or SaturationTrackBar.Value <> 0 Or LuminanceTrackBar.Value <> 0))

        If IsUneditedSet = True Then
            Try
                Cursor = Cursors.WaitCursor
                'major speedup from lockbits and arrays instead of get/setpixel
                Dim mData As BitmapData
                Dim ptr As IntPtr
                Dim Pixels() As Byte
                Dim Offset As Integer
                Dim _DeltaMax, HLS_H, HLS_L, HLS_S As Double
                Dim _MinVal, _MaxVal, _R, _G, _B As Double


                'hue,saturation,luminance
                Dim _Hue As Single = HueTrackBar.Value
                ' Sliders are read as percentages and then scaled to the 0–255 HSL scale used
                ' below. For example, a saturation of 20 becomes 0.2 and then 51, which is added
                ' to every pixel's S.
                Dim _Sat As Single = SaturationTrackBar.Value / 100
                Dim _Lum As Single = LuminanceTrackBar.Value / 100


                'reset
                If _Hue < 0 Then
                    ' Brings a negative shift into 0–359. For -30, Int(30/360)+1 is 1, so
                    ' -30+360=330; for -360, Int(1)+1 is 2, giving 360 Mod 360 = 0. With both this
                    ' and each pixel hue below 360, one subtraction later wraps their sum.
                    _Hue = (_Hue + ((Int(Math.Abs(_Hue) / 360) + 1) * 360)) Mod 360
                Else
                    _Hue = _Hue Mod 360
                End If
                _Sat *= 255
                _Lum *= 255

                'edited version
                Dim PreviousBMP As Bitmap = EditedBMP
                ' The old result stays in PreviousBMP until the main window shows the new one. A
                ' Bitmap built from another image is 32bpp ARGB, which the four-byte step of the
                ' loop relies on.
                EditedBMP = New Bitmap(UneditedBMP)
                ' In 32bpp the stride is width*4 with no row padding, so Stride*Height bytes cover
                ' every pixel exactly.
                mData = EditedBMP.LockBits(New Rectangle(0, 0, UneditedBMP.Width, UneditedBMP.Height), ImageLockMode.ReadWrite, EditedBMP.PixelFormat)
                ptr = mData.Scan0
                ReDim Pixels((mData.Stride * mData.Height) - 1)
                Marshal.Copy(ptr, Pixels, 0, Pixels.Length)

                ' Each pixel is stored as B, G, R, A; the alpha byte at Offset+3 goes back
                ' unchanged.
                For Offset = 0 To UBound(Pixels) Step 4
                    _R = Pixels(Offset + 2)
                    _G = Pixels(Offset + 1)
                    _B = Pixels(Offset)

                    'RGB to HSL
                    _MinVal = Math.Min(Math.Min(_R, _B), _G)
                    _MaxVal = Math.Max(Math.Max(_R, _B), _G)

                    _DeltaMax = _MaxVal - _MinVal

                    HLS_L = 0.5 * (_MaxVal + _MinVal)

                    ' Grey pixels get H=0 and S=0. If saturation is then raised, they come out
                    ' tinted, because their hue becomes the shift alone.
                    If _DeltaMax = 0 Then
                        HLS_H = 0
                        HLS_S = 0
                    Else
                        'Sat         
                        If HLS_L < 127.5 Then
                            HLS_S = 255.0 * _DeltaMax / (_MaxVal + _MinVal)
                        Else
                            HLS_S = 255.0 * _DeltaMax / ((510 - _MaxVal) - _MinVal)
                        End If

                        'Hue    
                        If _MaxVal = _R Then
                            HLS_H = 0.0 + 60.0 * (_G - _B) / _DeltaMax
                        ElseIf _MaxVal = _G Then
                            HLS_H = 120.0 + 60.0 * (_B - _R) / _DeltaMax
                        ElseIf _MaxVal = _B Then
                            HLS_H = 240.0 + 60.0 * (_R - _G) / _DeltaMax
                        End If

                        ' The three branches give hues from -60 to 300, with red winning ties over
                        ' green and green over blue; negatives are wrapped here into 0–359.
                        If HLS_H < 0 Then HLS_H += 360
                        If HLS_H >= 360 Then HLS_H -= 360
                    End If

                    HLS_H += _Hue
                    If HLS_H >= 360 Then HLS_H -= 360

                    ' Shifts add on the 0–255 scale and clamp rather than wrap. For example, S=153
                    ' plus 51 gives 204, while S=230 plus 51 stops at 255.
                    HLS_S += _Sat
                    If HLS_S < 0 Then HLS_S = 0
                    If HLS_S > 255 Then HLS_S = 255

                    HLS_L += _Lum
                    If HLS_L < 0 Then HLS_L = 0
                    If HLS_L > 255 Then HLS_L = 255

                    'HSL to RGB
                    If HLS_S = 0 Then
                        _R = HLS_L
                        _G = HLS_L
                        _B = HLS_L
                    Else
                        Dim _Upper As Double
                        Dim _Lower As Double
                        Dim _Range As Double

                        ' The channel bounds, rescaled by _Inverse255 because L and S are on a
                        ' 0–255 scale. For L=125 and S=153: _Upper=125*408/255=200, _Lower=50,
                        ' _Range=150. Both bounds stay within 0–255, so the rounded results fit a
                        ' Byte.
                        _Upper = If(HLS_L < 127.5, _Inverse255 * HLS_L * (255.0 + HLS_S), HLS_L + HLS_S - (_Inverse255 * HLS_S * HLS_L))
                        _Lower = 2.0 * HLS_L - _Upper
                        _Range = _Upper - _Lower

                        ' Red is sampled at hue+120 degrees, green at hue, blue at hue-120. The
                        ' thresholds are 60, 180 and 240 degrees. With H=20 from the pixel
                        ' example, R=200, G=100 and B=50, which returns the input unchanged.
                        Dim _ChannelHue As Double = 120 + HLS_H
                        ' 120 plus a hue below 360 stays under 480, so one subtraction brings
                        ' red's sample hue into 0–359. Each channel ramps from _Lower up to _Upper
                        ' over 0–60, holds _Upper until 180, falls back to _Lower by 240 and stays
                        ' there. The ramps meet the flat parts at 60 and 240, so the curve has no
                        ' jumps.
                        If _ChannelHue >= 360 Then _ChannelHue -= 360
                        'find R
                        If _ChannelHue < 60 Then _R = _Lower + _Range * _ChannelHue * _Inverse60 Else If _ChannelHue < 180 Then _R = _Upper Else If _ChannelHue < 240 Then _R = _Lower + _Range * (4.0 - _ChannelHue * _Inverse60) Else _R = _Lower
                        _ChannelHue = 0.0 + HLS_H
                        If _ChannelHue < 60 Then _G = _Lower + _Range * _ChannelHue * _Inverse60 Else If _ChannelHue < 180 Then _G = _Upper Else If _ChannelHue < 240 Then _G = _Lower + _Range * (4.0 - _ChannelHue * _Inverse60) Else _G = _Lower
                        _ChannelHue = -120 + HLS_H
                        ' Hue minus 120 is at least -120, so one addition brings blue's sample hue
                        ' into range.
                        If _ChannelHue < 0 Then _ChannelHue += 360
                        If _ChannelHue < 60 Then _B = _Lower + _Range * _ChannelHue * _Inverse60 Else If _ChannelHue < 180 Then _B = _Upper Else If _ChannelHue < 240 Then _B = _Lower + _Range * (4.0 - _ChannelHue * _Inverse60) Else _B = _Lower
                    End If

                    ' Math.Round sends halves to the even neighbour, so 126.5 becomes 126 and
                    ' 127.5 becomes 128.
                    Pixels(Offset + 2) = CByte(Math.Round(_R))
                    Pixels(Offset + 1) = CByte(Math.Round(_G))
                    Pixels(Offset) = CByte(Math.Round(_B))

                Next

                ' The array is copied back before UnlockBits, because Scan0 is only valid while
                ' the bits are locked.
                Marshal.Copy(Pixels, 0, ptr, Pixels.Length)
                EditedBMP.UnlockBits(mData)

                ' The preview is written straight into the main window's image, which is why
                ' hiding without OK has to restore OriginalBMP.
                FrmMain._ImageFile._BMP = EditedBMP
                FrmMain._ImageFile.ImagePreview.Image = EditedBMP
                FrmMain._ImageFile.Refresh()
                ' Disposed only after the preview control holds the new bitmap, so the control is
                ' never left showing a disposed image.
                If PreviousBMP IsNot Nothing Then PreviousBMP.Dispose()
                Cursor = Cursors.Arrow
            Catch ex As Exception
                ' No result, so OK keeps the picture and the dialog open.
                EditedBMP = Nothing
                Cursor = Cursors.Arrow
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    'textbox focus, set default apply button
    Private Sub HueTB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles HueTB.GotFocus
        ' Enter in a text box presses that field's Apply button; when a slider has focus, Enter
        ' presses OK instead.
        Me.AcceptButton = ApplyHue
    End Sub
    Private Sub SatTB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SatTB.GotFocus
        Me.AcceptButton = ApplySat
    End Sub
    Private Sub LumTB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LumTB.GotFocus
        Me.AcceptButton = ApplyLum
    End Sub
    Private Sub TrackBar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles HueTrackBar.GotFocus, SaturationTrackBar.GotFocus, LuminanceTrackBar.GotFocus
        Me.AcceptButton = BtnOK
    End Sub

    'shift apply button based on whether there is something to change
    Private Sub HueTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HueTB.TextChanged
        ' Apply is enabled only for numeric text that differs from the slider and lies within its
        ' Minimum to Maximum range. Text such as "1-2", which the key filter lets through, keeps
        ' Apply disabled.
        Me.ApplyHue.Enabled = (IsNumeric(HueTB.Text) AndAlso (HueTrackBar.Value <> CInt(HueTB.Text)) AndAlso (CInt(HueTB.Text) >= HueTrackBar.Minimum AndAlso CInt(HueTB.Text) <= HueTrackBar.Maximum))
    End Sub
    Private Sub SatTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SatTB.TextChanged
        Me.ApplySat.Enabled = (IsNumeric(SatTB.Text) AndAlso (SaturationTrackBar.Value <> CInt(SatTB.Text)) AndAlso (CInt(SatTB.Text) >= SaturationTrackBar.Minimum AndAlso CInt(SatTB.Text) <= SaturationTrackBar.Maximum))
    End Sub
    Private Sub LumTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LumTB.TextChanged
        Me.ApplyLum.Enabled = (IsNumeric(LumTB.Text) AndAlso (LuminanceTrackBar.Value <> CInt(LumTB.Text)) AndAlso (CInt(LumTB.Text) >= LuminanceTrackBar.Minimum AndAlso CInt(LumTB.Text) <= LuminanceTrackBar.Maximum))
    End Sub

    'apply textbox values to trackbar
    Private Sub ApplyHue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyHue.Click
        If IsNumeric(HueTB.Text) Then
            If HueTrackBar.Value <> CInt(HueTB.Text) AndAlso (CInt(HueTB.Text) >= HueTrackBar.Minimum AndAlso CInt(HueTB.Text) <= HueTrackBar.Maximum) Then
                ' Setting the slider renders through its ValueChanged handler, which also rewrites
                ' the text box with the slider value. Text that is unchanged or out of range
                ' leaves the slider as it is.
                HueTrackBar.Value = CInt(HueTB.Text)
            End If
        End If
        ' Checked again afterwards, so Apply turns off once the slider matches the text.
        HueTB_TextChanged(Nothing, Nothing)
    End Sub
    Private Sub ApplySat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplySat.Click
        If IsNumeric(SatTB.Text) Then
            If SaturationTrackBar.Value <> CInt(SatTB.Text) AndAlso (CInt(SatTB.Text) >= SaturationTrackBar.Minimum AndAlso CInt(SatTB.Text) <= SaturationTrackBar.Maximum) Then
                SaturationTrackBar.Value = CInt(SatTB.Text)
            End If
        End If
        SatTB_TextChanged(Nothing, Nothing)
    End Sub
    Private Sub ApplyLum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyLum.Click
        If IsNumeric(LumTB.Text) Then
            If LuminanceTrackBar.Value <> CInt(LumTB.Text) AndAlso (CInt(LumTB.Text) >= LuminanceTrackBar.Minimum AndAlso CInt(LumTB.Text) <= LuminanceTrackBar.Maximum) Then
                LuminanceTrackBar.Value = CInt(LumTB.Text)
            End If
        End If
        LumTB_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub Numeric_KeyPress(ByVal sender As System.Windows.Forms.Control, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LumTB.KeyPress, SatTB.KeyPress, HueTB.KeyPress
        ' Backspace (8), minus (45) and the digits 48–57 pass through; every other key is marked
        ' handled and never reaches the box. A minus is accepted at any position.
        If Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 45 Then
            If (Asc(e.KeyChar) < 48) Or _
               (Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
