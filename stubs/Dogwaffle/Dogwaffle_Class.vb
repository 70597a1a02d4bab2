' STAND-IN for the paint program that the filters drive through CreateObject("Dogwaffle.Dogwaffle_Class").
' It is not the paint program: it keeps one document (a picture, or the frames of an animation, in RGBA)
' in a folder, DOGWAFFLE_DIR or else "dogwaffle" under the system temp folder, so that filters can read
' and write its buffers and a reader can see the result. Every report goes to the console as one line.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

<ProgId("Dogwaffle.Dogwaffle_Class")>
Public Class Dogwaffle_Class
    Private ReadOnly folder As String
    Private width As Integer
    Private height As Integer
    ' Each frame holds the red, green, blue and alpha channels, indexed (x, y).
    Private frames As New List(Of Byte()(,))
    Private current As Integer
    Private animated As Boolean
    Private undo As Byte()(,)
    Private hwnd As Object

    Public Sub New()
        folder = Environment.GetEnvironmentVariable("DOGWAFFLE_DIR")
        If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Path.GetTempPath(), "dogwaffle")
        Directory.CreateDirectory(folder)
        If File.Exists(FramePath(0)) Then
            animated = True
            Do While File.Exists(FramePath(frames.Count))
                frames.Add(ReadPicture(FramePath(frames.Count)))
            Loop
        ElseIf File.Exists(PicturePath) Then
            frames.Add(ReadPicture(PicturePath))
        Else
            width = 320
            height = 240
            frames.Add(NewPicture(255))
            WritePicture(frames(0), PicturePath)
        End If
    End Sub

    Private ReadOnly Property PicturePath As String
        Get
            Return Path.Combine(folder, "picture.png")
        End Get
    End Property

    Private Function FramePath(ByVal frame As Integer) As String
        Return Path.Combine(folder, "frame" & frame & ".png")
    End Function

    Private Function NewPicture(ByVal fill As Byte) As Byte()(,)
        Dim picture(3)(,) As Byte
        For c As Integer = 0 To 3
            picture(c) = New Byte(width - 1, height - 1) {}
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    picture(c)(x, y) = fill
                Next
            Next
        Next
        Return picture
    End Function

    Private Function CopyPicture(ByVal picture As Byte()(,)) As Byte()(,)
        Dim copy(3)(,) As Byte
        For c As Integer = 0 To 3
            copy(c) = CType(picture(c).Clone(), Byte(,))
        Next
        Return copy
    End Function

    Private Function ReadPicture(ByVal file As String) As Byte()(,)
        If Path.GetExtension(file).ToLower() = ".tga" Then Return ReadTarga(file)
        Dim bytes() As Byte
        ' LockBits converts to ARGB itself; drawing would drop the colour where alpha is 0.
        Using bm As New Bitmap(file)
            width = bm.Width
            height = bm.Height
            Dim data As BitmapData = bm.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            ReDim bytes(width * height * 4 - 1)
            For y As Integer = 0 To height - 1
                Marshal.Copy(data.Scan0 + y * data.Stride, bytes, y * width * 4, width * 4)
            Next
            bm.UnlockBits(data)
        End Using
        Dim picture As Byte()(,) = NewPicture(0)
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                Dim i As Integer = (y * width + x) * 4
                picture(0)(x, y) = bytes(i + 2)
                picture(1)(x, y) = bytes(i + 1)
                picture(2)(x, y) = bytes(i)
                picture(3)(x, y) = bytes(i + 3)
            Next
        Next
        Return picture
    End Function

    ' GDI+ has no Targa reader: the Pfim package decodes a .tga, as the browser reads it, into rows
    ' from the top of blue, green, red and (32-bit) alpha, or of grey (8-bit).
    Private Function ReadTarga(ByVal file As String) As Byte()(,)
        Using image As Pfim.IImage = Pfim.Pfim.FromFile(file)
            If image.Format <> Pfim.ImageFormat.Rgb8 AndAlso image.Format <> Pfim.ImageFormat.Rgb24 AndAlso image.Format <> Pfim.ImageFormat.Rgba32 Then
                Throw New NotSupportedException("Unsupported targa format " & image.Format.ToString())
            End If
            width = image.Width
            height = image.Height
            Dim size As Integer = image.BitsPerPixel \ 8
            Dim picture As Byte()(,) = NewPicture(255)
            For y As Integer = 0 To height - 1
                For x As Integer = 0 To width - 1
                    Dim i As Integer = y * image.Stride + x * size
                    For c As Integer = 0 To 2
                        picture(c)(x, y) = image.Data(i + If(size = 1, 0, 2 - c))
                    Next
                    If size = 4 Then picture(3)(x, y) = image.Data(i + 3)
                Next
            Next
            Return picture
        End Using
    End Function

    Private Sub WritePicture(ByVal picture As Byte()(,), ByVal file As String)
        Dim bytes(width * height * 4 - 1) As Byte
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                Dim i As Integer = (y * width + x) * 4
                bytes(i + 2) = picture(0)(x, y)
                bytes(i + 1) = picture(1)(x, y)
                bytes(i) = picture(2)(x, y)
                bytes(i + 3) = picture(3)(x, y)
            Next
        Next
        SaveBgra(bytes, width, height, PixelFormat.Format32bppArgb, file)
    End Sub

    ' Writes through a temporary file, so a reader that still holds the old file keeps it whole.
    Private Shared Sub SaveBgra(ByVal bytes() As Byte, ByVal w As Integer, ByVal h As Integer, ByVal format As PixelFormat, ByVal file As String)
        Dim size As Integer = Image.GetPixelFormatSize(format) \ 8
        Using bm As New Bitmap(w, h, format)
            Dim data As BitmapData = bm.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, format)
            For y As Integer = 0 To h - 1
                Marshal.Copy(bytes, y * w * size, data.Scan0 + y * data.Stride, w * size)
            Next
            bm.UnlockBits(data)
            bm.Save(file & ".tmp", ImageFormat.Png)
        End Using
        IO.File.Delete(file)
        IO.File.Move(file & ".tmp", file)
    End Sub

    Private Sub Report(ByVal text As String)
        Console.WriteLine("Dogwaffle: " & text)
    End Sub

    Public Function Dog_BufferWidth() As Integer
        Return width
    End Function

    Public Function Dog_BufferHeight() As Integer
        Return height
    End Function

    ' The callers ReDim their buffers with upper bounds (width, height), so these are as large: one
    ' spare row and column.
    Private Function GetChannel(ByVal channel As Integer) As Byte(,)
        Dim buffer(width, height) As Byte
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                buffer(x, y) = frames(current)(channel)(x, y)
            Next
        Next
        Return buffer
    End Function

    Private Sub SetChannel(ByVal channel As Integer, ByVal buffer As Byte(,))
        For y As Integer = 0 To height - 1
            For x As Integer = 0 To width - 1
                frames(current)(channel)(x, y) = buffer(x, y)
            Next
        Next
    End Sub

    Public Function Dog_GetRBuffer() As Byte(,)
        Return GetChannel(0)
    End Function

    Public Function Dog_GetGBuffer() As Byte(,)
        Return GetChannel(1)
    End Function

    Public Function Dog_GetBBuffer() As Byte(,)
        Return GetChannel(2)
    End Function

    Public Function Dog_GetABuffer() As Byte(,)
        Return GetChannel(3)
    End Function

    Public Sub Dog_SetRbuffer(ByRef buffer As Byte(,))
        SetChannel(0, buffer)
    End Sub

    Public Sub Dog_SetGbuffer(ByRef buffer As Byte(,))
        SetChannel(1, buffer)
    End Sub

    Public Sub Dog_SetBbuffer(ByRef buffer As Byte(,))
        SetChannel(2, buffer)
    End Sub

    Public Sub Dog_SetAbuffer(ByRef buffer As Byte(,))
        SetChannel(3, buffer)
    End Sub

    Public Function dog_Wallpaperfilename() As String
        Return If(animated, FramePath(current), PicturePath)
    End Function

    Public Sub Dog_Refresh()
        WritePicture(frames(current), dog_Wallpaperfilename())
        Report("refresh " & dog_Wallpaperfilename())
    End Sub

    Public Sub Dog_SaveUndo()
        undo = CopyPicture(frames(current))
        Report("undo saved")
    End Sub

    Public Sub Dog_RestoreUndo()
        If undo IsNot Nothing Then frames(current) = CopyPicture(undo)
        Report("undo restored")
    End Sub

    ' Removes the frame files from this one on, so no stale frame is read back.
    Private Sub DeleteFrames(ByVal first As Integer)
        Do While IO.File.Exists(FramePath(first))
            IO.File.Delete(FramePath(first))
            first += 1
        Loop
    End Sub

    Public Sub dog_createanim(ByVal count As Integer)
        Dim picture As Byte()(,) = frames(current)
        frames.Clear()
        For frame As Integer = 0 To count - 1
            frames.Add(CopyPicture(picture))
            WritePicture(picture, FramePath(frame))
        Next
        DeleteFrames(count)
        animated = True
        current = 0
        Report("animation of " & count & " frames")
    End Sub

    Public Sub dog_GotoFrame(ByVal frame As Integer)
        ' The frame left is kept in the animation's files, as the host keeps it in its animation.
        If animated Then WritePicture(frames(current), FramePath(current))
        current = frame
        Report("frame " & frame)
    End Sub

    Public Function dog_gettotalframes() As Integer
        Return frames.Count
    End Function

    Public Sub dog_StatusOpen(ByVal text As String)
        Report("status open " & text)
    End Sub

    Public Sub dog_Status(ByVal percent As Integer)
        Report("status " & percent)
    End Sub

    Public Sub Dog_StatusClose()
        Report("status close")
    End Sub

    Public Sub dog_SetProgress(ByVal percent As Integer)
        Report("progress " & percent)
    End Sub

    Public Sub Dog_InitMarquee()
        Report("marquee")
    End Sub

    Private Shared Function ColorSetting(ByVal name As String, ByVal otherwise As Integer) As Integer
        Dim value As String = Environment.GetEnvironmentVariable(name)
        Return If(String.IsNullOrEmpty(value), otherwise, CInt(value))
    End Function

    ''' <summary>
    ''' The primary colour comes from the DOGWAFFLE_PRIMARY environment variable instead of the
    ''' paint program's own colour choice. When the variable is unset it is 0, which is black, and a
    ''' value that is not a whole number makes CInt throw. Dog_getSecondaryColor works the same way
    ''' with DOGWAFFLE_SECONDARY and defaults to 16777215, which is white.
    ''' </summary>
    Public Function Dog_getPrimaryColor() As Integer
        Return ColorSetting("DOGWAFFLE_PRIMARY", 0)
    End Function

    Public Function Dog_getSecondaryColor() As Integer
        Return ColorSetting("DOGWAFFLE_SECONDARY", 16777215)
    End Function

    Public Function dog_GetTempDir() As String
        Return folder
    End Function

    Public Sub Dog_Load_IM(ByVal file As String)
        file = file.Replace("\"c, Path.DirectorySeparatorChar)
        Dim picture As Byte()(,) = ReadPicture(file)
        DeleteFrames(0)
        frames.Clear()
        frames.Add(picture)
        animated = False
        current = 0
        WritePicture(picture, PicturePath)
        Report("loaded " & file)
    End Sub

    Public Sub gs_sethwnd(ByVal handle As Object)
        hwnd = handle
        Report("window " & handle.ToString())
    End Sub

    Public Sub GS_SetTempArray(ByVal bytes As Byte(,), ByVal left As Integer, ByVal top As Integer, ByVal w As Integer, ByVal h As Integer)
        Dim grey(w * h * 3 - 1) As Byte
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                For c As Integer = 0 To 2
                    grey((y * w + x) * 3 + c) = bytes(x, y)
                Next
            Next
        Next
        SaveBgra(grey, w, h, PixelFormat.Format24bppRgb, Path.Combine(folder, "temparray.png"))
        Report("temp array " & w & " x " & h & " at " & left & "," & top)
    End Sub

    ''' <summary>
    ''' The curve points are read from curve.txt in the document folder instead of a curve the user
    ''' shapes in the paint program. Each non-blank line gives x and y in invariant-culture
    ''' notation, separated by spaces or tabs. The result has upper bound points.Count, so it ends
    ''' with one spare row of zeros, and a missing file or a line with fewer than two numbers
    ''' throws.
    ''' </summary>
    Public Function GS_GetCurvepoints() As Single(,)
        Dim lines() As String = IO.File.ReadAllLines(Path.Combine(folder, "curve.txt"))
        Dim points As New List(Of String())
        For Each line As String In lines
            If line.Trim() <> "" Then points.Add(line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries))
        Next
        Dim result(points.Count, 1) As Single
        For i As Integer = 0 To points.Count - 1
            result(i, 0) = Single.Parse(points(i)(0), Globalization.CultureInfo.InvariantCulture)
            result(i, 1) = Single.Parse(points(i)(1), Globalization.CultureInfo.InvariantCulture)
        Next
        Return result
    End Function
End Class
