''' <summary>
''' Form that recomputes the host's alpha buffer from a slider value and previews the result. On
''' load it saves undo, reads the buffer size and takes copies of the host's alpha and RGB buffers.
''' Each scrollbar or slider change runs Fast_BlurChannel from the untouched MainABuffer into
''' MainABuffer3 and sends that back as alpha. When CheckBox1 is checked, it also sends MainABuffer3
''' as red, green and blue to show it as a grey image. Leaving the scrollbar, unchecking the box or
''' closing the form restores the saved RGB buffers, so only the alpha change is kept.
''' </summary>
Public Class Form1

    Private Sub HScrollBar1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.MouseLeave
        ' Ends the grey preview when the pointer leaves the scrollbar; the alpha buffer and
        ' CheckBox1 are left as they are.
        Dogwaffle.dog_SetRbuffer(MainrBuffer)
        Dogwaffle.dog_Setgbuffer(MaingBuffer)
        Dogwaffle.dog_Setbbuffer(MainbBuffer)
        Dogwaffle.dog_Refresh()

    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

        ' Passing the first element of each array hands the routine the start of each buffer. The
        ' counts are one above the host's width and height because ReDim(tw, th) gives upper
        ' bounds, so a width of 640 means 641 columns.
        Fast_BlurChannel(MainABuffer(0, 0), MainABuffer2(0, 0), MainABuffer3(0, 0), th + 1, tw + 1, e.NewValue)
        If CheckBox1.Checked = False Then

            ' Resetting the marquee after the alpha changes makes the selection outline match the
            ' new alpha.
            Dogwaffle.Dog_SetAbuffer(MainABuffer3)
            Dogwaffle.Dog_InitMarquee()
            Dogwaffle.Dog_Refresh()

        Else

            Dogwaffle.Dog_SetAbuffer(MainABuffer3)
            ' In preview mode the same values are also written to the colour channels. FormClosing
            ' later puts the saved colours back.
            Dogwaffle.Dog_Setrbuffer(MainABuffer3)
            Dogwaffle.Dog_Setgbuffer(MainABuffer3)
            Dogwaffle.Dog_Setbbuffer(MainABuffer3)
            Dogwaffle.Dog_Refresh()
            Dogwaffle.Dog_InitMarquee()

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closes and keeps the current alpha. FormClosing still restores the colour buffers.
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Cancel path: puts back the alpha read at load time before closing.
        Dogwaffle.Dog_SetAbuffer(MainABuffer)
        Dogwaffle.Dog_InitMarquee()
        Dogwaffle.Dog_Refresh()
        Me.Close()

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every way of closing, so no grey preview is left in the host image.
        Dogwaffle.dog_SetRbuffer(MainrBuffer)
        Dogwaffle.dog_Setgbuffer(MaingBuffer)
        Dogwaffle.dog_Setbbuffer(MainbBuffer)
        Dogwaffle.dog_Refresh()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class")

        ' Undo is saved before any buffer is changed.
        Dogwaffle.dog_Saveundo()

        tw = Dogwaffle.Dog_BufferWidth
        th = Dogwaffle.Dog_BufferHeight

        ReDim MainABuffer(tw, th)
        ReDim MainABuffer2(tw, th)
        ReDim MainABuffer3(tw, th)


        MainABuffer = Dogwaffle.Dog_GetABuffer
        MainrBuffer = Dogwaffle.Dog_GetrBuffer
        MaingBuffer = Dogwaffle.Dog_GetgBuffer
        MainbBuffer = Dogwaffle.Dog_GetbBuffer


        ' Cloning lets MainABuffer3 start equal to the original while writes to it leave
        ' MainABuffer unchanged.
        MainABuffer3 = MainABuffer.Clone

        Dim rinfo As HPropInfo


        ' The picture box acts as a slider whose state lives in its Tag: a 20-pixel bar at value
        ' 1.
        rinfo.BarSize = 20
        rinfo.Value = 1


        PictureBox1.Tag = rinfo
        Dim fname As String

        ' Any error while loading the wallpaper jumps to done and keeps the default background.
        On Error GoTo done


        fname = Dogwaffle.dog_Wallpaperfilename
        Me.BackgroundImage = System.Drawing.Bitmap.FromFile(fname)
done:

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If sender.checked = True Then

            Dogwaffle.dog_SetRbuffer(MainABuffer3)
            Dogwaffle.dog_Setgbuffer(MainABuffer3)
            Dogwaffle.dog_Setbbuffer(MainABuffer3)
            Dogwaffle.dog_Refresh()

        Else

            Dogwaffle.dog_SetRbuffer(MainrBuffer)
            Dogwaffle.dog_Setgbuffer(MaingBuffer)
            Dogwaffle.dog_Setbbuffer(MainbBuffer)

            Dogwaffle.dog_Refresh()


        End If


    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Because this is a value type, a copy read from Tag must be stored back after it changes.
    ''' </summary>
    Public Structure HPropInfo
        Dim Value As Integer
        Dim BarSize As Integer
    End Structure

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        Dim prop As HPropInfo
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            'Don't let the slider go out of range
            prop = sender.tag
            ' The mouse X position becomes the value, limited to 1..255. For example, X = 300
            ' gives 255 and X = -4 gives 1.
            prop.Value = e.X
            If prop.Value < 1 Then
                prop.Value = 1
            End If
            If prop.Value > 255 Then
                prop.Value = 255
            End If

            sender.tag = prop

            ' Repaints the form so the bar is drawn at the new position.
            Refresh()


            Fast_BlurChannel(MainABuffer(0, 0), MainABuffer2(0, 0), MainABuffer3(0, 0), th + 1, tw + 1, prop.Value)
            If CheckBox1.Checked = False Then

                Dogwaffle.Dog_SetAbuffer(MainABuffer3)
                Dogwaffle.Dog_InitMarquee()
                Dogwaffle.Dog_Refresh()

            Else

                Dogwaffle.Dog_SetAbuffer(MainABuffer3)
                Dogwaffle.Dog_Setrbuffer(MainABuffer3)
                Dogwaffle.Dog_Setgbuffer(MainABuffer3)
                Dogwaffle.Dog_Setbbuffer(MainABuffer3)
                Dogwaffle.Dog_Refresh()

                Dogwaffle.Dog_InitMarquee()

            End If

        End If


    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        Dim total_w, total_h As Integer
        Dim rr, rg, rb As Single


        total_w = sender.Width
        total_h = sender.Height
        rr = sender.BackColor.R
        rg = sender.BackColor.G
        rb = sender.BackColor.B
        Dim y As Integer
        Dim f As Single
        Dim r1 As Integer, r2 As Integer
        For y = 0 To total_h

            ' f = |sin(y/h·90°)| grows from 0 at the top to 1 at the bottom. At mid-height it is
            ' about 0.707, so the back colour darkens toward the top.
            f = System.Math.Abs(System.Math.Sin(y / total_h * 90 * (Math.PI / 180)))
            Using linePen As New Pen(Color.FromArgb(255, rr * f, rg * f, rb * f))
                e.Graphics.DrawLine(linePen, 0, y, total_w, y)
            End Using


        Next y

        Dim rinfo As HPropInfo

        rinfo = sender.tag

        ' The bar spans Value ± BarSize/2, so a value of 100 draws from 90 to 110.
        r1 = rinfo.Value - rinfo.BarSize / 2
        r2 = rinfo.Value + rinfo.BarSize / 2
        rr = 255
        rg = 255
        rb = 255
        For y = 0 To total_h

            ' A cosine gives the bar the opposite gradient, from white at the top to black at the
            ' bottom.
            f = System.Math.Abs(System.Math.Cos(y / total_h * 90 * (Math.PI / 180)))
            Using linePen As New Pen(Color.FromArgb(255, rr * f, rg * f, rb * f))
                e.Graphics.DrawLine(linePen, r1, y, r2, y)
            End Using


        Next y

    End Sub
End Class
