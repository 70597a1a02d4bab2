Public Class Form1

    Public Dogwaffle
    Public tw As Integer
    Public th As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class")
        'Loading the wallpaper image as a background provides some color for support
        'in areas that will be changed.

        th = Dogwaffle.Dog_BufferHeight
        tw = Dogwaffle.Dog_BufferWidth
        'This lets you undo the Premultiply.
        Dogwaffle.Dog_saveundo()

        Dim filename As String = Dogwaffle.dog_WallpaperFilename()
        ' If the wallpaper cannot be loaded, the form simply keeps no background image.
        On Error GoTo NoImage
        Me.BackgroundImage = Image.FromFile(filename)
NoImage:
        On Error GoTo 0

        'Select the most common background color.
        'Images with transparent backgrounds will have a
        'black border. This property can be changed at will.
        'The default is black.
        ComboBox1.SelectedIndex = 0
        'This code generates a splash style logo.
        'The target object pictureBox2 has its image property
        'loaded with a generated image.

        Dim w As Integer = PictureBox2.Width
        Dim h As Integer = PictureBox2.Height

        Dim gr_dest As Graphics
        Dim bm_dest As New Bitmap(w, h)

        gr_dest = Graphics.FromImage(bm_dest)

        'This part of the code convers the splash as a string to a picture.

        Dim mystring As String = "Premultiply eliminates unwanted borders" & vbLf & _
                                       "in composited images."

        Dim smallPoint As New System.Drawing.Point(0, 0)
        Dim largePoint As New System.Drawing.Point(300, 100)
        Dim myLinearGradientBrush As New System.Drawing.Drawing2D.LinearGradientBrush( _
        smallPoint, largePoint, Color.MediumBlue, Color.MidnightBlue)

        'This paints the logo background with a blend
        gr_dest.FillRectangle(myLinearGradientBrush, 0, 0, w, h)
        ' This must be set before DrawString for the text to be anti-aliased.
        gr_dest.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        'This paints the splash as a string
        Using splashFont As New Font("Times New Roman", 14)
            gr_dest.DrawString(mystring, splashFont, Brushes.Azure, 4, 10)
        End Using
        gr_dest.Dispose()
        myLinearGradientBrush.Dispose()
        'This shows the logo image as the PictureBox2 image property
        PictureBox2.Image = bm_dest

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Demultiply.  Renders Background Colors and Black Borders Invisible
        Dim b As Single
        Dim a As Single
        Dim r_g(0, 0) As Byte 'Red data array
        Dim g_g(0, 0) As Byte 'Green data array
        Dim b_g(0, 0) As Byte 'Blue data array
        Dim a_g(0, 0) As Byte 'Alpha data array

        r_g = Dogwaffle.Dog_GetRBuffer()
        g_g = Dogwaffle.Dog_GetGBuffer()
        b_g = Dogwaffle.Dog_GetBBuffer()
        a_g = Dogwaffle.Dog_GetABuffer()

        Dim r As Single
        Dim g As Single
        Dim packedColor As Integer

        Dim r_green_screen As Single
        Dim r_red_screen As Single
        Dim r_blue_screen As Single
        Select Case ComboBox1.SelectedIndex
            Case 0 'black
                r_red_screen = 0
                r_green_screen = 0
                r_blue_screen = 0
            Case 1 'white
                r_red_screen = 255
                r_green_screen = 255
                r_blue_screen = 255
            Case 2 'primary color
                packedColor = Dogwaffle.Dog_getPrimaryColor()
                ' The colour is packed with red in the low byte, green in the next and blue in the
                ' third. For example, &HFF8040 gives red 64, green 128 and blue 255.
                r_red_screen = packedColor And 255L
                r_green_screen = (packedColor And 65280L) \ 256L
                r_blue_screen = (packedColor And 16711680L) \ 65536L
            Case 3 'secondary
                packedColor = Dogwaffle.Dog_getSecondaryColor()
                r_red_screen = packedColor And 255L
                r_green_screen = (packedColor And 65280L) \ 256L
                r_blue_screen = (packedColor And 16711680L) \ 65536L
        End Select

        Dim y As Integer
        Dim x As Integer
        Dim count As Integer
        ' Black uses plain division, which is the general formula with a background of 0.
        If ComboBox1.SelectedIndex = 0 Then
            For y = 0 To th - 1
                For x = 0 To tw - 1
                    r = r_g(x, y)
                    g = g_g(x, y)
                    b = b_g(x, y)
                    a = a_g(x, y)
                    a = a / 255
                    If (a > 0) Then
                        ' Undo premultiplication by dividing each channel by alpha. For example,
                        ' red 64 at alpha 128 (a about 0.502) becomes about 127.5. Pixels with
                        ' alpha 0 keep their colour.
                        r = r / a
                        g = g / a
                        b = b / a
                    End If
                    ' Only the upper clamp is needed here, because dividing non-negative values by
                    ' a positive alpha cannot go below 0.
                    If (r > 255) Then
                        r = 255
                    End If
                    If (g > 255) Then
                        g = 255
                    End If
                    If (b > 255) Then
                        b = 255
                    End If

                    r_g(x, y) = r
                    g_g(x, y) = g
                    b_g(x, y) = b
                Next x
                count = count + 1
                ' Progress is reported every tenth row. y * (100 / th) is a percentage, so with th
                ' = 500 and y = 250 it reports 50.
                If (count >= 10) Then
                    count = 0
                    Dogwaffle.Dog_SetProgress(y * (100 / th))
                End If
            Next
        End If
        'Subtract the background color out of the composited image.

        If ComboBox1.SelectedIndex >= 1 Then
            For y = 0 To th - 1
                For x = 0 To tw - 1
                    r = r_g(x, y)
                    g = g_g(x, y)
                    b = b_g(x, y)
                    a = a_g(x, y)
                    a = a / 255
                    If (a > 0) Then
                        ' Un-blend from the chosen background: colour = (observed - background *
                        ' (1 - a)) / a. For example, red 200 at alpha 128 on white gives (200 -
                        ' 127) / 0.502, about 145.
                        r = (r - r_red_screen * (1 - a)) / a
                        g = (g - r_green_screen * (1 - a)) / a
                        b = (b - r_blue_screen * (1 - a)) / a
                    End If
                    ' The subtraction can go below 0 as well as above 255, so both ends are
                    ' clamped. This keeps the conversion to Byte in range.
                    If (r > 255) Then
                        r = 255
                    ElseIf (r < 0) Then
                        r = 0
                    End If
                    If (g > 255) Then
                        g = 255
                    ElseIf (g < 0) Then
                        g = 0
                    End If
                    If (b > 255) Then
                        b = 255
                    ElseIf (b < 0) Then
                        b = 0
                    End If
                    r_g(x, y) = r
                    g_g(x, y) = g
                    b_g(x, y) = b
                Next x
                count = count + 1
                If (count >= 10) Then
                    count = 0
                    Dogwaffle.Dog_SetProgress(y * (100 / th))
                End If
            Next
        End If

        ' Only red, green and blue are written back. The alpha buffer is left as it was.
        Dogwaffle.Dog_SetRbuffer(r_g)
        Dogwaffle.Dog_SetGbuffer(g_g)
        Dogwaffle.Dog_SetBbuffer(b_g)
        Dogwaffle.Dog_Refresh()
        ' This resets the progress bar after the last report.
        Dogwaffle.Dog_SetProgress(0)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This decodes the colour the same way as Button1_Click, but only to show it on the Button4
    ''' swatch. Keep the two in step.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim r_green_screen As Integer
        Dim r_red_screen As Integer
        Dim r_blue_screen As Integer
        Dim packedColor As Integer
        Select Case ComboBox1.SelectedIndex
            Case 0 'black
                r_red_screen = 0
                r_green_screen = 0
                r_blue_screen = 0
            Case 1 'white
                r_red_screen = 255
                r_green_screen = 255
                r_blue_screen = 255
            Case 2 'primary color
                packedColor = Dogwaffle.Dog_getPrimaryColor()
                r_red_screen = packedColor And 255L
                r_green_screen = (packedColor And 65280L) \ 256L
                r_blue_screen = (packedColor And 16711680L) \ 65536L
            Case 3 'secondary
                packedColor = Dogwaffle.Dog_getSecondaryColor()
                r_red_screen = packedColor And 255L
                r_green_screen = (packedColor And 65280L) \ 256L
                r_blue_screen = (packedColor And 16711680L) \ 65536L
        End Select
        Button4.BackColor = Color.FromArgb(r_red_screen, r_green_screen, r_blue_screen)
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim x As String = "Premultiplying an image removes unwanted border colors" & vbLf & _
         "that result from alpha blending.  You need to know the background color" & vbLf & _
         "In order to remove it.  You can select black, white, or use the" & vbLf & _
         "primary or secondary colors.  This color will be removed from your image." & vbLf & _
         "Start with an image with an alpha selection."

        AboutBox1.ShowDialog(Me)
    End Sub

End Class
