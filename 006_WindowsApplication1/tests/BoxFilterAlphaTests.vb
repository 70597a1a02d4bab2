Imports System.Reflection
Imports WindowsApplication1

' One class, so the tests (which share DOGWAFFLE_DIR and Module1's buffers) run one at a time.
Public Class BoxFilterAlphaTests
    ''' <summary>
    ''' A fresh GUID gives each test instance its own folder.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "boxfilteralpha-tests-" & Guid.NewGuid().ToString("N"))

    ' A 40 x 30 picture whose alpha selects the stripe x = 10 to 29 with a hard edge.
    Public Sub New()
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder)
        Directory.CreateDirectory(folder)
        Using bm As New Bitmap(40, 30, Imaging.PixelFormat.Format32bppArgb)
            For y As Integer = 0 To 29
                For x As Integer = 0 To 39
                    ' Alpha is 255 only for x from 10 to 29. Red (x * 5) and green (y * 5) change
                    ' across the picture, so each pixel's colour is distinct.
                    bm.SetPixel(x, y, Color.FromArgb(If(x >= 10 AndAlso x < 30, 255, 0), x * 5, y * 5, 100))
                Next
            Next
            ' Saved as PNG, which keeps the alpha channel.
            bm.Save(Path.Combine(folder, "picture.png"), Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Shared Function Host() As Object
        Return CreateObject("Dogwaffle.Dogwaffle_Class")
    End Function

    Private Shared Function Open() As Form1
        Dim form As New Form1()
        form.Show()
        ' Pumps messages once so Load has read the picture before the test continues.
        Application.DoEvents()
        Return form
    End Function

    ' Moves the mouse over the slider bar at x, as Windows Forms raises it.
    Private Shared Sub MoveOnBar(ByVal form As Form1, ByVal x As Integer, ByVal button As MouseButtons)
        Dim bar As Control = form.Controls.Find("PictureBox1", True)(0)
        ' OnMouseMove is protected, so reflection calls it directly with the given button, x and y
        ' = 10. No real mouse is needed.
        GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, New Object() {New MouseEventArgs(button, 0, x, 10, 0)})
    End Sub

    Private Shared Function Alpha() As Byte(,)
        ' Each call asks a new host object for the current alpha.
        Return Host().Dog_GetABuffer()
    End Function

    <Fact>
    Public Sub DraggingTheKnobBlursTheAlpha()
        Dim form As Form1 = Open()
        MoveOnBar(form, 2, MouseButtons.None)
        ' A move with no button pressed must leave the alpha unblurred.
        Assert.Equal(255, CInt(Alpha()(10, 15)))
        MoveOnBar(form, 2, MouseButtons.Left)
        Dim a As Byte(,) = Alpha()
        ' Radius 2 across the edge at x = 10: 0, 1, 2, 3, 5 of the 5 pixels averaged are selected.
        Assert.Equal({0, 51, 102, 153, 255}, {CInt(a(7, 15)), a(8, 15), a(9, 15), a(10, 15), a(12, 15)})
        ' At the right edge the same average gives (29, 15) three selected pixels out of five,
        ' 153, and (30, 15) two, 102.
        Assert.Equal({153, 102}, {CInt(a(29, 15)), a(30, 15)})
        form.Close()
    End Sub

    <Fact>
    Public Sub EachDragBlursTheAlphaReadAtLoad()
        Dim form As Form1 = Open()
        MoveOnBar(form, 2, MouseButtons.Left)
        Dim first As Byte(,) = Alpha()
        ' Left of the bar the knob stops at 1.
        MoveOnBar(form, -8, MouseButtons.Left)
        ' Radius 1 averages three pixels: one selected at (9, 15) gives 85, two at (10, 15) give
        ' 170.
        Assert.Equal({85, 170}, {CInt(Alpha()(9, 15)), Alpha()(10, 15)})
        MoveOnBar(form, 2, MouseButtons.Left)
        ' Going back to radius 2 gives exactly the first result. So each blur starts from the
        ' loaded alpha and does not stack on the last one.
        Assert.Equal(first, Alpha())
        form.Close()
    End Sub

    <Fact>
    Public Sub ShowAlphaShowsTheBlurredAlphaAsGrey()
        Dim original As Object = Host()
        Dim r As Byte(,) = original.Dog_GetRBuffer(), g As Byte(,) = original.Dog_GetGBuffer(), b As Byte(,) = original.Dog_GetBBuffer()
        Dim form As Form1 = Open()
        MoveOnBar(form, 2, MouseButtons.Left)
        Dim show As CheckBox = CType(form.Controls.Find("CheckBox1", True)(0), CheckBox)
        show.Checked = True
        Dim shown As Object = Host()
        Dim a As Byte(,) = shown.Dog_GetABuffer()
        ' 102 is the radius-2 value at (9, 15), so the displayed alpha is the blurred one.
        Assert.Equal(102, CInt(a(9, 15)))
        ' The grey view copies the alpha into red, green and blue alike.
        Assert.Equal(a, shown.Dog_GetRBuffer())
        Assert.Equal(a, shown.Dog_GetGBuffer())
        Assert.Equal(a, shown.Dog_GetBBuffer())
        show.Checked = False
        Dim back As Object = Host()
        ' Unchecking puts back exactly the colours read before the form opened.
        Assert.Equal(r, back.Dog_GetRBuffer())
        Assert.Equal(g, back.Dog_GetGBuffer())
        Assert.Equal(b, back.Dog_GetBBuffer())
        form.Close()
    End Sub

    <Fact>
    Public Sub CancelRestoresTheAlphaAndTheColours()
        Dim original As Object = Host()
        Dim form As Form1 = Open()
        MoveOnBar(form, 2, MouseButtons.Left)
        CType(form.Controls.Find("CheckBox1", True)(0), CheckBox).Checked = True
        ' Cancel is pressed while the grey view is still on. It must close the form and restore
        ' both the alpha and the colours.
        CType(form.Controls.Find("Button2", True)(0), Button).PerformClick()
        Assert.True(form.IsDisposed)
        Dim after As Object = Host()
        Assert.Equal(original.Dog_GetABuffer(), after.Dog_GetABuffer())
        Assert.Equal(original.Dog_GetRBuffer(), after.Dog_GetRBuffer())
        Assert.Equal(original.Dog_GetGBuffer(), after.Dog_GetGBuffer())
        Assert.Equal(original.Dog_GetBBuffer(), after.Dog_GetBBuffer())
    End Sub
End Class
