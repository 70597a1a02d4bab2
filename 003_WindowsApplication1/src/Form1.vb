''' <summary>
''' Applies a halftone-dot effect to the image held by a late-bound COM object created at load,
''' either to the current image or to every frame of an animation. Form1_Load reads the buffer size
''' and the red, green and blue planes into the Main*Buffer fields. Button1 runs DoHalftone, which
''' fills the *buffer2 output planes with white, stamps feathered dots on a grid whose spacing is
''' NumericUpDown1, and writes the output planes back. The dots are drawn by drawcircle or
''' drawcirclechannel, which read and write the output fields directly, so they must run after
''' DoHalftone has sized those arrays. The text of ComboBox1 selects the dot style.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Source planes indexed (x, y), filled from the COM object at load and replaced per frame in
    ''' animation mode; DoHalftone samples them and never writes into them.
    ''' </summary>
    Public MainRBuffer(0, 0) As Byte
    Public MainGBuffer(0, 0) As Byte
    Public MainBBuffer(0, 0) As Byte
    ''' <summary>
    ''' Output planes painted by drawcircle and drawcirclechannel; DoHalftone resizes them on every
    ''' run and sends them back to the COM object after drawing.
    ''' </summary>
    Public mainrbuffer2(0, 0) As Byte
    Public maingbuffer2(0, 0) As Byte
    Public mainbbuffer2(0, 0) As Byte
    ''' <summary>
    ''' Width and height in pixels, read once at load; every loop and the edge checks in the drawing
    ''' routines depend on them.
    ''' </summary>
    Public tw As Long
    Public th As Long
    ''' <summary>
    ''' Declared with no type, so it is an Object and every Dog_ member below is resolved late bound
    ''' at run time.
    ''' </summary>
    Public Dogwaffle
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The bar shows only while DoHalftone runs, which sets its value as it goes.
        ProgressBar1.Visible = True
        DoHalftone()
        ProgressBar1.Visible = False
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class")
        th = Dogwaffle.Dog_BufferHeight
        tw = Dogwaffle.Dog_BufferWidth
        MainRBuffer = Dogwaffle.Dog_GetRBuffer
        MainGBuffer = Dogwaffle.Dog_GetGBuffer
        MainBBuffer = Dogwaffle.Dog_GetBBuffer
        Dogwaffle.dog_saveundo()

        'load any background image
        On Error GoTo wallpapernotloaded
        Dim path As String
        ' From the On Error line on, any error such as a missing or unreadable wallpaper file
        ' jumps to the label and the form keeps its default background; the COM calls above it are
        ' not covered.
        path = Dogwaffle.dog_WallpaperFilename
        BackgroundImage = Image.FromFile(path)
wallpapernotloaded:
    End Sub


    Public Sub DoHalftone()
        Dim greyval As Single
        Dim r As Single
        Dim g As Single
        Dim b As Single

        Dim radius As Single
        ' Used both as the grid spacing between samples and as the largest dot diameter.
        radius = NumericUpDown1.Value

        Dim x, y, I, J As Integer

        ' ReDim creates zero-filled arrays with upper bounds tw and th, one beyond what the loops
        ' reach in each direction; the white fill below overwrites the region that is used.
        ReDim mainrbuffer2(tw, th)
        ReDim maingbuffer2(tw, th)
        ReDim mainbbuffer2(tw, th)

        ' Unchecked renders only the current image once; checked repeats the same render for every
        ' frame.
        If CheckBox2.Checked = False Then

            For y = 0 To th - 1
                For x = 0 To tw - 1
                    mainrbuffer2(x, y) = 255
                    maingbuffer2(x, y) = 255
                    mainbbuffer2(x, y) = 255
                Next x
            Next y


            ' Dot size follows darkness: the mean of r, g and b is scaled to 0..1 and inverted, so
            ' r=g=b=51 gives 0.8, and with radius 10 a dot 8 pixels across in the sample's own
            ' colour; a white sample gives size 0 and leaves only a faint feathered speck.
            If ComboBox1.Text = "Color" Then
                For y = 0 To th - 1 Step radius
                    For x = 0 To tw - 1 Step radius
                        r = MainRBuffer(x, y)
                        g = MainGBuffer(x, y)
                        b = MainBBuffer(x, y)
                        greyval = (r + g + b) / 3
                        greyval = greyval / 255
                        greyval = 1 - greyval

                        ' Feather 2 and alpha 1 are fixed for every dot in every mode.
                        Call drawcircle(x, y, greyval * radius, 2, r, g, b, 1, tw, th)

                    Next x
                    ' Row-based progress, e.g. th 200 and y 100 give 50.
                    ProgressBar1.Value = y * (100 / th)
                Next y
            End If

            ' Same size rule as Color, but every dot is black.
            If ComboBox1.Text = "Black and white" Then

                For y = 0 To th - 1 Step radius
                    For x = 0 To tw - 1 Step radius
                        r = MainRBuffer(x, y)
                        g = MainGBuffer(x, y)
                        b = MainBBuffer(x, y)
                        greyval = (r + g + b) / 3
                        greyval = greyval / 255
                        greyval = 1 - greyval

                        Call drawcircle(x, y, greyval * radius, 2, 0, 0, 0, 1, tw, th)

                    Next x
                    ProgressBar1.Value = y * (100 / th)
                Next y
            End If

            ' Every dot has the full diameter, so only colour varies and brightness is not mapped
            ' to size.
            If ComboBox1.Text = "Fixed size" Then

                For y = 0 To th - 1 Step radius
                    For x = 0 To tw - 1 Step radius
                        r = MainRBuffer(x, y)
                        g = MainGBuffer(x, y)
                        b = MainBBuffer(x, y)


                        Call drawcircle(x, y, radius, 2, r, g, b, 1, tw, th)

                    Next x
                    ProgressBar1.Value = y * (100 / th)
                Next y
            End If

            ' Each plane gets its own grid of dots drawn only into that plane; the green and blue
            ' grids are shifted by about a third and two thirds of the spacing.
            If ComboBox1.Text = "Color channels" Then

                For y = 0 To th - 1 Step radius
                    For x = 0 To tw - 1 Step radius
                        r = MainRBuffer(x, y)
                        ' Size comes from the channel alone: a value of 0 gives a full-diameter
                        ' dot and 255 gives size 0, and the dot is painted with that same value.
                        Call drawcirclechannel(1, x, y, (1 - (r / 255)) * radius, 2, r, 1, tw, th)
                    Next x
                    ' Each of the three passes scales its share by 0.33 and adds 0, 33.3 or 66.6,
                    ' so the bar sweeps from 0 to 100 once over the whole mode.
                    ProgressBar1.Value = y * (100 / th) * 0.33
                Next y

                For y = 0 To th - 1 Step radius
                    I = y + radius * 0.33
                    If I > th - 1 Then I = th - 1
                    For x = 0 To tw - 1 Step radius
                        ' With radius 10, x 30 gives 36.6, stored as 37, then clamped to the last
                        ' column.
                        J = x + radius * 0.66
                        If J > tw - 1 Then J = tw - 1
                        g = MainGBuffer(J, I)
                        Call drawcirclechannel(2, J, I, (1 - (g / 255)) * radius, 2, g, 1, tw, th)
                    Next x
                    ProgressBar1.Value = y * (100 / th) * 0.33 + 33.3
                Next y

                For y = 0 To th - 1 Step radius
                    I = y + radius * 0.66
                    If I > th - 1 Then I = th - 1
                    For x = 0 To tw - 1 Step radius
                        J = x + radius * 0.33
                        If J > tw - 1 Then J = tw - 1
                        b = MainBBuffer(J, I)

                        Call drawcirclechannel(3, J, I, (1 - (b / 255)) * radius, 2, b, 1, tw, th)
                    Next x
                    ProgressBar1.Value = y * (100 / th) * 0.33 + 66.6
                Next y


            End If

            ProgressBar1.Value = 0

            ' The output is written back here, and Dog_Refresh at the end of the sub runs for both
            ' branches.
            Dogwaffle.Dog_SetRbuffer(mainrbuffer2)
            Dogwaffle.Dog_SetGbuffer(maingbuffer2)
            Dogwaffle.Dog_SetBbuffer(mainbbuffer2)


        Else

            Dim totalframes As Integer
            Dim frame As Integer
            ' The loop reads each frame into the buffers read at load; they are put back after it,
            ' since a single-image render draws from them.
            Dim loadr(,) As Byte = MainRBuffer
            Dim loadg(,) As Byte = MainGBuffer
            Dim loadb(,) As Byte = MainBBuffer

            ' The count minus one makes the inclusive loop visit frames 0 through count-1; after
            ' the message the loop still runs.
            totalframes = Dogwaffle.dog_gettotalframes - 1
            If totalframes < 1 Then
                MsgBox("Not enough frames to animate")
            End If

            For frame = 0 To totalframes
                ' The frame is selected first and its planes are read after, so each frame is
                ' halftoned from its own pixels.
                Dogwaffle.dog_Gotoframe(frame)

                MainRBuffer = Dogwaffle.Dog_GetRBuffer
                MainGBuffer = Dogwaffle.Dog_GetGBuffer
                MainBBuffer = Dogwaffle.Dog_GetBBuffer

                ' Refilled with white on every frame so dots from the previous frame do not carry
                ' over; the arrays were sized once before the loop.
                For y = 0 To th - 1
                    For x = 0 To tw - 1
                        mainrbuffer2(x, y) = 255
                        maingbuffer2(x, y) = 255
                        mainbbuffer2(x, y) = 255
                    Next x
                Next y

                ' The same four modes as the single-image branch, without per-row progress
                ' updates.
                If ComboBox1.Text = "Color" Then
                    For y = 0 To th - 1 Step radius
                        For x = 0 To tw - 1 Step radius
                            r = MainRBuffer(x, y)
                            g = MainGBuffer(x, y)
                            b = MainBBuffer(x, y)
                            greyval = (r + g + b) / 3
                            greyval = greyval / 255
                            greyval = 1 - greyval

                            Call drawcircle(x, y, greyval * radius, 2, r, g, b, 1, tw, th)

                        Next x
                    Next y
                End If

                If ComboBox1.Text = "Black and white" Then

                    For y = 0 To th - 1 Step radius
                        For x = 0 To tw - 1 Step radius
                            r = MainRBuffer(x, y)
                            g = MainGBuffer(x, y)
                            b = MainBBuffer(x, y)
                            greyval = (r + g + b) / 3
                            greyval = greyval / 255
                            greyval = 1 - greyval

                            Call drawcircle(x, y, greyval * radius, 2, 0, 0, 0, 1, tw, th)

                        Next x
                    Next y
                End If

                If ComboBox1.Text = "Fixed size" Then

                    For y = 0 To th - 1 Step radius
                        For x = 0 To tw - 1 Step radius
                            r = MainRBuffer(x, y)
                            g = MainGBuffer(x, y)
                            b = MainBBuffer(x, y)


                            Call drawcircle(x, y, radius, 2, r, g, b, 1, tw, th)

                        Next x
                    Next y
                End If

                If ComboBox1.Text = "Color channels" Then

                    For y = 0 To th - 1 Step radius
                        For x = 0 To tw - 1 Step radius
                            r = MainRBuffer(x, y)
                            Call drawcirclechannel(1, x, y, (1 - (r / 255)) * radius, 2, r, 1, tw, th)
                        Next x
                    Next y

                    For y = 0 To th - 1 Step radius
                        I = y + radius * 0.33
                        If I > th - 1 Then I = th - 1
                        For x = 0 To tw - 1 Step radius
                            J = x + radius * 0.66
                            If J > tw - 1 Then J = tw - 1
                            g = MainGBuffer(J, I)
                            Call drawcirclechannel(2, J, I, (1 - (g / 255)) * radius, 2, g, 1, tw, th)
                        Next x
                    Next y

                    For y = 0 To th - 1 Step radius
                        I = y + radius * 0.66
                        If I > th - 1 Then I = th - 1
                        For x = 0 To tw - 1 Step radius
                            J = x + radius * 0.33
                            If J > tw - 1 Then J = tw - 1
                            b = MainBBuffer(J, I)

                            Call drawcirclechannel(3, J, I, (1 - (b / 255)) * radius, 2, b, 1, tw, th)
                        Next x
                    Next y


                End If

                ' Per-frame progress, e.g. 10 frames and frame 4 give 40.
                ProgressBar1.Value = (frame / (totalframes + 1)) * 100

                ' Written while the loop's frame is still current, so each result lands on the
                ' frame it was read from.
                Dogwaffle.Dog_SetRbuffer(mainrbuffer2)
                Dogwaffle.Dog_SetGbuffer(maingbuffer2)
                Dogwaffle.Dog_SetBbuffer(mainbbuffer2)

            Next frame

            ' Returns to the first frame once every frame has been processed.
            Dogwaffle.dog_Gotoframe(0)
            MainRBuffer = loadr
            MainGBuffer = loadg
            MainBBuffer = loadb

            ProgressBar1.Value = 0
        End If
        Dogwaffle.Dog_Refresh()
    End Sub

    ''' <summary>
    ''' Same soft-dot method as drawcircle, but it reads and writes only the plane chosen by channel
    ''' 1, 2 or 3; any other value writes nothing.
    ''' </summary>
    Public Sub drawcirclechannel(ByVal channel As Byte, ByVal cx As Single, ByVal cy As Single, ByVal radius As Single, ByVal feather As Single, ByVal v As Single, ByVal a As Single, ByVal bufferw As Integer, ByVal bufferh As Integer)
        'when supplied with channel value of 1,2,or 3 it effects only r,g,b channel of buffer

        If a > 1 Then a = 1
        ' Alpha is clamped to 0..1 before use.
        If a < 0 Then a = 0

        Dim coverage As Single
        Dim obv As Single
        Dim v2 As Single
        Dim searchx1, searchy1, searchx2, searchy2 As Single
        Dim dist As Single
        Dim px, py As Single
        Dim xx, yy As Single

        'calculate bounds
        searchx1 = Int(cx - radius / 2 - feather)
        searchy1 = Int(cy - radius / 2 - feather)
        ' The radius argument acts as a diameter, so the box spans half of it plus the feather on
        ' each side, plus one: cx 10, radius 8 and feather 2 give columns 4 through 17.
        searchx2 = Int(cx + radius / 2 + feather) + 1
        searchy2 = Int(cy + radius / 2 + feather) + 1

        ' Pixels of the box outside the buffer are skipped, so dots near the edges are clipped.
        For py = searchy1 To searchy2
            For px = searchx1 To searchx2
                If px >= 0 And px < bufferw And py >= 0 And py < bufferh Then
                    'get distance
                    xx = px - cx
                    yy = py - cy
                    dist = Math.Sqrt((xx * xx) + (yy * yy))

                    'get value of the pixel we're trying to feather
                    If dist <= radius / 2 Then
                        v2 = v
                    Else
                        ' Outside the solid disc, v2 starts from the pixel already in the output
                        ' plane so the feather blends toward what is there.
                        If channel = 1 Then v2 = mainrbuffer2(px, py)
                        If channel = 2 Then v2 = maingbuffer2(px, py)
                        If channel = 3 Then v2 = mainbbuffer2(px, py)
                    End If

                    'see if pixel in feather range
                    If dist > radius / 2 And dist < radius / 2 + feather Then
                        ' Coverage falls linearly from 1 at the disc edge to 0 at the edge plus
                        ' feather, e.g. radius 8, feather 2, dist 5 give (2 - 1) / 2 = 0.5.
                        coverage = (feather - (dist - (radius / 2))) / feather
                        v2 = (v * coverage) + v2 * (1 - coverage)
                    End If

                    ' Only used when alpha is below 1; DoHalftone always passes 1, so here this
                    ' blend does not run.
                    If a < 1 Then
                        If channel = 1 Then obv = mainrbuffer2(px, py)
                        If channel = 2 Then obv = maingbuffer2(px, py)
                        If channel = 3 Then obv = mainbbuffer2(px, py)
                        v2 = v2 * a + obv * (1 - a)
                    End If

                    ' v2 is a blend of values in 0..255, so storing it into a Byte stays in range.
                    If channel = 1 Then mainrbuffer2(px, py) = v2
                    If channel = 2 Then maingbuffer2(px, py) = v2
                    If channel = 3 Then mainbbuffer2(px, py) = v2
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Draws a disc of one colour with a linear feathered rim into all three output planes, using
    ''' the same bounds and distance rules as drawcirclechannel.
    ''' </summary>
    Public Sub drawcircle(ByVal cx As Single, ByVal cy As Single, ByVal radius As Single, ByVal feather As Single, ByVal r As Single, ByVal g As Single, ByVal b As Single, ByVal a As Single, ByVal bufferw As Integer, ByVal bufferh As Integer)
        'draw a soft circle

        If a > 1 Then a = 1
        If a < 0 Then a = 0

        Dim coverage As Single
        Dim nr, ng, nb, obr, obg, obb As Single
        Dim dist As Single
        Dim px, py As Single
        Dim xx, yy As Single
        Dim searchy1, searchy2, searchx1, searchx2 As Single

        'calculate bounds
        searchx1 = Int(cx - radius / 2 - feather)
        searchy1 = Int(cy - radius / 2 - feather)
        searchx2 = Int(cx + radius / 2 + feather) + 1
        searchy2 = Int(cy + radius / 2 + feather) + 1

        For py = searchy1 To searchy2
            For px = searchx1 To searchx2

                If px >= 0 And px < bufferw And py >= 0 And py < bufferh Then
                    'get distance
                    xx = px - cx
                    yy = py - cy
                    dist = Math.Sqrt((xx * xx) + (yy * yy))

                    'get value of the pixel we're trying to feather
                    If dist <= radius / 2 Then
                        ' Inside the disc, the pixel takes the dot colour outright.
                        nr = r
                        ng = g
                        nb = b
                    Else
                        ' Outside the disc, the current output pixel is the base that the feather
                        ' blends toward.
                        nr = mainrbuffer2(px, py)
                        ng = maingbuffer2(px, py)
                        nb = mainbbuffer2(px, py)
                    End If

                    'see if pixel in feather range
                    If dist > radius / 2 And dist < radius / 2 + feather Then
                        ' The same coverage rule is applied to each channel with one shared
                        ' weight.
                        coverage = (feather - (dist - (radius / 2))) / feather
                        nr = (r * coverage) + nr * (1 - coverage)
                        ng = (g * coverage) + ng * (1 - coverage)
                        nb = (b * coverage) + nb * (1 - coverage)
                    End If


                    ' Whole-dot transparency over the existing output; DoHalftone always passes 1,
                    ' so this branch does not run from there.
                    If a < 1 Then
                        obr = mainrbuffer2(px, py)
                        obg = maingbuffer2(px, py)
                        obb = mainbbuffer2(px, py)
                        nr = nr * a + obr * (1 - a)
                        ng = ng * a + obg * (1 - a)
                        nb = nb * a + obb * (1 - a)
                    End If
                    ' Every result is a blend of values within 0..255, so the Byte stores stay in
                    ' range.
                    mainrbuffer2(px, py) = nr
                    maingbuffer2(px, py) = ng
                    mainbbuffer2(px, py) = nb

                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Left empty: the mode is read from ComboBox1.Text only when DoHalftone runs.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub
End Class
