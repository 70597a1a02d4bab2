' Acts as a drawing server driven by one registered window message: WParam either names a setting
' that LParam stores in MyInfo, or, for any value from 0 to 255, a primitive to draw at once. A
' sender must therefore post position, size, colour, pen and anti-alias settings before the draw
' code. DoGraphics renders the primitive on a 24-bit bitmap, keeps one byte per pixel, and hands
' that grid with its placement to a late-bound COM object. Other codes show, hide or advance the
' Status form.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class Form2
    ''' <summary>
    ''' Message id from RegisterWindowMessage, shared with any process that registers the same
    ''' string.
    ''' </summary>
    Dim MyMsg As Integer
    Dim MyParam1 As Integer
    Dim MyParam2 As Integer
    ''' <summary>
    ''' Settings persist between messages, so each value stays until a later message replaces it.
    ''' </summary>
    Dim MyInfo As GraphicServer_Info

    ''' <summary>
    ''' Closing this form also closes Form1, and the close is not vetoed.
    ''' </summary>
    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = False
        Form1.Close()
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyMsg = Module1.RegisterWindowMessage("Dogwaffle_Graphics_Server")

        ' Makes WinForms call OnNotifyMessage for each message the form receives.
        Me.SetStyle(ControlStyles.EnableNotifyMessage, True)
    End Sub
    Protected Overrides Sub OnNotifyMessage(ByVal m As System.Windows.Forms.Message)



        ' The checks have no Else, but draw codes are 0 to 255 and setting codes start at 256, so
        ' one WParam never triggers both kinds.
        If m.Msg = MyMsg Then
            ' The primitive is drawn immediately with whatever settings MyInfo already holds.
            If m.WParam.ToInt32 >= 0 And m.WParam.ToInt32 < 256 Then
                MyInfo.GraphicPrimative = m.WParam.ToInt32
                DoGraphics()
            End If
            If m.WParam = Msg_Left Then
                MyInfo.left = m.LParam.ToInt32
            End If
            If m.WParam = Msg_Top Then
                MyInfo.top = m.LParam.ToInt32
            End If

            If m.WParam = Msg_Width Then
                MyInfo.width = m.LParam.ToInt32
            End If

            If m.WParam = Msg_Height Then
                MyInfo.height = m.LParam.ToInt32
            End If

            If m.WParam = Msg_R Then
                MyInfo.r = m.LParam.ToInt32
            End If

            If m.WParam = Msg_G Then
                MyInfo.g = m.LParam.ToInt32
            End If

            If m.WParam = Msg_B Then
                MyInfo.b = m.LParam.ToInt32
            End If

            If m.WParam = Msg_AAMode Then
                ' A positive LParam enables anti-aliasing; zero or negative disables it.
                If m.LParam.ToInt32 > 0 Then
                    MyInfo.AA = True
                Else
                    MyInfo.AA = False

                End If
            End If
            If m.WParam = MSg_Pensize Then
                MyInfo.PenSize = m.LParam.ToInt32
            End If

            If m.WParam = Msg_StatusShow Then
                Status.Show()
            End If
            If m.WParam = MSg_StatusHide Then
                Status.Hide()
            End If

            If m.WParam = MSg_Status Then
                ' Values outside 0 to 100 are dropped rather than passed to the progress bar.
                If m.LParam.ToInt32 >= 0 And m.LParam.ToInt32 <= 100 Then
                    Status.ProgressBar1.Value = m.LParam.ToInt32

                End If
            End If

        End If


    End Sub

    Public Sub DoGraphics()

        ' A new COM object is created on every draw and stored in the shared module field, which
        ' GetPoints also reads.
        dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class")
        dogwaffle.gs_sethwnd(Me.Handle)

        Dim tr, tg, tb As Byte
        Dim left, top, width, height, pensize As Single
        tr = MyInfo.r
        tg = MyInfo.g
        tb = MyInfo.b
        left = MyInfo.left
        top = MyInfo.top
        width = MyInfo.width
        height = MyInfo.height
        pensize = MyInfo.PenSize
        ' One pixel is added so a shape spanning 0 to width fits. The Single-to-Integer conversion
        ' rounds, e.g. width 10.5 gives 11.5, which becomes 12.
        Dim mywidth As Integer = width + 1
        Dim myheight As Integer = height + 1

        Dim bm As New Bitmap(mywidth, myheight, Imaging.PixelFormat.Format24bppRgb)

        Dim g As Graphics = Graphics.FromImage(bm)

        g.Clear(Color.Black)
        Dim ByteArray(,) As Byte
        ' Bounds are inclusive, so the array is one larger in each dimension than the loop below
        ' fills, and the last row and column stay zero.
        ReDim ByteArray(mywidth, myheight)

        If MyInfo.AA Then
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Else
            g.SmoothingMode = Drawing2D.SmoothingMode.None

        End If

        ' Opaque fill in the stored colour, drawn over a black background.
        Dim mybrush As Brush = New SolidBrush(Color.FromArgb(tr, tg, tb))

        ' Any primitive other than the ellipse and the curve draws nothing, so an all-black grid
        ' is sent.
        Select Case MyInfo.GraphicPrimative
            Case Msg_DrawElipse

                g.FillEllipse(mybrush, 0, 0, width, height)
            Case Msg_DrawCurve
                Dim point() As PointF = Me.GetPoints
                g.FillClosedCurve(mybrush, point)
            Case Else


        End Select



        Dim bmd As BitmapData

        ' Locking in the bitmap's own 24bpp format gives three bytes per pixel, in B, G, R order.
        bmd = bm.LockBits(New Rectangle(0, 0, mywidth, myheight), _
                                   Imaging.ImageLockMode.ReadWrite, bm.PixelFormat)

        Dim pbuff As IntPtr = bmd.Scan0 ' Pointer to the 1st byte of the buffer 
        ' Stride is the row length padded to a multiple of four bytes, e.g. 11 pixels use 33
        ' bytes, padded to 36.
        Dim bufflen As Integer = bmd.Stride * bm.Height ' Size of the buffer in bytes 

        Dim buff(bufflen - 1) As Byte

        Dim pStride As Integer = bmd.Stride

        Marshal.Copy(pbuff, buff, 0, bufflen)

        ' Unlock the bits 


        bm.UnlockBits(bmd)
        g.Dispose()
        mybrush.Dispose()
        bm.Dispose()

        Dim pointer As Integer
        For y As Integer = 0 To myheight - 1
            For x As Integer = 0 To mywidth - 1

                ' This is the offset of the pixel's blue byte, e.g. x 2, y 1 with stride 36 gives
                ' 6 + 36 = 42. On black, that byte is the fill's blue level, with blended values
                ' at anti-aliased edges.
                pointer = (x * 3) + (y * pStride)
                ByteArray(x, y) = buff(pointer)
            Next x
        Next y
        ' The grid goes back with the unconverted left and top.
        dogwaffle.GS_SetTempArray(ByteArray, left, top, mywidth, myheight)


    End Sub
    ''' <summary>
    ''' Turns the COM object's 2D point array into PointF values, with column 0 as X and column 1 as
    ''' Y. Only rows 0 to UBound-1 are read, so an upper bound of 5 gives 5 points and skips the
    ''' last row. DoGraphics must have created the object first.
    ''' </summary>
    Public Function GetPoints() As PointF()

        Dim point(,) As Single = dogwaffle.GS_GetCurvepoints
        Dim myareturn(UBound(point, 1) - 1) As PointF
        For c As Integer = 0 To UBound(point, 1) - 1
            myareturn(c).X = point(c, 0)
            myareturn(c).Y = point(c, 1)
        Next

        Return myareturn
    End Function

End Class
