' Shows a dialog that lets the user set the whole image's opacity, with a live preview in the main
' form. On load it copies the main image and shrinks that copy for fast previews. Each track bar
' change redraws the copy through a color matrix that scales alpha. OK redraws the full-size
' original for the final result. Closing any other way puts the original image back.
Imports System.Drawing.Imaging

Public Class FrmAlpha
    ''' <summary>
    ''' Full-size copy of the main image; OK renders from it and a cancelled close restores it.
    ''' </summary>
    Private OriginalBMP As Bitmap
    Private UneditedBMP As Bitmap
    ''' <summary>
    ''' Latest rendered result; it is replaced and the old one disposed on each redraw.
    ''' </summary>
    Private EditedBMP As Bitmap
    ''' <summary>
    ''' Stays false until loading finishes, so the setup calls below draw nothing.
    ''' </summary>
    Private IsUneditedSet As Boolean = False
    ''' <summary>
    ''' While true, hiding the form undoes the preview; OK clears it to keep the result.
    ''' </summary>
    Dim _Reverse As Boolean = True
    Const MaxSize As Integer = 400

    Private Sub FrmAlpha_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.IsUneditedSet = False
        OriginalBMP = New Bitmap(FrmMain._ImageFile._Bitmap)

        'If the bitmap is too large the program lags while adjusting any sort of Image edit. To solve this problem, reduce the size if it is over 160k px.
        If OriginalBMP.Width * OriginalBMP.Height > 160000 Then
            If OriginalBMP.Width > OriginalBMP.Height Then
                UneditedBMP = New Bitmap(OriginalBMP, New Size(MaxSize, CInt(MaxSize * OriginalBMP.Height / OriginalBMP.Width)))
            Else
                UneditedBMP = New Bitmap(OriginalBMP, New Size(CInt(MaxSize * OriginalBMP.Width / OriginalBMP.Height), MaxSize))
            End If
        Else
            UneditedBMP = New Bitmap(OriginalBMP)
        End If

        ' With IsUneditedSet still false, these calls only sync the text box and disable OK.
        BtnReset_Click(Nothing, Nothing)
        AlphaTrackBar_ValueChanged(Nothing, Nothing)

        IsUneditedSet = True
        Me._Reverse = True

    End Sub

    Private Sub BtnReset_Click(sender As System.Object, e As System.EventArgs) Handles BtnReset.Click
        AlphaTrackBar.Value = 100
    End Sub

    Private Sub AlphaLabel_RightClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles AlphaLabel.Click
        If e.Button = Windows.Forms.MouseButtons.Right Then
            AlphaTrackBar.Value = 100
        End If
    End Sub

    Private Sub BtnOK_Click(sender As System.Object, e As System.EventArgs) Handles BtnOK.Click
        If IsUneditedSet Then
            ' Makes the full-size original the source, so the result is rendered at full
            ' resolution rather than from the reduced preview copy.
            UneditedBMP = OriginalBMP.Clone
            RefreshImage()
            ' RefreshImage sets EditedBMP to Nothing when drawing fails.
            If EditedBMP Is Nothing Then Exit Sub
            FrmMain._ImageFile._BMP = OriginalBMP.Clone
            FrmMain._ImageFile.SetImage(EditedBMP)

            Me._Reverse = False
        End If

        Me.Close()
    End Sub

    Private Sub AlphaTrackBar_ValueChanged(sender As System.Object, e As System.EventArgs) Handles AlphaTrackBar.ValueChanged
        AlphaTB.Text = AlphaTrackBar.Value.ToString
        RefreshImage()
    End Sub

    Private Sub FrmAlpha_VisibleChanged(sender As Object, e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible And Me._Reverse Then  ' Means that the form is going back into hidden
            If IsUneditedSet Then
                FrmMain._ImageFile._BMP = OriginalBMP.Clone
                FrmMain._ImageFile.ImagePreview.Image = OriginalBMP.Clone
            End If
        End If
        FrmMain.Refresh()
    End Sub

    Private Sub RefreshImage()
        ' At 100 the matrix is the identity and nothing would change, so OK stays disabled.
        BtnOK.Enabled = (IsUneditedSet And AlphaTrackBar.Value < 100)
        If IsUneditedSet Then
            Try
                'Apply changes
                Dim PreviousBMP As Bitmap = EditedBMP
                EditedBMP = New Bitmap(UneditedBMP.Width, UneditedBMP.Height)
                Dim g As Graphics = Graphics.FromImage(EditedBMP)
                g.Clear(Color.Transparent)
                'color matrix
                '| Rr Rg Rb 0 0 |
                '| Gr Gg Gb 0 0 |
                '| Br Bg Bb 0 0 |
                '| 0  0  0  A 0 |
                '| Tr Tg Tb 0 1 |
                Dim mat As New ColorMatrix(New Single()() {New Single() {1, 0, 0, 0, 0}, New Single() {0, 1, 0, 0, 0}, New Single() {0, 0, 1, 0, 0}, New Single() {0, 0, 0, AlphaTrackBar.Value / 100, 0}, New Single() {0, 0, 0, 0, 1}})

                Dim ia As New ImageAttributes
                ia.SetColorMatrix(mat)
                g.DrawImage(UneditedBMP, New Rectangle(0, 0, UneditedBMP.Width, UneditedBMP.Height), 0, 0, UneditedBMP.Width, UneditedBMP.Height, GraphicsUnit.Pixel, ia)
                FrmMain._ImageFile._BMP = EditedBMP
                FrmMain._ImageFile.ImagePreview.Image = EditedBMP
                FrmMain._ImageFile.Refresh()
                g.Dispose()
                ia.Dispose()
                ' Disposed only after the preview points at the new bitmap, so the preview never
                ' shows a disposed image.
                If PreviousBMP IsNot Nothing Then PreviousBMP.Dispose()

            Catch ex As Exception
                ' No result, so OK keeps the picture and the dialog open.
                EditedBMP = Nothing
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub AlphaTB_GotFocus(sender As Object, e As System.EventArgs) Handles AlphaTB.GotFocus
        ' Enter in the text box applies the typed value; on the track bar it presses OK.
        Me.AcceptButton = ApplyAlpha
    End Sub

    Private Sub AlphaTrackBar_GotFocus(sender As Object, e As System.EventArgs) Handles AlphaTrackBar.GotFocus
        Me.AcceptButton = BtnOK
    End Sub

    Private Sub AlphaTB_TextChanged(sender As System.Object, e As System.EventArgs) Handles AlphaTB.TextChanged
        ' AndAlso stops before CInt when the text is not numeric; the button is enabled only for
        ' in-range values that differ from the current one.
        ApplyAlpha.Enabled = (IsNumeric(AlphaTB.Text) AndAlso AlphaTrackBar.Value <> CInt(AlphaTB.Text) AndAlso CInt(AlphaTB.Text) >= AlphaTrackBar.Minimum AndAlso CInt(AlphaTB.Text) <= AlphaTrackBar.Maximum)
    End Sub

    Private Sub ApplyAlpha_Click(sender As System.Object, e As System.EventArgs) Handles ApplyAlpha.Click
        If IsNumeric(AlphaTB.Text) Then
            If AlphaTrackBar.Value <> CInt(AlphaTB.Text) AndAlso CInt(AlphaTB.Text) >= AlphaTrackBar.Minimum AndAlso CInt(AlphaTB.Text) <= AlphaTrackBar.Maximum Then
                AlphaTrackBar.Value = AlphaTB.Text
            End If
        End If
        ' The text now equals the track bar value, so this disables ApplyAlpha again.
        AlphaTB_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub Numeric_KeyPress(sender As System.Windows.Forms.Control, e As System.Windows.Forms.KeyPressEventArgs) Handles AlphaTB.KeyPress
        ' Lets through backspace (8), the minus sign (45) and digits 0–9 (48–57); every other key
        ' is discarded.
        If Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 45 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
