Imports System.Reflection

Public Class FileConverterTests
    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test writes its files into
    ''' its own folder under the temp path.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "fileconverter-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The expected values below are worked from these two colours. Grey has equal channels, so it
    ''' has no colour for a saturation change to act on.
    ''' </summary>
    Private Shared ReadOnly Red As Color = Color.FromArgb(200, 60, 30)
    Private Shared ReadOnly Grey As Color = Color.FromArgb(128, 128, 128)

    ' Opens a png of a red, a grey and a half transparent red pixel in the main window, the one
    ' AdjustColor works on.
    Private Function Open() As Form1
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, "in.png")
        Using bm As New Bitmap(3, 1)
            bm.SetPixel(0, 0, Red)
            bm.SetPixel(1, 0, Grey)
            ' The third pixel is Red at alpha 128, so the tests can check that adjusting the
            ' colour keeps alpha as it is.
            bm.SetPixel(2, 0, Color.FromArgb(128, Red))
            bm.Save(file, ImageFormat.Png)
        End Using
        ' My.Forms returns the project's default Form1, the same instance each time until it is
        ' disposed.
        Dim form As Form1 = Global.FileConverter.My.MyProject.Forms.Form1
        form.Show()
        form.OpenPicture(file)
        Return form
    End Function

    ' Clicks Adjust color and, while the dialog is up, acts on it as a user would.
    Private Shared Sub Adjust(ByVal form As Form1, ByVal act As Action(Of AdjustColor))
        ' Each tick arrives through the message loop that runs while the dialog is up, so act runs
        ' on the UI thread.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As AdjustColor = Application.OpenForms.OfType(Of AdjustColor)().FirstOrDefault()
                                   ' The dialog can be in OpenForms before it is shown, and acting
                                   ' on it then would be too early.
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                   ' The timer is stopped before act runs, so act runs once even
                                   ' if it pumps messages or takes longer than a tick.
                                   timer.Stop()
                                   act(dialog)
                               End Sub
        timer.Start()
        ' Each test's act ends by clicking one of the dialog's closing buttons, and the test then
        ' reads its results from the form.
        form.Button2.PerformClick()
        timer.Dispose()
    End Sub

    ' Moves a bar and raises its Scroll, as a drag does.
    Private Shared Sub Scroll(ByVal bar As HScrollBar, ByVal value As Integer)
        ' Setting Value raises only ValueChanged, not Scroll. OnScroll is protected and declared
        ' on ScrollBar, so it is called through reflection.
        bar.Value = value
        GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ScrollEventArgs(ScrollEventType.ThumbPosition, value)})
    End Sub

    Private Shared Function Pixel(ByVal form As Form1, ByVal x As Integer) As Color
        ' All three test pixels are in row 0.
        Return CType(form.PictureBox1.Image, Bitmap).GetPixel(x, 0)
    End Function

    Private Shared Sub Near(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer, ByVal c As Color)
        ' Allows 3 per channel for rounding. Alpha is not compared, so a test that cares about
        ' alpha checks it separately.
        Assert.True(Math.Abs(c.R - r) <= 3 AndAlso Math.Abs(c.G - g) <= 3 AndAlso Math.Abs(c.B - b) <= 3, "expected " & r & "," & g & "," & b & " but got " & c.ToString())
    End Sub

    <Fact>
    Public Sub LevelsAndColorAddRedrawFromTheOriginalAndOkKeepsThem()
        Dim form As Form1 = Open()
        Adjust(form, Sub(d)
                         ' The same value is scrolled twice. If the second change worked on the
                         ' adjusted picture, red would go 200 → 100 → 50 instead of staying 100.
                         Scroll(d.HScrollBar1, 50)
                         Scroll(d.HScrollBar1, 50)
                         Scroll(d.HScrollBar5, 50)
                         d.Button1.PerformClick()
                     End Sub)
        ' Red at half, not a quarter; half of full green added once.
        Near(100, 188, 30, Pixel(form, 0))
        ' The half-transparent pixel gets the same colour. On the next line, its alpha of 128 is
        ' checked to be unchanged.
        Near(100, 188, 30, Pixel(form, 2))
        Assert.Equal(128, Pixel(form, 2).A)
    End Sub

    <Fact>
    Public Sub SaturationZeroGivesGreyAndResetGivesTheOriginal()
        Dim form As Form1 = Open()
        Dim grey, reset As Color
        Adjust(form, Sub(d)
                         Scroll(d.HScrollBar9, 0)
                         grey = Pixel(form, 0)
                         ' Button3 resets while the dialog is still open, so the grey and the
                         ' reset result can both be read before OK.
                         d.Button3.PerformClick()
                         reset = Pixel(form, 0)
                         d.Button1.PerformClick()
                     End Sub)
        ' 0.3086 * 200 + 0.6094 * 60 + 0.082 * 30
        Near(101, 101, 101, grey)
        Near(200, 60, 30, reset)
        ' After OK the form keeps the reset picture, not the grey one.
        Near(200, 60, 30, Pixel(form, 0))
    End Sub

    <Fact>
    Public Sub CancelPutsThePictureBack()
        Dim form As Form1 = Open()
        Dim changed As Color
        Adjust(form, Sub(d)
                         Scroll(d.HScrollBar1, 0)
                         changed = Pixel(form, 0)
                         ' Button2 cancels: the change was already drawn on the form, and
                         ' cancelling must put the original back.
                         d.Button2.PerformClick()
                     End Sub)
        Near(0, 60, 30, changed)
        Near(200, 60, 30, Pixel(form, 0))
    End Sub

    <Fact>
    Public Sub LevelsComeBeforeSaturationAndGreyStaysGrey()
        Dim form As Form1 = Open()
        Dim grey, levelled As Color
        Adjust(form, Sub(d)
                         ' Saturation raised to 200 on the grey pixel. With equal channels there
                         ' is no colour to strengthen, so it stays 128.
                         Scroll(d.HScrollBar9, 200)
                         grey = Pixel(form, 1)
                         Scroll(d.HScrollBar1, 0)
                         Scroll(d.HScrollBar9, 0)
                         levelled = Pixel(form, 0)
                         d.Button2.PerformClick()
                     End Sub)
        Near(128, 128, 128, grey)
        ' Red taken out first, then made grey: 0.6094 * 60 + 0.082 * 30
        Near(39, 39, 39, levelled)
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheFormatOfTheExtension()
        Dim form As Form1 = Open()
        For Each format As ImageFormat In {ImageFormat.Jpeg, ImageFormat.Bmp, ImageFormat.Gif}
            ' ImageFormat.ToString gives Bmp and Gif, which are lowered to use as extensions. Jpeg
            ' is mapped to jpg explicitly.
            Dim file As String = Path.Combine(folder, "out." & If(format.Equals(ImageFormat.Jpeg), "jpg", format.ToString().ToLower()))
            form.SavePicture(file)
            Using saved As New Bitmap(file)
                ' RawFormat tells which format the file was decoded as, so this checks that
                ' SavePicture chose the encoder from the extension. JPEG is lossy, so only the
                ' format and width are checked.
                Assert.Equal(format.Guid, saved.RawFormat.Guid)
                Assert.Equal(3, saved.Width)
            End Using
        Next
        ' A gif is indexed, but opens as a 32-bit picture that AdjustColor can draw on.
        form.OpenPicture(Path.Combine(folder, "out.gif"))
        Assert.Equal(PixelFormat.Format32bppArgb, form.PictureBox1.Image.PixelFormat)
        ' The grey pixel reads back as grey after the round trip through the gif palette.
        Near(128, 128, 128, Pixel(form, 1))
    End Sub
End Class
