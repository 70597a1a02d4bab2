' Holds shared byte buffers and image dimensions, declares a native blur routine, and starts the
' program by running Form1's message loop.
Imports System.Drawing.Imaging
Imports System

Module Module1
    Public MainABuffer(0, 0) As Byte
    Public MainABuffer2(0, 0) As Byte
    Public MainABuffer3(0, 0) As Byte
    Public MainrBuffer(0, 0) As Byte
    Public MaingBuffer(0, 0) As Byte
    Public MainbBuffer(0, 0) As Byte
    Public tw As Integer
    Public th As Integer
    Public Dogwaffle As Object

    ''' <summary>
    ''' Each buffer goes ByRef as one Byte, so the native routine receives that element's address
    ''' rather than a managed array.
    ''' </summary>
    Declare Sub Fast_BlurChannel Lib "drfilter.dll" (ByRef buf As Byte, ByRef buf2 As Byte, ByRef buf3 As Byte, ByVal w As Integer, ByVal h As Integer, ByVal value As Integer)

    Public Sub main()
        Application.Run(New Form1)

    End Sub 'main
End Module
