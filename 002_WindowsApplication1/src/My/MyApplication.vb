' When a second launch reaches this running copy, creates the Ralrirel object again, gives it
' Form2's window handle, and shows a tray balloon about the restart.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            ' Replaces the object that Form1's Load stored, so the handle is passed again to the
            ' new one.
            ralrirel = CreateObject("Ralrirel.Ralrirel_Class")
            ralrirel.gs_sethwnd(My.Forms.Form2.Handle)
            My.Forms.Form1.NotifyIcon1.BalloonTipText = "A new instance of PD pro was started while the graphics server application was still running" & vbCrLf & "Perhaps due to a crash.  There, there now."
            My.Forms.Form1.NotifyIcon1.ShowBalloonTip(2000)
        End Sub

    End Class

End Namespace
