Imports System.Diagnostics
Imports System.Linq
Imports WindowsApplication1
Imports WindowsApplication1.Module1
Imports Server = WindowsApplication1.My.MyProject

Public Class GraphicsServerTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "graphics-server-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Collects everything written to Console once the constructor redirects it. The tests search
    ''' these lines for what the form and the host logged.
    ''' </summary>
    Private ReadOnly output As New StringWriter()

    Public Sub New()
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder)
        Directory.CreateDirectory(folder)
        ' Console.SetOut acts on the whole process, so later output from the forms and the host
        ' lands in output as well.
        Console.SetOut(output)
    End Sub

    ' Starts the server as the program does (Form1, which shows Form2) and closes it afterwards, so
    ' its tray icon goes with it.
    Private Shared Sub WithServer(ByVal test As Action(Of Form1))
        ' The My.Forms default instance is the same Form1 object the program itself uses. That is
        ' why Server.Forms.Form2 below is the window this Form1 shows.
        Dim form As Form1 = Server.Forms.Form1
        form.Show()
        Pump()
        Try
            test(form)
        Finally
            ' The test may already have closed the form, for example through Exit, so Close is
            ' skipped then.
            If Not form.IsDisposed Then form.Close()
        End Try
    End Sub

    Private Shared Sub Pump()
        ' Five rounds of DoEvents with 20 ms pauses give posted messages about 100 ms to be
        ' handled. PostMessage returns at once, so each Post needs a Pump before anything is
        ' asserted.
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ' Posts to Form2 as the host does.
    Private Shared Sub Post(ByVal wParam As Integer, ByVal lParam As Integer)
        ' RegisterWindowMessage returns the same number for the same name in every process. So a
        ' message posted under that name matches one registered elsewhere under the same name.
        PostMessage(Server.Forms.Form2.Handle, RegisterWindowMessage("Dogwaffle_Graphics_Server"), wParam, lParam)
    End Sub

    Private Function Drawn() As String()
        ' Splits on line feeds only, so a line may keep a trailing carriage return. Callers
        ' therefore use Trim or Contains.
        Return Array.FindAll(output.ToString().Split(ControlChars.Lf), Function(line) line.Contains("temp array"))
    End Function

    Private Function Mask() As Bitmap
        ' Reads the bytes into memory first, so the Bitmap does not keep temparray.png open.
        Return New Bitmap(New MemoryStream(File.ReadAllBytes(Path.Combine(folder, "temparray.png"))))
    End Function

    <Fact>
    Public Sub StartShowsForm2AndHandsItsWindowToTheComponent()
        WithServer(Sub(form)
                       Assert.True(Server.Forms.Form2.Visible)
                       Assert.Contains("Ralrirel: window " & Server.Forms.Form2.Handle.ToString(), output.ToString())
                   End Sub)
    End Sub

    <Fact>
    Public Sub TestMessagePortDrawsTheEllipseThenRunsTheStatusBar()
        WithServer(Sub(form)
                       form.Button1.PerformClick()
                       Pump()
                       ' Exactly one drawn line may appear, and the test port's ellipse needs a
                       ' 201 x 76 array.
                       Assert.Equal({"Dogwaffle: temp array 201 x 76 at 0,0"}, Array.ConvertAll(Drawn(), Function(line) line.Trim()))
                       Dim bm As Bitmap = Mask()
                       Assert.Equal(New Size(201, 76), bm.Size)
                       Assert.Equal(100, Server.Forms.Status.ProgressBar1.Value)
                       Assert.False(Server.Forms.Status.Visible)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CurveDrawFillsThroughTheHostsPoints()
        File.WriteAllLines(Path.Combine(folder, "curve.txt"), {"10 10", "90 10", "90 60", "10 60"})
        WithServer(Sub(form)
                       ' Settings travel as separate posts ahead of the draw code. Width 100 and
                       ' height 70 come out as a 101 x 71 mask, one more pixel than each value.
                       Post(Msg_Width, 100)
                       Post(Msg_Height, 70)
                       Post(Msg_R, 255)
                       Post(Msg_G, 255)
                       Post(Msg_B, 255)
                       Post(Msg_DrawCurve, 0)
                       Pump()
                       Dim bm As Bitmap = Mask()
                       Assert.Equal(New Size(101, 71), bm.Size)
                       ' The centre of the 10..90 by 10..60 outline is filled, while points near
                       ' the corners of the mask, outside that outline, stay black.
                       Assert.Equal(255, CInt(bm.GetPixel(50, 35).R))
                       Assert.Equal(0, CInt(bm.GetPixel(3, 3).R))
                       Assert.Equal(0, CInt(bm.GetPixel(97, 67).R))
                   End Sub)
    End Sub

    <Fact>
    Public Sub DrawCodesBelow256DrawWithTheSettingsSentBefore()
        WithServer(Sub(form)
                       Post(Msg_Width, 40)
                       Post(Msg_Height, 30)
                       ' The draw uses width 40 and height 30, giving 41 x 31. The width of 60
                       ' posted after it must not change that drawing.
                       Post(Msg_DrawRect, 0)
                       Post(Msg_Width, 60)
                       Pump()
                       Assert.Equal(1, Drawn().Length)
                       Assert.Contains("41 x 31", Drawn()(0))
                       ' Posting code 255 draws again and now picks up the later width, 61 x 31.
                       Post(255, 0)
                       Pump()
                       Assert.Equal(2, Drawn().Length)
                       Assert.Contains("61 x 31", Drawn()(1))
                   End Sub)
    End Sub

    <Fact>
    Public Sub StatusValuesOutside0To100AreIgnored()
        WithServer(Sub(form)
                       Post(Msg_StatusShow, 0)
                       Post(MSg_Status, 40)
                       ' Both 101 and -1 fall outside 0..100 and must leave the bar at 40.
                       Post(MSg_Status, 101)
                       Post(MSg_Status, -1)
                       Pump()
                       Assert.True(Server.Forms.Status.Visible)
                       Assert.Equal(40, Server.Forms.Status.ProgressBar1.Value)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ShowInterfaceCentresTheWindowAndHideParksIt()
        WithServer(Sub(form)
                       form.TestInterfaceToolStripMenuItem.PerformClick()
                       Dim area As Rectangle = Screen.GetWorkingArea(New Point(0, 0))
                       ' Uses / rather than \, so half of an odd size is kept. A difference of up
                       ' to one pixel either way still counts as centred.
                       Assert.InRange(form.Left + form.Width / 2 - area.Width / 2, -1, 1)
                       Assert.InRange(form.Top + form.Height / 2 - area.Height / 2, -1, 1)
                       form.Button2.PerformClick()
                       ' Hiding moves the window off screen to -1000, -1000 rather than making it
                       ' invisible.
                       Assert.Equal(New Point(-1000, -1000), form.Location)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ExitOrClosingForm2ClosesForm1WithItsTrayIcon()
        WithServer(Sub(form)
                       Dim iconGone As Boolean
                       ' Watching the tray icon's Disposed event shows that the icon really went
                       ' with the form.
                       AddHandler form.NotifyIcon1.Disposed, Sub(sender, e) iconGone = True
                       form.ExitToolStripMenuItem.PerformClick()
                       Assert.True(form.IsDisposed)
                       Assert.True(iconGone)
                   End Sub)
        WithServer(Sub(form)
                       ' Closing Form2 alone must be enough to close Form1.
                       Server.Forms.Form2.Close()
                       Assert.True(form.IsDisposed)
                   End Sub)
    End Sub

    <Fact>
    Public Sub SecondStartHandsTheWindowOnAndEnds()
        ' Runs the built program itself as two separate processes under mono.
        Dim exe As String = GetType(Form1).Assembly.Location
        Dim first As Process = Start(exe)
        Try
            WaitFor(first, 1)
            Dim second As Process = Start(exe)
            ' The second copy must end on its own within 30 seconds, with exit code 0.
            Assert.True(second.WaitForExit(30000))
            Assert.Equal(0, second.ExitCode)
            ' The first copy must then have logged a second handover of the same window.
            WaitFor(first, 2)
        Finally
            ' Kills the first copy whatever happened, so it never outlives the test.
            first.Kill()
        End Try
    End Sub

    Private Function Start(ByVal exe As String) As Process
        ' UseShellExecute must be False for standard output to be redirected.
        Dim info As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p As Process = Process.Start(info)
        ' OutputDataReceived is raised on another thread, so each write takes the same lock that
        ' WaitFor holds while it reads.
        AddHandler p.OutputDataReceived, Sub(sender, e)
                                             SyncLock output
                                                 output.WriteLine(e.Data)
                                             End SyncLock
                                         End Sub
        p.BeginOutputReadLine()
        Return p
    End Function

    ' Waits until the running copy has handed its window to this many components, all the same window.
    Private Sub WaitFor(ByVal p As Process, ByVal count As Integer)
        Dim handed() As String = {}
        ' Polls up to 300 times, 100 ms apart, which is about 30 seconds, and stops early once
        ' enough lines have arrived.
        For i As Integer = 1 To 300
            SyncLock output
                handed = Array.FindAll(output.ToString().Split(ControlChars.Lf), Function(line) line.StartsWith("Ralrirel: window"))
            End SyncLock
            If handed.Length >= count Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(count, handed.Length)
        ' Every handover line is identical only when each one names the same window handle.
        Assert.Equal(1, handed.Distinct().Count())
    End Sub
End Class
