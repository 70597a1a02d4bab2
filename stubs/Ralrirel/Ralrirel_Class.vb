' STAND-IN for the host-side component that the graphics server (002) hands its window to through
' CreateObject("Ralrirel.Ralrirel_Class"). It is not that component: it keeps the handle it is given,
' so the host side knows which window to post its drawing messages to, and reports it on the console.
Imports System.Runtime.InteropServices

<ProgId("Ralrirel.Ralrirel_Class")>
Public Class Ralrirel_Class
    Private hwnd As IntPtr

    Public Sub gs_sethwnd(ByVal handle As IntPtr)
        hwnd = handle
        Console.WriteLine("Ralrirel: window " & hwnd.ToString())
    End Sub
End Class
