Imports PemultiplyAlpha

Public Class PremultiplyTests
    ''' <summary>
    ''' A fresh GUID gives each test instance its own folder.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "premultiply-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly output As New StringWriter()

    ' A 20 x 30 picture: pixel (1, 1) and (2, 1) are partly transparent, (3, 1) is transparent but
    ' green, the rest is opaque grey.
    Public Sub New()
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder)
        ' Colours are packed as red + green * 256 + blue * 65536. The primary is 0, 64, 255 and
        ' the secondary 40, 160, 90, as the swatch test expects.
        Environment.SetEnvironmentVariable("DOGWAFFLE_PRIMARY", CStr(0 + 64 * 256 + 255 * 65536))
        Environment.SetEnvironmentVariable("DOGWAFFLE_SECONDARY", CStr(40 + 160 * 256 + 90 * 65536))
        Directory.CreateDirectory(folder)
        Using bm As New Bitmap(20, 30, Imaging.PixelFormat.Format32bppArgb)
            For y As Integer = 0 To 29
                For x As Integer = 0 To 19
                    bm.SetPixel(x, y, Color.FromArgb(255, 90, 90, 90))
                Next
            Next
            ' Alpha 102 is 0.4 of 255. This is the factor the filter divides colours by for these
            ' two pixels.
            bm.SetPixel(1, 1, Color.FromArgb(102, 40, 200, 0))
            bm.SetPixel(2, 1, Color.FromArgb(102, 200, 10, 213))
            bm.SetPixel(3, 1, Color.FromArgb(0, 0, 200, 0))
            bm.Save(Path.Combine(folder, "picture.png"), Imaging.ImageFormat.Png)
        End Using
        ' Redirects Console so the lines the form and the host write can be searched.
        Console.SetOut(output)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Searches the whole control tree. (0) throws when no control has that name.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Opened() As Form1
        Dim form As New Form1()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ' Red, green, blue and alpha of (x, y) as the host keeps them after the filter.
    Private Shared Function Pixel(ByVal x As Integer, ByVal y As Integer) As Integer()
        Dim host As Object = CreateObject("Dogwaffle.Dogwaffle_Class")
        ' A new host object is used, and the four values are read at the same (x, y).
        Return {host.Dog_GetRBuffer()(x, y), host.Dog_GetGBuffer()(x, y), host.Dog_GetBBuffer()(x, y), host.Dog_GetABuffer()(x, y)}
    End Function

    <Fact>
    Public Sub OpeningSavesUndoAndShowsThePictureSplashAndBlack()
        Dim form As Form1 = Opened()
        ' Opening the form must save an undo in the host.
        Assert.Contains("Dogwaffle: undo saved", output.ToString())
        Assert.Equal(New Size(20, 30), form.BackgroundImage.Size)
        Dim splash As Bitmap = Find(Of PictureBox)(form, "PictureBox2").Image
        Dim light As Integer = 0
        For x As Integer = 0 To splash.Width - 1
            For y As Integer = 0 To splash.Height - 1
                ' Counts light pixels so the test can tell that a splash image is shown and is not
                ' blank or dark.
                If splash.GetPixel(x, y).R > 200 Then light += 1
            Next
        Next
        Assert.True(light > 100)
        ' The default choice is index 0, with a black swatch.
        Assert.Equal(0, Find(Of ComboBox)(form, "ComboBox1").SelectedIndex)
        Assert.Equal(Color.Black.ToArgb(), Find(Of Button)(form, "Button4").BackColor.ToArgb())
        form.Close()
    End Sub

    <Fact>
    Public Sub ChoosingAColourShowsItInTheSwatch()
        Dim form As Form1 = Opened()
        Dim combo As ComboBox = Find(Of ComboBox)(form, "ComboBox1")
        Dim swatch As Button = Find(Of Button)(form, "Button4")
        ' Index 1 shows white, 2 the primary colour and 3 the secondary.
        combo.SelectedIndex = 1
        Assert.Equal(Color.White.ToArgb(), swatch.BackColor.ToArgb())
        combo.SelectedIndex = 2
        Assert.Equal(Color.FromArgb(0, 64, 255).ToArgb(), swatch.BackColor.ToArgb())
        combo.SelectedIndex = 3
        Assert.Equal(Color.FromArgb(40, 160, 90).ToArgb(), swatch.BackColor.ToArgb())
        form.Close()
    End Sub

    <Fact>
    Public Sub OkWithBlackDividesByAlphaWritesBackAndCloses()
        Dim form As Form1 = Opened()
        Find(Of Button)(form, "Button1").PerformClick()
        Assert.True(form.IsDisposed)
        ' (1, 1) is divided by 0.4: 40 gives 100, 200 gives 500, which is clamped to 255, and 0
        ' stays 0. Its alpha of 102 is kept.
        Assert.Equal({100, 255, 0, 102}, Pixel(1, 1))
        ' A fully transparent pixel keeps its colour untouched.
        Assert.Equal({0, 200, 0, 0}, Pixel(3, 1))
        ' Opaque pixels are divided by 1 and do not change.
        Assert.Equal({90, 90, 90, 255}, Pixel(5, 5))
        Dim progress = output.ToString().Split(ControlChars.Lf).Where(Function(l) l.Contains("progress")).Select(Function(l) l.Trim())
        ' Three progress reports, then 0 to clear the bar, in exactly this order.
        Assert.Equal({"Dogwaffle: progress 30", "Dogwaffle: progress 63", "Dogwaffle: progress 97", "Dogwaffle: progress 0"}, progress)
        Assert.Contains("Dogwaffle: refresh", output.ToString())
    End Sub

    <Fact>
    Public Sub OkWithAColourUnblendsItClampsBothEndsAndKeepsTransparentPixels()
        Dim form As Form1 = Opened()
        Find(Of ComboBox)(form, "ComboBox1").SelectedIndex = 2
        Find(Of Button)(form, "Button1").PerformClick()
        ' Red (200 - 0) / 0.4 is past 255, green (10 - 64 * 0.6) / 0.4 below 0, blue (213 - 255 * 0.6) / 0.4 = 150.
        Assert.Equal({255, 0, 150, 102}, Pixel(2, 1))
        ' Unblending with a colour also leaves a fully transparent pixel as it was.
        Assert.Equal({0, 200, 0, 0}, Pixel(3, 1))
    End Sub

    <Fact>
    Public Sub HelpShowsTheAboutBoxAndCancelLeavesThePicture()
        ' Keeps the file's bytes so the test can show that Cancel writes nothing back.
        Dim before() As Byte = File.ReadAllBytes(Path.Combine(folder, "picture.png"))
        Dim form As Form1 = Opened()
        Dim seen As String = Nothing
        Dim timer As New Timer() With {.Interval = 200}
        ' Every 200 ms the timer looks for an open AboutBox1. It records the version and
        ' description, then presses OK, so the test is not left waiting on the box.
        AddHandler timer.Tick, Sub()
                                   Dim about As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = "AboutBox1")
                                   If about Is Nothing Then Return
                                   timer.Stop()
                                   seen = Find(Of Label)(about, "LabelVersion").Text & "|" & Find(Of Label)(about, "LabelDescription").Text
                                   Find(Of Button)(about, "OKButton").PerformClick()
                               End Sub
        timer.Start()
        Find(Of Button)(form, "Button3").PerformClick()
        ' Both texts come from the assembly information that AboutBox1 reads.
        Assert.Equal("Version 1.0.0.0|Premultiply eliminates unwanted borders in composited images.", seen)
        Find(Of Button)(form, "Button2").PerformClick()
        Assert.True(form.IsDisposed)
        ' No refresh is logged, so the host picture was not updated.
        Assert.DoesNotContain("refresh", output.ToString())
        Assert.Equal(before, File.ReadAllBytes(Path.Combine(folder, "picture.png")))
    End Sub
End Class
