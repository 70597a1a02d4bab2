Imports WindowsApplication1

Public Class PanelTestTests
    ' Runs the program's Main with these panel events and returns its Form1 as Main left it.
    Private Shared Function Run(ByVal events As String, Optional ByVal colours As List(Of Color) = Nothing) As Form1
        ' Main reads its events through the GUI_Server stub. The stub opens the file named by
        ' GUI_SERVER_EVENTS at its first WaitOnEvent and reads one line per call.
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, events)
        Environment.SetEnvironmentVariable("GUI_SERVER_EVENTS", file)
        Dim form As Form1 = WindowsApplication1.My.MyProject.Forms.Form1
        ' A colour is recorded only when it changes, so an event that leaves the back colour alone
        ' adds nothing to the list.
        If colours IsNot Nothing Then AddHandler form.BackColorChanged, Sub() colours.Add(form.BackColor)
        Module1.Main()
        Return form
    End Function

    <Fact>
    Public Sub PanelHoldsTheTestControlsAndOkClosesForm1()
        ' An empty file ends at once, which the stub treats as OK. So the values read below are
        ' the controls' starting ones.
        Dim form As Form1 = Run("")
        Assert.True(form.IsDisposed)
        Dim value As Integer, text As String = ""
        Module1.GUI_Server.GetSettings(5, value, text)
        Assert.Equal("Some text goes here", text)
        Module1.GUI_Server.GetSettings(9, value, text)
        Assert.Equal(64, value)
        Module1.GUI_Server.GetSettings(14, value, text)
        Assert.Equal(1, value)
        Module1.GUI_Server.GetSettings(20, value, text)
        Assert.Equal("Dairy goat", text)
    End Sub

    <Fact>
    Public Sub EachScrollerColoursForm1WithAllThree()
        Dim colours As New List(Of Color)
        Run("4 128" & vbLf & "8 100" & vbLf & "9 150" & vbLf & "10 200" & vbLf & "cancel" & vbLf, colours)
        ' After event 8 sets 100, the colour is (100, 64, 0), where 64 is control 9's starting
        ' value. Events 9 and 10 then fill green and blue. Event 4 adds no colour.
        Assert.Equal({Color.FromArgb(100, 64, 0), Color.FromArgb(100, 150, 0), Color.FromArgb(100, 150, 200)}, colours)
    End Sub
End Class
