Imports WindowsApplication1

Public Class CountdownTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "countdown-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder)
    End Sub

    ''' <summary>
    ''' Shows the form and pumps pending messages so its Load runs before the click. Controls.Find
    ''' searches the whole control tree, and (0) throws if no control has that name.
    ''' </summary>
    Private Shared Function Click(ByVal form As Form1, ByVal name As String) As Form1
        form.Show()
        Application.DoEvents()
        CType(form.Controls.Find(name, True)(0), Button).PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub GoWritesAnElevenFrameCountdown()
        Click(New Form1(), "Button1")
        Dim host As Object = CreateObject("Dogwaffle.Dogwaffle_Class")
        ' Go must leave eleven frames, numbered 0 to 10 as the loop below visits them.
        Assert.Equal(11, CInt(host.dog_gettotalframes()))
        ' Starts empty so the first frame has nothing to be compared with.
        Dim previous As Byte(,) = Nothing
        For frame As Integer = 0 To 10
            host.dog_GotoFrame(frame)
            Dim r As Byte(,) = host.Dog_GetRBuffer()
            Dim g As Byte(,) = host.Dog_GetGBuffer()
            Dim b As Byte(,) = host.Dog_GetBBuffer()
            ' The first bar is white dimmed to 217; the bar under it is its complement, black.
            Assert.Equal(217, CInt(r(5, 5)))
            Assert.Equal(0, CInt(r(5, 230)) + g(5, 230) + b(5, 230))
            ' The last bar is black; the bar under it is white dimmed to 217.
            Assert.Equal(0, CInt(r(315, 5)))
            Assert.Equal(217, CInt(r(315, 230)))
            Assert.Equal(217, CInt(b(315, 230)))
            ' Each frame shows another number in the middle.
            If previous IsNot Nothing Then Assert.NotEqual(previous, r)
            previous = r
        Next
    End Sub

    <Fact>
    Public Sub CancelLeavesThePicture()
        Dim form As Form1 = Click(New Form1(), "Button2")
        Assert.True(form.IsDisposed)
        Dim host As Object = CreateObject("Dogwaffle.Dogwaffle_Class")
        Assert.Equal(1, CInt(host.dog_gettotalframes()))
        Dim r As Byte(,) = host.Dog_GetRBuffer()
        Assert.Equal(255, CInt(r(160, 120)))
        ' Cancel must not have written the first frame into the host folder.
        Assert.False(File.Exists(Path.Combine(folder, "frame0.png")))
    End Sub
End Class
