Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Runtime.InteropServices

' Windows Forms under Mono keeps one program on one thread at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as a user does: FrmMain's default instance opens a picture file, its
''' menu opens a dialog, and the test acts on the dialog while it is shown.
''' </summary>
Friend Module Driver
    Public ReadOnly Orange As Color = Color.FromArgb(200, 100, 50)

    ''' <summary>
    ''' Saves the picture as a PNG file and opens it through FrmMain's own open code.
    ''' </summary>
    Function Open(Picture As Bitmap) As FrmMain
        Dim Main = Global.IES.My.MyProject.Forms.FrmMain
        Dim Path = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString & ".png")
        Picture.Save(Path, ImageFormat.Png)
        Main.Show()
        Main.OpenImage(Path)
        Return Main
    End Function

    Function Plain(Width As Integer, Height As Integer) As Bitmap
        Dim Bmp As New Bitmap(Width, Height)
        Using G = Graphics.FromImage(Bmp)
            G.Clear(Orange)
        End Using
        Return Bmp
    End Function

    Function Noise(Width As Integer, Height As Integer) As Bitmap
        Dim Rnd As New Random(1)
        Dim Bmp As New Bitmap(Width, Height)
        For Y = 0 To Height - 1
            For X = 0 To Width - 1
                Bmp.SetPixel(X, Y, Color.FromArgb(Rnd.Next(256), Rnd.Next(256), Rnd.Next(256)))
            Next
        Next
        Return Bmp
    End Function

    ''' <summary>
    ''' The distinct ARGB values of the picture's pixels.
    ''' </summary>
    Function Colours(Bmp As Bitmap) As Integer()
        Dim Data = Bmp.LockBits(New Rectangle(Point.Empty, Bmp.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim Values(Bmp.Width * Bmp.Height - 1) As Integer
        Marshal.Copy(Data.Scan0, Values, 0, Values.Length)
        Bmp.UnlockBits(Data)
        Return Values.Distinct.ToArray
    End Function

    ''' <summary>
    ''' Clicks the menu item and, once its dialog is shown, runs Act on it. A dialog that Act
    ''' leaves open is closed, and what Act throws is thrown here.
    ''' </summary>
    Sub Use(Of T As Form)(Item As ToolStripMenuItem, Act As Action(Of T))
        Dim Failure As ExceptionDispatchInfo = Nothing
        Dim Shown = False
        Using Tick As New Timer With {.Interval = 50}
            AddHandler Tick.Tick,
                Sub()
                    Dim Frm = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(F) F.Visible)
                    If Frm Is Nothing Then Return
                    Tick.Stop()
                    Shown = True
                    Try
                        Act(Frm)
                    Catch Ex As Exception
                        Failure = ExceptionDispatchInfo.Capture(Ex)
                    End Try
                    If Frm.Visible Then Frm.Close()
                End Sub
            Tick.Start()
            Item.PerformClick()
        End Using
        If Failure IsNot Nothing Then Failure.Throw()
        Assert.True(Shown, GetType(T).Name & " did not open")
    End Sub

    Sub ClickWith(Button As MouseButtons, Target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {New MouseEventArgs(Button, 1, 0, 0, 0)})
    End Sub
End Module
