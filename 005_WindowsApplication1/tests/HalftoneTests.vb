Imports WindowsApplication1

Public Class HalftoneTests
    ''' <summary>
    ''' A fresh GUID gives each test instance its own folder.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "halftone-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder)
        Directory.CreateDirectory(folder)
    End Sub

    ' A 36 x 12 picture: black at x 0..11, red at 12..23, white at 24..35 (or one colour throughout).
    Private Sub WritePicture(ByVal name As String, ByVal ParamArray bands() As Color)
        ' A 36 x 12 bitmap is filled row by row with the colour bands.
        Using bm As New Bitmap(36, 12)
            For y As Integer = 0 To 11
                For x As Integer = 0 To 35
                    ' x \ 12 picks band 0, 1 or 2, and Math.Min keeps it to the last colour given.
                    ' For example, x = 20 gives 1 (red), but with a single colour every x uses
                    ' band 0.
                    bm.SetPixel(x, y, bands(Math.Min(x \ 12, bands.Length - 1)))
                Next
            Next
            bm.Save(Path.Combine(folder, name), Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Shared Function Render(ByVal form As Form1, ByVal mode As String) As Object
        ' The mode is chosen by the combo box's text, so it must match an item's wording exactly.
        form.ComboBox1.Text = mode
        form.Button1.PerformClick()
        ' A new host object is returned so the caller can read the buffers the render left behind.
        Return CreateObject("Dogwaffle.Dogwaffle_Class")
    End Function

    Private Shared Function Pixel(ByVal host As Object, ByVal x As Integer, ByVal y As Integer) As Integer()
        Dim r As Byte(,) = host.Dog_GetRBuffer(), g As Byte(,) = host.Dog_GetGBuffer(), b As Byte(,) = host.Dog_GetBBuffer()
        Return New Integer() {r(x, y), g(x, y), b(x, y)}
    End Function

    <Fact>
    Public Sub OpeningShowsThePictureAndSavesTheUndo()
        WritePicture("picture.png", Color.Black, Color.Red, Color.White)
        Dim form As New Form1()
        form.Show()
        ' Load must already have put the picture, at its own size, behind the form.
        Assert.Equal(New Size(36, 12), form.BackgroundImage.Size)
        Render(form, "Black and white")
        ' Restoring the undo after a render brings back the red band. This shows the undo was
        ' saved before rendering.
        form.Dogwaffle.Dog_RestoreUndo()
        Assert.Equal(New Integer() {255, 0, 0}, Pixel(form.Dogwaffle, 21, 9))
    End Sub

    <Fact>
    Public Sub RenderDrawsDotsSizedByDarknessInEachMode()
        WritePicture("picture.png", Color.Black, Color.Red, Color.White)
        Dim form As New Form1()
        form.Show()
        ' Size 6: dots on a 6-pixel grid; a black dot's core reaches 3 pixels, a red one's 2, a white one's 0.
        Dim host As Object = Render(form, "Black and white")
        ' At size 6, (6, 9) lies inside a black dot and (18, 9) inside a smaller red one, so it is
        ' partly dark. (30, 9) in the white band stays paper, though the white cell still marks
        ' (30, 6).
        Assert.Equal(0, Pixel(host, 6, 9)(0))
        Assert.InRange(Pixel(host, 18, 9)(0), 1, 254)
        Assert.Equal(255, Pixel(host, 30, 9)(0))
        Assert.Equal(0, Pixel(host, 30, 6)(0))

        host = Render(form, "Color")
        ' In colour mode each dot keeps the source colour, and the gaps between dots, such as (15,
        ' 3), are white.
        Assert.Equal(New Integer() {0, 0, 0}, Pixel(host, 6, 9))
        Assert.Equal(New Integer() {255, 0, 0}, Pixel(host, 18, 7))
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 15, 3))
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 30, 6))

        host = Render(form, "Fixed size")
        ' With fixed-size dots, the red dot reaches (15, 3), which colour mode left white.
        Assert.Equal(New Integer() {255, 0, 0}, Pixel(host, 18, 9))
        Assert.NotEqual(255, Pixel(host, 15, 3)(1))
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 30, 9))

        ' Red dots sit on the grid, green ones 4 right and 2 down, blue ones 2 right and 4 down.
        host = Render(form, "Color channels")
        ' Black remains dark in the red channel. In the red band, green appears at (22, 8) with
        ' red 255, and blue at (20, 10) with red 255 and green 0.
        Assert.Equal(0, Pixel(host, 6, 9)(0))
        Assert.Equal(New Integer() {255, 0}, Pixel(host, 22, 8).Take(2).ToArray())
        Assert.Equal(New Integer() {255, 0}, Pixel(host, 20, 10).Where(Function(v, i) i <> 1).ToArray())
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 30, 6))

        ' A size of 12 changes the pattern: (12, 3) turns dark and (6, 6) is paper.
        form.NumericUpDown1.Value = 12
        host = Render(form, "Black and white")
        Assert.Equal(0, Pixel(host, 12, 3)(0))
        Assert.Equal(255, Pixel(host, 6, 6)(0))

        host = Render(form, "Sepia")
        ' The sepia render leaves both of these points as white paper.
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 0, 0))
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 12, 3))
    End Sub

    <Fact>
    Public Sub AnimateRendersEveryFrameAndGoesBackToFrameZero()
        ' Three frames, each one colour throughout, so the colour of each frame's dots tells the
        ' frames apart.
        WritePicture("frame0.png", Color.Red)
        WritePicture("frame1.png", Color.Black)
        WritePicture("frame2.png", Color.Blue)
        Dim form As New Form1()
        form.Show()
        ' Checking CheckBox2 makes the render run over every frame.
        form.CheckBox2.Checked = True
        Dim host As Object = Render(form, "Color")
        ' After the run the host's wallpaper file name is frame0.png again.
        Assert.EndsWith("frame0.png", CStr(form.Dogwaffle.dog_Wallpaperfilename()))
        Assert.Equal(3, CInt(host.dog_gettotalframes()))
        Assert.Equal(New Integer() {255, 0, 0}, Pixel(host, 7, 6))
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 9, 9))
        host.dog_GotoFrame(1)
        ' Frame 1 is black, so its dot at (6, 9) is black.
        Assert.Equal(New Integer() {0, 0, 0}, Pixel(host, 6, 9))
        host.dog_GotoFrame(2)
        Assert.Equal(New Integer() {0, 0, 255}, Pixel(host, 7, 6))
        Assert.Equal(New Integer() {255, 255, 255}, Pixel(host, 9, 9))

        ' A single-image render after it draws the picture read at load (frame 0, red), not the last frame.
        form.CheckBox2.Checked = False
        host = Render(form, "Color")
        Assert.Equal(New Integer() {255, 0, 0}, Pixel(host, 7, 6))
    End Sub

    <Fact>
    Public Sub SoftDotsHaveACoreAFeatherBandAndOneChannel()
        Dim form As New Form1()
        ' ReDim takes upper bounds, so each buffer is 21 x 21, indices 0 to 20.
        ReDim form.mainrbuffer2(20, 20) : ReDim form.maingbuffer2(20, 20) : ReDim form.mainbbuffer2(20, 20)
        For Each buffer As Byte(,) In {form.mainrbuffer2, form.maingbuffer2, form.mainbbuffer2}
            For y As Integer = 0 To 20
                For x As Integer = 0 To 20
                    buffer(x, y) = 200
                Next
            Next
        Next
        ' Diameter 6, feather 2: solid to 3 pixels out, half at 4, untouched from 5; off-buffer parts are skipped.
        form.drawcircle(10, 10, 6, 2, 0, 100, 50, 1, 20, 20)
        Assert.Equal(New Byte() {0, 100, 50}, {form.mainrbuffer2(10, 13), form.maingbuffer2(10, 13), form.mainbbuffer2(10, 13)})
        ' At (14, 10), 4 pixels out, the feather mixes half and half with the 200 already there:
        ' (200 + 0) / 2 = 100, (200 + 100) / 2 = 150, (200 + 50) / 2 = 125.
        Assert.Equal(New Byte() {100, 150, 125}, {form.mainrbuffer2(14, 10), form.maingbuffer2(14, 10), form.mainbbuffer2(14, 10)})
        Assert.Equal(200, CInt(form.mainrbuffer2(10, 15)))
        ' The dot at (0, 19) sticks out past the buffer's edges. It still paints the centre, and
        ' row 20 keeps its 200.
        form.drawcircle(0, 19, 6, 2, 0, 0, 0, 1, 20, 20)
        Assert.Equal(0, CInt(form.mainrbuffer2(0, 19)))
        Assert.Equal(200, CInt(form.mainrbuffer2(0, 20)))

        ' With 2 as the first argument only green is written. (3, 3) becomes 0 in green, while red
        ' and blue keep 200.
        form.drawcirclechannel(2, 3, 3, 6, 2, 0, 1, 20, 20)
        Assert.Equal(New Byte() {200, 0, 200}, {form.mainrbuffer2(3, 3), form.maingbuffer2(3, 3), form.mainbbuffer2(3, 3)})
        ' Green is half-mixed to 100 at 4 pixels out, (3, 7), and untouched at 5 pixels out, (3,
        ' 8).
        Assert.Equal(100, CInt(form.maingbuffer2(3, 7)))
        Assert.Equal(200, CInt(form.maingbuffer2(3, 8)))
        form.drawcirclechannel(4, 16, 3, 6, 2, 0, 1, 20, 20)
        ' With 4 as the first argument, (16, 3) keeps all three channels at 200.
        Assert.Equal(New Byte() {200, 200, 200}, {form.mainrbuffer2(16, 3), form.maingbuffer2(16, 3), form.mainbbuffer2(16, 3)})
    End Sub
End Class
