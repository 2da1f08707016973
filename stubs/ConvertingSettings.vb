' Stand-in for the converter library's conversion settings (see README.md): only the
' properties that the stand-in's conversion reads, the size of the written slide canvas.
Public Class ConvertingSettings
    Public Property SlideWidth As Integer = 800
    Public Property SlideHeight As Integer = 600
End Class
