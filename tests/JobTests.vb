Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' One test for each thing a user does with the program; the blur renders through WPF, which
''' Mono lacks.
''' </summary>
Public Class JobTests
    <Fact>
    Public Sub OpenShowsThePictureAndEnablesTheDialogs()
        ' A separate window that never opens a picture must start with the Image menu's items
        ' disabled; Open below uses the default instance instead.
        Using Fresh As New FrmMain
            Assert.False(Fresh.AlphaToolStripMenuItem.Enabled)
        End Using
        Dim Main = Open(Plain(30, 20))

        Assert.EndsWith(".png", Main._ImageFile._Filename)
        Assert.Equal(New Size(30, 20), Main._ImageFile._Bitmap.Size)
        ' SetImage hands the property and the preview one Bitmap object, so Same, not Equal, is
        ' the check.
        Assert.Same(Main._ImageFile._Bitmap, Main._ImageFile.ImagePreview.Image)
        ' Colours returns distinct values, so a one-element result means every pixel came through
        ' the PNG save and load as orange.
        Assert.Equal({Orange.ToArgb}, Colours(Main._ImageFile._Bitmap))
        Assert.All(Main.ImageToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem), Sub(Item) Assert.True(Item.Enabled))
    End Sub

    <Fact>
    Public Sub AlphaOKSetsTheAlphaOfTheFullSizePicture()
        Dim Main = Open(Plain(500, 420))
        Use(Of FrmAlpha)(Main.AlphaToolStripMenuItem,
            Sub(Frm)
                Frm.AlphaTrackBar.Value = 40
                Frm.BtnOK.PerformClick()
            End Sub)

        ' Checked after OK so that the edited picture must keep the dimensions it was opened with.
        Assert.Equal(New Size(500, 420), Main._ImageFile._Bitmap.Size)
        ' A bar value of 40 gives alpha 255 × 40 / 100 = 102, with the colour channels untouched.
        Assert.Equal({Color.FromArgb(102, Orange).ToArgb}, Colours(Main._ImageFile._Bitmap))
    End Sub

    <Fact>
    Public Sub HueOKTurnsTheColourOfTheFullSizePicture()
        Dim Main = Open(Plain(500, 420))
        Use(Of FrmImageAdjustmentsHSL)(Main.HSLToolStripMenuItem,
            Sub(Frm)
                Frm.HueTB.Text = "120"
                Frm.ApplyHue.PerformClick()
                Frm.BtnOK.PerformClick()
            End Sub)

        Assert.Equal(New Size(500, 420), Main._ImageFile._Bitmap.Size)
        ' A hue turn of 120 moves each channel along: red 200 becomes green, green 100 becomes
        ' blue, blue 50 becomes red.
        Assert.Equal({Color.FromArgb(50, 200, 100).ToArgb}, Colours(Main._ImageFile._Bitmap))
    End Sub

    <Fact>
    Public Sub AnalysisReportsThePictureAndItsUploadTimes()
        Dim Main = Open(Noise(120, 100))
        ' The shown size is expected from the file on disk, the upload times from a PNG saved to
        ' memory.
        Dim OnDisk = New FileInfo(Main._ImageFile._Filename).Length
        Dim Estimate As Long
        Using MS As New MemoryStream
            Main._ImageFile._Bitmap.Save(MS, ImageFormat.Png)
            Estimate = MS.Length
        End Using
        Use(Of FrmAnalysis)(Main.AnalysisToolStripMenuItem,
            Sub(Frm)
                Assert.Equal("120", Frm.iWidth.Text)
                Assert.Equal("100", Frm.iHeight.Text)
                Assert.Equal("32bppArgb", Frm.iColorDepth.Text)
                ' Rounded to one decimal and joined to the unit, so 2048 bytes would show as "2
                ' KB", with no trailing zero.
                Assert.Equal(Math.Round(OnDisk / 1024, 1) & " KB", Frm.OFileSize.Text)
                Assert.Equal("PNG (*.png)", Frm.iFormat.Text)
                Dim BytesPerSecond = {7168, 16384, 393216, 917504, 202375.168}
                For Row = 0 To 4
                    ' Each of the five rows holds the estimate divided by that row's rate, rounded
                    ' to one decimal.
                    Assert.Equal(Math.Round(Estimate / BytesPerSecond(Row), 1).ToString, Frm.UploadGridView.Rows(Row).Cells(1).Value)
                Next
                Frm.BtnDone.PerformClick()
            End Sub)
    End Sub
End Class
