' Builds an eleven-frame countdown animation inside the host program, reached through a late-bound
' COM object. On load the form saves undo, sizes three byte channel buffers from the host's buffer
' dimensions, shows the wallpaper as background and draws a preview. The first button renders each
' frame into PictureBox1 with DoRender, and SendToDog copies that image into the buffers and hands
' them to the host. SendToDog relies on DoRender having just set PictureBox1.Image.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class Form1
    ''' <summary>
    ''' Declared with no type, so it is Object and every host call on it is resolved at run time.
    ''' </summary>
    Public Dogwaffle
    Public tw As Integer
    Public th As Integer
    Public MainrBuffer(,) As Byte
    Public MaingBuffer(,) As Byte
    Public MainbBuffer(,) As Byte
    Public MyHwnd As Integer

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This function gets the wallpaper buffers from the Dogwaffle program.

        Dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class") ' Create an instance of Dogwaffle class.

        Dogwaffle.dog_Saveundo() ' This saves the current wallpaper layers for undo.

        ' Get the buffer sizes.
        tw = Dogwaffle.Dog_BufferWidth
        th = Dogwaffle.Dog_BufferHeight

        ' ReDim takes upper bounds, so each buffer holds (tw + 1) by (th + 1) bytes, while
        ' SendToDog writes indexes 0 to tw - 1 and 0 to th - 1.
        ReDim MainrBuffer(tw, th)
        ReDim MaingBuffer(tw, th)
        ReDim MainbBuffer(tw, th)

        ' This sets the wallpaper as background.
        On Error GoTo L0
        Dim filename As String
        filename = Dogwaffle.dog_Wallpaperfilename
        BackgroundImage = Image.FromFile(filename)
L0:
        DoRender(10)
    End Sub

    Private Sub DoRender(ByVal count)


        Dim i As Integer
        Dim c As Color
        Dim g As Graphics
        Dim clr(7) As Color
        clr(0) = Color.FromArgb(255, 255, 255)
        clr(1) = Color.FromArgb(255, 255, 0)
        clr(2) = Color.FromArgb(0, 255, 255)
        clr(3) = Color.FromArgb(0, 255, 0)
        clr(4) = Color.FromArgb(255, 0, 255)
        clr(5) = Color.FromArgb(255, 0, 0)
        clr(6) = Color.FromArgb(0, 0, 255)
        clr(7) = Color.FromArgb(0, 0, 0)

        Dim r As Integer
        Dim gr As Integer
        Dim b As Integer
        Dim X As Integer
        Dim y As Integer
        Dim bm As Bitmap

        Dim pic_w As Integer = PictureBox1.Width
        Dim pic_h As Integer = PictureBox1.Height

        bm = New Bitmap(pic_w, pic_h)
        g = Graphics.FromImage(bm)

        ' Font size scales with width: 60 at 320 pixels, so a 640-pixel box gives 120.
        Dim fontsize As Integer = CInt((60 / (320 / pic_w)))

        Dim cw As Integer
        Dim ch As Integer
        Dim cx As Integer
        Dim cy As Integer

        cx = 0
        cy = 0
        ' Eight bars fill the width; the top 85% of the height shows the colours, and the strip
        ' below shows their inverses.
        cw = CInt(pic_w / 8)
        ch = CInt(pic_h * 0.85)

        For i = 0 To 7
            X = i * cw
            c = clr(i)
            r = c.R
            gr = c.G
            b = c.B
            ' Each channel is dimmed to 85%, so white 255 becomes 217.
            Using barBrush As New SolidBrush(Color.FromArgb(CInt(r * 0.85), CInt(gr * 0.85), CInt(b * 0.85)))
                g.FillRectangle(barBrush, X, cy, cw, ch)
            End Using
            ' XOR with 255 inverts each channel, so the white bar gets a black strip and blue
            ' (0,0,255) gets yellow.
            r = r Xor 255
            gr = gr Xor 255
            b = b Xor 255
            Using barBrush As New SolidBrush(Color.FromArgb(CInt(r * 0.85), CInt(gr * 0.85), CInt(b * 0.85)))
                g.FillRectangle(barBrush, X, ch, cw, pic_h - ch)
            End Using
        Next

        Dim numberFont As New Font("Arial", fontsize)
        Dim sz As SizeF = g.MeasureString(count.ToString(), numberFont)

        X = CInt((pic_w / 2) - (sz.Width / 2))
        cy = CInt((pic_h / 2) - (sz.Height / 2))

        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = TextRenderingHint.AntiAlias

        ' Drawing the number 25 times at offsets of -2 to 2 pixels forms a black outline behind
        ' the light gray text.
        For ay As Integer = -2 To 2
            For ax As Integer = -2 To 2
                g.DrawString(count.ToString(), numberFont, Brushes.Black, X + ax, cy + ay)
            Next
        Next
        g.DrawString(count.ToString(), numberFont, Brushes.LightGray, X, cy)
        numberFont.Dispose()
        g.Dispose()

        ' The frame it replaces is let go.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = bm

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim w = Panel1.Width
        Dim h = Panel1.Height
        Using panelBrush As New LinearGradientBrush(New Point(0, 0), New Point(w, h), Color.MediumSlateBlue, Color.Blue)
            e.Graphics.FillRectangle(panelBrush, 0, 0, w, h)
        End Using
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Hide()
        ' DoRender sizes its bitmap from the picture box, so this makes it tw by th pixels,
        ' matching the loops in SendToDog.
        PictureBox1.Width = tw
        PictureBox1.Height = th
        Dim count As Integer = 10
        Dogwaffle.dog_createanim(11)
        Dogwaffle.dog_StatusOpen("Going...")
        ' Eleven frames match dog_createanim(11): count runs from 10 down to 0, and the status
        ' value climbs from 0 to 100 in steps of 10.
        For x As Integer = 0 To 10
            Dogwaffle.dog_GotoFrame(x)
            DoRender(count)
            count = count - 1
            SendToDog()
            Dogwaffle.dog_Status(x * 10)
        Next

        ' Returns the host to the first frame once all frames are written.
        Dogwaffle.dog_Gotoframe(0)

        Dogwaffle.Dog_StatusClose()

        Close() ' This ends the filter.
    End Sub

    Public Sub SendToDog()
        Dim filename As String

        Dim x As Integer
        Dim y As Integer
        Dim c As Color
        Dim bm As Bitmap

        ' Reads the bitmap DoRender just assigned, so this must run after DoRender for the same
        ' frame.
        bm = PictureBox1.Image

        For y = 0 To th - 1
            For x = 0 To tw - 1
                c = bm.GetPixel(x, y)
                MainrBuffer(x, y) = c.R
                MaingBuffer(x, y) = c.G
                MainbBuffer(x, y) = c.B
            Next
        Next

        ' Send the buffer data back over to the Dogwaffle program.

        Dogwaffle.dog_SetRbuffer(MainrBuffer)
        Dogwaffle.dog_Setgbuffer(MaingBuffer)
        Dogwaffle.dog_Setbbuffer(MainbBuffer)

        Dogwaffle.dog_Refresh()

    End Sub

End Class
