''' <summary>
''' Shared declarations for the message protocol. They cover the ANSI Win32 PostMessage and
''' RegisterWindowMessage imports, module-level late-bound object fields, and GraphicServer_Info,
''' which holds drawing settings between messages. The constants are WParam codes. Values below 256
''' name drawing primitives, which is why Form2 treats any WParam from 0 to 255 as a draw command.
''' Higher values select which setting LParam carries: placement, coordinates, colour channels,
''' anti-aliasing, pen size, bitmap size and status display. Msg_Finished is the only negative code.
''' </summary>
Module Module1
    Public Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, _
        ByVal wMsg As Integer, _
        ByVal wParam As Integer, _
        ByVal lParam As Integer) As Integer
    Public Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer
    Public dogwaffle As Object
    Public ralrirel As Object


    Public Structure GraphicServer_Info
        Dim GraphicPrimative As Integer
        Dim x1, y1, x2, y2, left As Single, top As Single, width As Single, height As Single, r As Byte, g As Byte, b As Byte, PenSize As Single
        Dim AA As Boolean
        Dim Test As String
        Dim filename As String
    End Structure
    Public Const Msg_DrawElipse As Integer = 1
    Public Const Msg_DrawRect As Integer = 2
    Public Const Msg_DrawLine As Integer = 3
    Public Const Msg_DrawPoly As Integer = 4
    Public Const Msg_DrawCurve As Integer = 8

    Public Const Msg_Left As Integer = 256
    Public Const Msg_Top As Integer = 257
    Public Const Msg_Width As Integer = 258
    Public Const Msg_Height As Integer = 259
    Public Const Msg_x1 As Integer = 512
    Public Const Msg_y1 As Integer = 513
    Public Const Msg_x2 As Integer = 514
    Public Const Msg_y2 As Integer = 515

    Public Const Msg_R As Integer = 4096
    Public Const Msg_G As Integer = 4097
    Public Const Msg_B As Integer = 4098
    Public Const Msg_AAMode As Integer = 65536
    Public Const MSg_Pensize As Integer = 65537
    Public Const Msg_BitmapWidth As Integer = 131072
    Public Const Msg_BitmapHeight As Integer = 131073
    Public Const Msg_StatusShow As Integer = 1048577
    Public Const MSg_StatusHide As Integer = 1048578
    Public Const MSg_StatusText As Integer = 1048579
    Public Const MSg_Status As Integer = 1048580

    Public Const Msg_Finished As Integer = -1

End Module
