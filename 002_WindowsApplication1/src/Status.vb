''' <summary>
''' Declares the status form whose progress bar Form2 shows, hides and updates.
''' </summary>
Public Class Status

End Class
