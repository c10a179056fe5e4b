Imports System.Drawing.Imaging
Imports System.IO

Public Class FrmMain
    ''' <summary>
    ''' The picture open in the window; Nothing until File > Open loads one.
    ''' </summary>
    Public _ImageFile As ImageFile
    ''' <summary>
    ''' The format of each entry of FrmAnalysis's format list, in the same order.
    ''' </summary>
    Public _IFormat() As ImageFormat = {ImageFormat.Bmp, ImageFormat.Gif, ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Tiff}

    ''' <summary>
    ''' The index in _IFormat of the format that the file's extension names.
    ''' </summary>
    Public Function GetFormatIndex(filename As String) As Integer
        Select Case Path.GetExtension(filename).ToLower
            Case ".gif" : Return 1
            Case ".jpg", ".jpeg" : Return 2
            Case ".png" : Return 3
            Case ".tif" : Return 4
            Case Else : Return 0
        End Select
    End Function

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then OpenImage(OpenFileDialog1.FileName)
    End Sub

    Friend Sub OpenImage(filename As String)
        If _ImageFile IsNot Nothing Then _ImageFile.Dispose()
        _ImageFile = New ImageFile With {._Filename = filename}
        ' A copy of the picture, so that the file is not kept locked.
        Using Img As Image = Image.FromFile(filename)
            _ImageFile.SetImage(New Bitmap(Img))
        End Using
        Controls.Add(_ImageFile)
        ' Docked last, so that it fills the space below the menu.
        _ImageFile.BringToFront()
        For Each Item As ToolStripItem In ImageToolStripMenuItem.DropDownItems
            Item.Enabled = True
        Next
    End Sub

    ' Each dialog is new, so that its Load starts from the current picture.
    Private Sub ShowTool(Frm As Form)
        Using Frm
            Frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub AlphaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlphaToolStripMenuItem.Click
        ShowTool(New FrmAlpha)
    End Sub

    Private Sub BlurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlurToolStripMenuItem.Click
        ShowTool(New FrmBlur)
    End Sub

    Private Sub HSLToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HSLToolStripMenuItem.Click
        ShowTool(New FrmImageAdjustmentsHSL)
    End Sub

    Private Sub AnalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalysisToolStripMenuItem.Click
        ShowTool(New FrmAnalysis)
    End Sub
End Class
