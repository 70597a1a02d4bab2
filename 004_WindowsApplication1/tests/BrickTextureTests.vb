Imports WindowsApplication1

Public Class BrickTextureTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "brick-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder)
    End Sub

    ' Runs the program's main with these panel events and returns the host's picture as it was left.
    Private Function Run(ByVal events As String) As Object
        File.WriteAllText(Path.Combine(folder, "events.txt"), events)
        Environment.SetEnvironmentVariable("GUI_SERVER_EVENTS", Path.Combine(folder, "events.txt"))
        Module2.main()
        Return CreateObject("Dogwaffle.Dogwaffle_Class")
    End Function

    Private Shared Function Pixel(ByVal host As Object, ByVal x As Integer, ByVal y As Integer) As Color
        Dim r As Byte(,) = host.Dog_GetRBuffer()
        Dim g As Byte(,) = host.Dog_GetGBuffer()
        Dim b As Byte(,) = host.Dog_GetBBuffer()
        Return Color.FromArgb(r(x, y), g(x, y), b(x, y))
    End Function

    Private Shared ReadOnly Brick As Color = Color.FromArgb(240, 68, 34)
    Private Shared ReadOnly White As Color = Color.FromArgb(255, 255, 255)

    <Fact>
    Public Sub OkKeepsTheBricksDrawnWithThePanelDefaults()
        Dim host As Object = Run("ok" & vbLf)
        Assert.Equal(Brick, Pixel(host, 0, 0))
        Assert.Equal(White, Pixel(host, 95, 0))
        Assert.Equal(Brick, Pixel(host, 47, 0))
    End Sub

    <Fact>
    Public Sub EachEventRedrawsWithThePanelValues()
        ' Brick size 50 (mortar 4 pixels), then red mortar; the end of the file is OK.
        Dim host As Object = Run("2 50" & vbLf & "5 255" & vbLf)
        Assert.Equal(Color.FromArgb(255, 0, 0), Pixel(host, 47, 0))
        Assert.Equal(Brick, Pixel(host, 45, 0))
    End Sub

    <Fact>
    Public Sub CancelRestoresThePicture()
        Dim host As Object = Run("2 50" & vbLf & "cancel" & vbLf)
        Assert.Equal(White, Pixel(host, 0, 0))
        Assert.Equal(White, Pixel(host, 10, 30))
    End Sub

    <Fact>
    Public Sub BricksFollowTheMortarShiftAndBandRules()
        Using bm As New Bitmap(40, 23)
            bm.Save(Path.Combine(folder, "picture.png"))
        End Using
        Module2.Dogwaffle = CreateObject("Dogwaffle.Dogwaffle_Class")
        Module2.tw = 40
        Module2.th = 23
        ReDim Module2.MainRbuffer(40, 23), Module2.MainGbuffer(40, 23), Module2.MainBbuffer(40, 23)
        ' Bricks 20 wide and 10 high; mortar 10 % of 20, of which columns and rows past 18 show.
        Module2.BrickTexture(20, 10, 2245872, 16777215)
        Dim r As Byte(,) = Module2.MainRbuffer
        Assert.Equal(240, CInt(r(18, 0)))
        Assert.Equal(255, CInt(r(19, 0)))
        Assert.Equal(240, CInt(r(0, 8)))
        Assert.Equal(255, CInt(r(0, 9)))
        ' Rows 10 to 19 are shifted by half a brick.
        Assert.Equal(240, CInt(r(9, 2)))
        Assert.Equal(255, CInt(r(9, 12)))
        Assert.Equal(240, CInt(r(19, 12)))
        ' Four bands of 5 rows, the last also taking rows 20 to 22: every row is drawn.
        For y As Integer = 0 To 22
            Assert.NotEqual(0, CInt(r(0, y)))
        Next
    End Sub
End Class
