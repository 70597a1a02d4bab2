Imports System.Runtime.InteropServices  'for using short ptr
Imports System.Threading

Public Class Form1

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Mono's NotifyIcon does not join the components container it is given, so the form's
        ' Dispose misses it; left to its finalizer, it crashes or hangs the exit.
        NotifyIcon1.Dispose()
    End Sub

   
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        ' Placed off-screen rather than hidden, so the form stays alive but unseen; Resize and
        ' Hide do the same.
        Me.Left = -1000
        Me.Top = -1000


        Form2.WindowState = FormWindowState.Minimized
        Form2.Show()

        ' Form2 is shown first so the component is handed the handle of a live window.
        ralrirel = CreateObject("Ralrirel.Ralrirel_Class")
        ralrirel.gs_sethwnd(Form2.Handle)

    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim Message_Prt As Integer

        ' Form2 registers this same string in its Load, so the test posts reach it; renaming it on
        ' one side breaks the link between both sides.
        Message_Prt = RegisterWindowMessage("Dogwaffle_Graphics_Server")

        Dim colcode As Integer
        Dim i As Integer

        'libary  (used for rendering)
        PostMessage(Form2.Handle, Message_Prt, Msg_AAMode, 1)
        'Image to read
        PostMessage(Form2.Handle, Message_Prt, Msg_Left, 0)
        '2 = no resize 1= yes resize
        PostMessage(Form2.Handle, Message_Prt, Msg_Top, 0)
        'size to resize to (only use if '2 = yes resize)
        PostMessage(Form2.Handle, Message_Prt, Msg_Width, 200)
        'size to resize to only if 2 = yes resize
        PostMessage(Form2.Handle, Message_Prt, Msg_Height, 75)
        'font size to use
        'stringList1 allows Unicode strings because the can be pointed
        PostMessage(Form2.Handle, Message_Prt, Msg_R, 255)
        'stringList2 allows Unicode strings because the can be pointed
        PostMessage(Form2.Handle, Message_Prt, Msg_G, 128)

        PostMessage(Form2.Handle, Message_Prt, Msg_B, 0)


        ' colcode is never set, so this posts wParam 1 with lParam 0.
        'tells server to render image
        PostMessage(Form2.Handle, Message_Prt, Msg_DrawElipse, colcode)
        PostMessage(Form2.Handle, Message_Prt, Msg_StatusShow, 0)

        'render image

        For i = 0 To 100

            ' Form2 runs on this thread, so DoEvents lets it drain the queue; 101 posts at 20 ms
            ' take at least 2 s.
            PostMessage(Form2.Handle, Message_Prt, MSg_Status, i)

            My.Application.DoEvents()
            Thread.Sleep(20)

        Next i

        PostMessage(Form2.Handle, Message_Prt, MSg_StatusHide, 0)
        Exit Sub

    End Sub


    Private Sub AboutGraphicsServerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutGraphicsServerToolStripMenuItem.Click
        NotifyIcon1.BalloonTipText = "This is the graphics server application used by PD Pro."
        NotifyIcon1.ShowBalloonTip(5000)
    End Sub

    Private Sub TestInterfaceToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestInterfaceToolStripMenuItem.Click
        Dim screen1 As Rectangle
        Dim point1 As New Point(0, 0)
        screen1 = Screen.GetWorkingArea(point1)


        Me.WindowState = FormWindowState.Normal
        ' Integer assignment rounds half to even: a 1920 wide area and a 351 wide form give 784.5,
        ' so Left is 784.
        Me.Left = (screen1.Width / 2) - (Me.Width / 2)
        Me.Top = (screen1.Height / 2) - (Me.Height / 2)

    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim i As Long
        For i = 0 To 90 Step 2
            ' The highest i is 90, so channels peak at 225, 90, 180, 225; anything over 255 makes
            ' FromArgb throw.
            Dim pen1 As New Pen(Color.FromArgb(i * 2.5, i * 1, i * 2, i * 2.5), 1)
            ' Rotations add up, so each square turns 2 degrees more about the top-left corner, 92
            ' in all.
            e.Graphics.RotateTransform(2)
            e.Graphics.DrawRectangle(pen1, 10, 10, 100, 100)
            pen1.Dispose()
        Next i


    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing the main form ends the app.
        Me.Close()
    End Sub

    Private Sub Form1_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Left = -1000
            Me.Top = -1000
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Left = -1000
        Me.Top = -1000
    End Sub
End Class
