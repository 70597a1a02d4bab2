''' <summary>
''' Builds a control panel through a late-bound COM GUI server, shows Form1 beside it, and then
''' loops on the server's events until one returns a negative index. Controls are created in a fixed
''' order and later addressed by numeric index. The event checks in Main and the literal indices in
''' ChangeStuff therefore depend on that order. GUI_Server is shared module state used by both
''' methods.
''' </summary>
Module Module1
    ''' <summary>
    ''' Declared without a type, so it is Object and every call on it is resolved at run time.
    ''' </summary>
    Public GUI_Server

    Sub Main()
        Dim lValue As Integer
        Dim sString As String
        Dim lReturn As Integer
        Dim iR, iG, iB As Integer
        Dim iDropdown As Integer
        Dim sComboString As String

        ' CreateObject raises an exception if this class is not registered, before any panel
        ' exists.
        GUI_Server = CreateObject("GUI_Server.GUIServer")

        GUI_Server.SetCaption("Test of .net and GUI_Server")
        GUI_Server.AddLogo("GUI_Server_Logo_Test2.bmp")
        GUI_Server.SetSpacing(25)

        GUI_Server.AddControl("TextLabel", "Color control...", 0, 0, 0, 0)
        GUI_Server.AddControl("Colorbox", "", 16759586, 0, 0, 0)
        GUI_Server.AddControl("Line", "", 0, 0, 0, 0)

        GUI_Server.AddControl("TextLabel", "Number and Text controls...", 0, 0, 0, 0)
        GUI_Server.AddControl("Number", "My number", 8472, 0, 0, 0)

        ' AddControl returns the new control's index, which SetSettings and SetList take as their
        ' first argument; iDropdown is reused for two different controls.
        iDropdown = GUI_Server.AddControl("Text", "My Text", 0, 0, 0, 0)
        GUI_Server.SetSettings(iDropdown, 0, "Some text goes here")

        GUI_Server.AddControl("Line", "", 0, 0, 0, 0)

        GUI_Server.AddControl("TextLabel", "Scroller controls...", 0, 0, 0, 0)
        GUI_Server.AddControl("Scroller", "Red", 255, 1, 255, 1)
        GUI_Server.AddControl("Scroller", "Green", 64, 1, 255, 1)
        GUI_Server.AddControl("Scroller", "Blue", 0, 1, 255, 1)

        GUI_Server.AddControl("Line", "", 0, 0, 0, 0)

        GUI_Server.AddControl("TextLabel", "Check controls...", 0, 0, 0, 0)
        GUI_Server.AddControl("Check", "Checkbox", 0, 0, 0, 0)
        GUI_Server.AddControl("Check", "Checked", 1, 0, 0, 0)

        GUI_Server.AddControl("Line", "", 0, 0, 0, 0)

        GUI_Server.AddControl("TextLabel", "Button controls...", 0, 0, 0, 0)
        GUI_Server.AddControl("Button", "Open a window...", 0, 0, 0, 0)

        GUI_Server.AddControl("Line", "", 0, 0, 0, 0)

        GUI_Server.AddControl("TextLabel", "Combo control...", 0, 0, 0, 0)
        iDropdown = GUI_Server.AddControl("ComboBox", "A Combo", 0, 0, 0, 0)

        GUI_Server.SetList(iDropdown, 0, "Dairy goat")
        GUI_Server.SetList(iDropdown, 1, "Puddle duck")
        GUI_Server.SetList(iDropdown, 2, "Family dog")
        GUI_Server.SetList(iDropdown, 3, "Crazy chicken")

        GUI_Server.SetSettings(iDropdown, 0, "Dairy goat")

        Form1.Show()
        GUI_Server.OpenPanel()

        While True
            ' The loop runs on the UI thread, so DoEvents is what lets Form1 repaint and respond
            ' between panel events.
            System.Windows.Forms.Application.DoEvents()
            ' Cleared so each event reports only its own string.
            sComboString = ""
            lReturn = GUI_Server.WaitOnEvent(lValue, sComboString)
            sString = "Index = " & lReturn & " - Value = " & lValue & " - String = " & sComboString

            If (lReturn = 17) Then Form1.WindowState = System.Windows.Forms.FormWindowState.Normal

            ' These reads overwrite lValue and sComboString, so the event's own value is gone
            ' after this point. Indices 8, 9 and 10 are read as red, green and blue on every pass,
            ' even for unrelated events.
            GUI_Server.GetSettings(8, lValue, sComboString)
            iR = lValue
            GUI_Server.GetSettings(9, lValue, sComboString)
            iG = lValue
            GUI_Server.GetSettings(10, lValue, sComboString)
            iB = lValue

            ' Color.FromArgb throws if any component lies outside 0 to 255.
            If (lReturn = 8) Then Form1.BackColor = Color.FromArgb(iR, iG, iB)
            If (lReturn = 9) Then Form1.BackColor = Color.FromArgb(iR, iG, iB)
            If (lReturn = 10) Then Form1.BackColor = Color.FromArgb(iR, iG, iB)

            ' Only a negative index ends the loop.
            If (lReturn < 0) Then
                Exit While
            End If

        End While

        GUI_Server.ClosePanel()
        Form1.WindowState = System.Windows.Forms.FormWindowState.Minimized

        Form1.Close()

    End Sub

    ''' <summary>
    ''' Pushes new values into controls by index, for example 128 into index 4, a string into 5, and
    ''' 64, 48 and 32 into the colour indices. It relies on the same creation order as Main.
    ''' </summary>
    Sub ChangeStuff()
        GUI_Server.SetSettings(4, 128, "")
        GUI_Server.SetSettings(5, 0, "New string")
        GUI_Server.SetSettings(8, 64, "")
        GUI_Server.SetSettings(9, 48, "")
        GUI_Server.SetSettings(10, 32, "")
        GUI_Server.SetSettings(13, 1, "")
        GUI_Server.SetSettings(14, 0, "")
        GUI_Server.SetSettings(17, 0, "")
        GUI_Server.SetSettings(18, 1, "")
    End Sub

End Module
