' Applies live color adjustments to the image in Form1's PictureBox1. On load the current image is
' cloned into backupImage, and each slider scroll calls docolor. docolor builds a per-channel
' scale-and-offset matrix, multiplies it by a saturation matrix, and redraws the clone into the
' displayed image through the result. Because every redraw starts from the clone, slider changes
' replace one another instead of piling up. Button2 puts the clone back as the displayed image,
' and Button3 returns the sliders to neutral and redraws.
Imports System.Drawing.Imaging

Public Class AdjustColor

    ''' <summary>
    ''' Unchanged copy taken on Load. docolor always reads from it, so it must be set before any
    ''' slider moves.
    ''' </summary>
    Dim backupImage As Image

    Private Sub docolor()
        ' Slider values are hundredths, so 150 scales that channel by 1.5 and 100 leaves it
        ' unchanged.
        Dim Red As Single = HScrollBar1.Value / 100
        Dim Green As Single = HScrollBar2.Value / 100
        Dim Blue As Single = HScrollBar3.Value / 100

        ' Offsets go in the matrix's last row and are added after scaling, in the 0 to 1 range. A
        ' value of 20 adds 0.2, about 51 of 255 levels. HScrollBar6 drives red, 5 drives green and
        ' 4 drives blue.
        Dim addR As Single = HScrollBar6.Value / 100
        Dim addG As Single = HScrollBar5.Value / 100
        Dim addB As Single = HScrollBar4.Value / 100

        ' Saturation factor: 1 keeps the colors, 0 turns the image gray, and values above 1
        ' strengthen the colors.
        Dim s As Single = HScrollBar9.Value / 100

        Dim product(4, 4) As Single


        Dim width As Integer = Form1.PictureBox1.Image.Width
        Dim height As Integer = Form1.PictureBox1.Image.Height

        Dim g As Graphics
        g = Graphics.FromImage(Form1.PictureBox1.Image)
        ' Replaces the pixels rather than blending over them, so translucent ones do not stack either.
        g.CompositingMode = Drawing2D.CompositingMode.SourceCopy

        Dim attributes As ImageAttributes
        attributes = New ImageAttributes()

        Dim matrix As ColorMatrix = New ColorMatrix( _
    New Single()() _
       {New Single() {Red, 0, 0, 0, 0}, _
        New Single() {0, Green, 0, 0, 0}, _
        New Single() {0, 0, Blue, 0, 0}, _
        New Single() {0, 0, 0, 1, 0}, _
        New Single() {addR, addG, addB, 0, 1}})

        'Saturationmatrix
        Dim olds As Double = 1.0 - s
        Dim redLuminance As Single
        Dim greenLuminance As Single
        Dim blueLuminance As Single
        ' These weights sum to 1. With s = 0 every output channel becomes 0.3086R + 0.6094G +
        ' 0.082B, the same gray value. With s = 1, olds is 0, only the diagonal s terms remain,
        ' and the matrix is the identity.
        redLuminance = 0.3086
        greenLuminance = 0.6094
        blueLuminance = 0.082

        Dim saturationMatrix As ColorMatrix = New ColorMatrix( _
    New Single()() _
       {New Single() {(olds * redLuminance + s), olds * redLuminance, olds * redLuminance, 0, 0}, _
        New Single() {olds * greenLuminance, olds * greenLuminance + s, olds * greenLuminance, 0, 0}, _
        New Single() {olds * blueLuminance, olds * blueLuminance, olds * blueLuminance + s, 0, 0}, _
        New Single() {0, 0, 0, 1, 0}, _
        New Single() {0, 0, 0, 0, 1}})


        Dim value As Single
        ' product = matrix × saturationMatrix: levels are applied first, then saturation. The
        ' temporary array is needed because matrix is read while the product is built.
        For x As Integer = 0 To 4
            For y As Integer = 0 To 4
                value = 0
                For i As Integer = 0 To 4
                    value = value + saturationMatrix.Item(i, y) * matrix(x, i)
                Next
                product(x, y) = value
            Next
        Next
        For y As Integer = 0 To 4
            For x As Integer = 0 To 4
                matrix(x, y) = product(x, y)
            Next
        Next

        attributes.SetColorMatrix(matrix, _
           ColorMatrixFlag.Default, _
           ColorAdjustType.Bitmap)
        ' The source and destination rectangles are the same size, so the clone is copied pixel
        ' for pixel without scaling.
        g.DrawImage( _
           backupImage, _
           New Rectangle(0, 0, width, height), _
           0, 0, width, height, _
           GraphicsUnit.Pixel, attributes)
        g.Dispose()
        attributes.Dispose()

        Form1.PictureBox1.Refresh()

    End Sub

    ''' <summary>
    ''' Computes newmatrix × matrix into a temporary and writes the result back into newmatrix, so
    ''' newmatrix's transform applies first and matrix's second. Both arrays need indices 0 to 4 in
    ''' each dimension.
    ''' </summary>
    Private Sub combineColorMatrix(ByRef matrix As Single(,), ByRef newmatrix As Single(,))
        Dim value As Single
        Dim x As Integer
        Dim y As Integer
        Dim product(4, 4) As Single

        For x = 0 To 4
            For y = 0 To 4
                value = 0
                For i As Integer = 0 To 4
                    value = value + matrix(i, y) * newmatrix(x, i)
                Next
                product(x, y) = value
            Next
        Next
        For y = 0 To 4
            For x = 0 To 4
                newmatrix(x, y) = product(x, y)
            Next
        Next
    End Sub


    ''' <summary>
    ''' Each scroll handler redraws from the backup using all current slider values, not only the
    ''' one that moved.
    ''' </summary>
    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll
        docolor()
    End Sub

    Private Sub HScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar2.Scroll
        docolor()
    End Sub

    Private Sub HScrollBar3_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar3.Scroll
        docolor()
    End Sub

    Private Sub AdjustColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        backupImage = Form1.PictureBox1.Image.Clone
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Form1.PictureBox1.Image = backupImage
    End Sub

    Private Sub HScrollBar6_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar6.Scroll
        docolor()
    End Sub

    Private Sub HScrollBar5_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar5.Scroll
        docolor()
    End Sub

    Private Sub HScrollBar4_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar4.Scroll
        docolor()
    End Sub

    ''' <summary>
    ''' These are the neutral positions: scale 1.0, offset 0 and saturation 1, so the redraw
    ''' reproduces the backup's colors.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        HScrollBar1.Value = 100
        HScrollBar2.Value = 100
        HScrollBar3.Value = 100
        HScrollBar6.Value = 0
        HScrollBar5.Value = 0
        HScrollBar4.Value = 0
        HScrollBar9.Value = 100

        docolor()

    End Sub

    Private Sub HScrollBar9_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar9.Scroll
        docolor()
    End Sub
End Class
