' STAND-IN for the paint program's panel server that 004 and 012 drive through
' CreateObject("GUI_Server.GUIServer"). It is not the panel server and shows no panel: it keeps the
' controls that a program adds, with their values and texts, prints the panel to the console, and takes
' the user's events from the text file named by GUI_SERVER_EVENTS, a line each: "index value [text]"
' sets that control and reports it; "ok" or the end of the file dismisses the panel with OK, "cancel"
' with cancel. The file is read a line at each WaitOnEvent, so a named pipe can feed it live.
Imports System.Runtime.InteropServices

<ProgId("GUI_Server.GUIServer")>
Public Class GUIServer
    Private Class PanelControl
        Public Kind, Label, Text As String
        Public Value, Min, Max As Integer
        Public List As New List(Of String)
    End Class

    Private ReadOnly controls As New List(Of PanelControl)
    Private caption, logo As String
    Private spacing As Integer
    Private events As TextReader

    Private Sub Report(ByVal text As String)
        Console.WriteLine("GUI_Server: " & text)
    End Sub

    Public Sub SetCaption(ByVal text As String)
        caption = text
    End Sub

    Public Sub AddLogo(ByVal file As String)
        logo = file
    End Sub

    Public Sub SetSpacing(ByVal n As Integer)
        spacing = n
    End Sub

    ' Returns the new control's index, counted from 0 in the order of the calls.
    Public Function AddControl(ByVal kind As String, ByVal label As String, ByVal value As Integer, ByVal min As Integer, ByVal max As Integer, ByVal flag As Boolean) As Integer
        controls.Add(New PanelControl With {.Kind = kind, .Label = label, .Text = "", .Value = value, .Min = min, .Max = max})
        Return controls.Count - 1
    End Function

    Public Sub SetSettings(ByVal index As Integer, ByVal value As Integer, ByVal text As String)
        controls(index).Value = value
        controls(index).Text = text
    End Sub

    Public Sub SetList(ByVal index As Integer, ByVal item As Integer, ByVal text As String)
        Dim list As List(Of String) = controls(index).List
        Do While list.Count <= item
            list.Add("")
        Loop
        list(item) = text
    End Sub

    Public Sub GetSettings(ByVal index As Integer, ByRef value As Integer, ByRef text As String)
        value = controls(index).Value
        text = controls(index).Text
    End Sub

    Public Sub OpenPanel()
        Report("panel """ & caption & """" & If(logo Is Nothing, "", " logo " & logo) & If(spacing = 0, "", " spacing " & spacing))
        For i As Integer = 0 To controls.Count - 1
            Dim c As PanelControl = controls(i)
            Dim line As String = i & " " & c.Kind & " """ & c.Label & """ value " & c.Value
            If c.Max > c.Min Then line &= " (" & c.Min & ".." & c.Max & ")"
            If c.Text <> "" Then line &= " text """ & c.Text & """"
            If c.List.Count > 0 Then line &= " list " & String.Join(", ", c.List)
            Report(line)
        Next
    End Sub

    Public Sub ClosePanel()
        If events IsNot Nothing Then events.Dispose()
        events = Nothing
        Report("panel closed")
    End Sub

    ' The next event: the index of the control that changed, with its value and text, or -1 (OK) or
    ' -2 (cancel) when the panel is dismissed.
    Public Function WaitOnEvent(ByRef value As Integer, ByRef text As String) As Integer
        If events Is Nothing Then
            Dim file As String = Environment.GetEnvironmentVariable("GUI_SERVER_EVENTS")
            events = If(String.IsNullOrEmpty(file), New StringReader(""), CType(New StreamReader(file), TextReader))
        End If
        Dim line As String
        Do
            line = events.ReadLine()
            If line Is Nothing Then
                Report("end of events: ok")
                Return -1
            End If
            line = line.Trim()
        Loop While line = ""
        If String.Equals(line, "ok", StringComparison.OrdinalIgnoreCase) Then
            Report("ok")
            Return -1
        ElseIf String.Equals(line, "cancel", StringComparison.OrdinalIgnoreCase) Then
            Report("cancel")
            Return -2
        End If
        Dim parts() As String = line.Split(New Char() {" "c, ControlChars.Tab}, 3, StringSplitOptions.RemoveEmptyEntries)
        Dim index As Integer = Integer.Parse(parts(0))
        controls(index).Value = Integer.Parse(parts(1))
        If parts.Length > 2 Then controls(index).Text = parts(2).Trim()
        GetSettings(index, value, text)
        Report("event " & index & " value " & value & If(text = "", "", " text """ & text & """"))
        Return index
    End Function
End Class
