Imports System.Drawing.Imaging

Public Class Form1

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then OpenPicture(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' AdjustColor draws on the picture, which GDI+ cannot do on an indexed format, so every file
    ''' is read into a 32-bit bitmap. The file is closed again once it is read.
    ''' </summary>
    Friend Sub OpenPicture(ByVal fileName As String)
        Using loaded As New Bitmap(fileName)
            Dim picture As New Bitmap(loaded.Width, loaded.Height, PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(picture)
                g.DrawImage(loaded, 0, 0, loaded.Width, loaded.Height)
            End Using
            PictureBox1.Image = picture
        End Using
        Button2.Enabled = True
        Button3.Enabled = True
    End Sub

    ''' <summary>
    ''' A new AdjustColor each time, since its Load takes the backup of the picture.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Using dialog As New AdjustColor
            dialog.ShowDialog(Me)
        End Using
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then SavePicture(SaveFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Writes the picture in the format of the file name's extension.
    ''' </summary>
    Friend Sub SavePicture(ByVal fileName As String)
        Dim format As ImageFormat
        Select Case Path.GetExtension(fileName).ToLower()
            Case ".bmp"
                format = ImageFormat.Bmp
            Case ".gif"
                format = ImageFormat.Gif
            Case ".jpg", ".jpeg"
                format = ImageFormat.Jpeg
            Case ".tif", ".tiff"
                format = ImageFormat.Tiff
            Case Else
                format = ImageFormat.Png
        End Select
        PictureBox1.Image.Save(fileName, format)
    End Sub
End Class
