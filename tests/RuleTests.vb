Imports System.Drawing.Imaging

''' <summary>
''' The rules that the main window and its dialogs rest on.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub CancelPutsBackThePictureAsTheLastOKLeftIt()
        Dim Main = Open(Plain(20, 20))
        Dim Faded = Color.FromArgb(102, Orange).ToArgb
        Use(Of FrmAlpha)(Main.AlphaToolStripMenuItem,
            Sub(Frm)
                Frm.AlphaTrackBar.Value = 40
                ' Moving the bar alone already writes the faded preview into the shown picture,
                ' before OK.
                Assert.Equal({Faded}, Colours(Main._ImageFile.ImagePreview.Image))
                Frm.BtnOK.PerformClick()
            End Sub)
        Use(Of FrmAlpha)(Main.AlphaToolStripMenuItem,
            Sub(Frm)
                Frm.AlphaTrackBar.Value = 40
                ' Cancel after the same change must leave the alpha at 102 rather than fading the
                ' faded picture again.
                Frm.BtnCancel.PerformClick()
            End Sub)
        Assert.Equal({Faded}, Colours(Main._ImageFile._Bitmap))
        Use(Of FrmImageAdjustmentsHSL)(Main.HSLToolStripMenuItem,
            Sub(Frm)
                Frm.HueTrackBar.Value = 120
                ' The HSL dialog starts from the faded picture: alpha 102 is kept while the hue
                ' turn moves the channels.
                Assert.Equal({Color.FromArgb(102, 50, 200, 100).ToArgb}, Colours(Main._ImageFile.ImagePreview.Image))
                Frm.BtnCancel.PerformClick()
            End Sub)
        ' Cancel must put back both the stored bitmap and the preview, not only one of them.
        Assert.Equal({Faded}, Colours(Main._ImageFile._Bitmap))
        Assert.Equal({Faded}, Colours(Main._ImageFile.ImagePreview.Image))
    End Sub

    <Fact>
    Public Sub ResetAndRightClicksPutTheDefaultsBack()
        Dim Main = Open(Plain(20, 20))
        Use(Of FrmAlpha)(Main.AlphaToolStripMenuItem,
            Sub(Frm)
                Frm.AlphaTrackBar.Value = 40
                ' A left click on the label changes nothing; only a right click puts the alpha
                ' default of 100 back.
                ClickWith(MouseButtons.Left, Frm.AlphaLabel)
                Assert.Equal(40, Frm.AlphaTrackBar.Value)
                ClickWith(MouseButtons.Right, Frm.AlphaLabel)
                Assert.Equal(100, Frm.AlphaTrackBar.Value)
                Frm.AlphaTrackBar.Value = 40
                Frm.BtnReset.PerformClick()
                Assert.Equal(100, Frm.AlphaTrackBar.Value)
                Assert.False(Frm.BtnOK.Enabled)
            End Sub)
        Use(Of FrmImageAdjustmentsHSL)(Main.HSLToolStripMenuItem,
            Sub(Frm)
                Dim Bars = {Frm.HueTrackBar, Frm.SaturationTrackBar, Frm.LuminanceTrackBar}
                Dim Labels = {Frm.HueLabel, Frm.SaturationLabel, Frm.LuminanceLabel}
                For Each Bar In Bars
                    Bar.Value = 30
                Next
                ' For hue, saturation and luminance the default is 0, which a right click on each
                ' label restores.
                For Each Label In Labels
                    ClickWith(MouseButtons.Right, Label)
                Next
                Assert.All(Bars, Sub(Bar) Assert.Equal(0, Bar.Value))
                For Each Bar In Bars
                    Bar.Value = 30
                Next
                Frm.BtnReset.PerformClick()
                Assert.All(Bars, Sub(Bar) Assert.Equal(0, Bar.Value))
                ' Reset must redraw the preview too, not only move the bars back.
                Assert.Equal({Orange.ToArgb}, Colours(Main._ImageFile.ImagePreview.Image))
                ' Luminance already 0: the reset still renders.
                Frm.HueTrackBar.Value = 120
                Frm.BtnReset.PerformClick()
                Assert.Equal({Orange.ToArgb}, Colours(Main._ImageFile.ImagePreview.Image))
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlyATypedValueInRangeCanBeApplied()
        Dim Main = Open(Plain(20, 20))
        Use(Of FrmAlpha)(Main.AlphaToolStripMenuItem,
            Sub(Frm)
                ' Apply stays disabled for an empty box, for -1 and 101 just past either end, and
                ' for 100, the value the bar already holds.
                For Each Typed In {"", "100", "-1", "101"}
                    Frm.AlphaTB.Text = Typed
                    Assert.False(Frm.ApplyAlpha.Enabled, Typed)
                Next
                Frm.AlphaTB.Text = "40"
                Frm.ApplyAlpha.PerformClick()
                Assert.Equal(40, Frm.AlphaTrackBar.Value)
                ' Applying 40 moves the bar and leaves Apply disabled.
                Assert.False(Frm.ApplyAlpha.Enabled)
            End Sub)
        Use(Of FrmImageAdjustmentsHSL)(Main.HSLToolStripMenuItem,
            Sub(Frm)
                ' -181 and 101 are each one past a bound, and an empty luminance box is rejected
                ' as for alpha.
                Frm.HueTB.Text = "-181"
                Frm.SatTB.Text = "101"
                Frm.LumTB.Text = ""
                Assert.False(Frm.ApplyHue.Enabled Or Frm.ApplySat.Enabled Or Frm.ApplyLum.Enabled)
                Frm.SatTB.Text = "-50"
                Frm.ApplySat.PerformClick()
                Assert.Equal(-50, Frm.SaturationTrackBar.Value)
                Frm.LumTB.Text = "50"
                Frm.ApplyLum.PerformClick()
                Assert.Equal(50, Frm.LuminanceTrackBar.Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub NegativeHueWrapsAndSaturationAndLuminanceClamp()
        Dim Main = Open(Plain(20, 20))
        Use(Of FrmImageAdjustmentsHSL)(Main.HSLToolStripMenuItem,
            Sub(Frm)
                ' Each case starts from a reset so the value acts on plain orange, and reads _BMP,
                ' the same object as _Bitmap.
                Dim Expect = Sub(Bar As TrackBar, Value As Integer, Result As Color)
                                 Frm.BtnReset.PerformClick()
                                 Bar.Value = Value
                                 Assert.Equal({Result.ToArgb}, Colours(Main._ImageFile._BMP))
                             End Sub
                ' -120 turns the other way from +120: red 200 goes to blue, green 100 to red, blue
                ' 50 to green.
                Expect(Frm.HueTrackBar, -120, Color.FromArgb(100, 50, 200))
                ' Orange has lightness (200 + 50) / 2 = 125 and hue 20°; full saturation spreads
                ' the channels to 125 ± 125, giving 250 and 0, and the middle channel 250 × 20 /
                ' 60 ≈ 83.
                Expect(Frm.SaturationTrackBar, 100, Color.FromArgb(250, 83, 0))
                ' No saturation leaves grey at that lightness, 125 in each channel.
                Expect(Frm.SaturationTrackBar, -100, Color.FromArgb(125, 125, 125))
                ' Luminance at either end gives pure white or pure black whatever the hue.
                Expect(Frm.LuminanceTrackBar, 100, Color.White)
                Expect(Frm.LuminanceTrackBar, -100, Color.Black)
            End Sub)
    End Sub

    <Fact>
    Public Sub JpegQualityShowsOnlyForJpegAndChangesTheEstimate()
        Dim Main = Open(Noise(120, 100))
        Use(Of FrmAnalysis)(Main.AnalysisToolStripMenuItem,
            Sub(Frm)
                Assert.False(Frm.iQuality.Visible)
                ' Entry 2 is JPEG and entry 3 PNG, in the order of FrmMain's _IFormat.
                Frm.iFormat.SelectedIndex = 2
                Assert.True(Frm.iQuality.Visible And Frm.QualityLabel.Visible)
                Dim Estimate = Frm.iFileSize.Text
                ' Picking the first quality entry must change the estimated size shown.
                Frm.iQuality.SelectedIndex = 0
                Assert.NotEqual(Estimate, Frm.iFileSize.Text)
                Frm.iFormat.SelectedIndex = 3
                Assert.False(Frm.iQuality.Visible Or Frm.QualityLabel.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub EachExtensionGetsTheFormatOfItsEntry()
        ' The default instance serves here without a picture; GetFormatIndex reads only the
        ' extension.
        Dim Main = Global.IES.My.MyProject.Forms.FrmMain
        ' a.JPEG checks that the extension is lowercased before matching; a.bmp reaches BMP
        ' through the Case Else entry 0.
        Dim Formats As New Dictionary(Of String, ImageFormat) From {
            {"a.bmp", ImageFormat.Bmp}, {"a.gif", ImageFormat.Gif}, {"a.jpg", ImageFormat.Jpeg},
            {"a.JPEG", ImageFormat.Jpeg}, {"a.png", ImageFormat.Png}, {"a.tif", ImageFormat.Tiff}}
        For Each Pair In Formats
            Assert.Equal(Pair.Value, Main._IFormat(Main.GetFormatIndex(Pair.Key)))
        Next
    End Sub
End Class
