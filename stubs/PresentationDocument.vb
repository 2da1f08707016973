' Stand-in for the converter library's open document (see README.md): where it was read
' from and how many slides or pages it holds.
Public Class PresentationDocument
    Public ReadOnly Property Path As String
    Public ReadOnly Property SlidesCount As Integer

    Friend Sub New(ByVal path As String, ByVal slidesCount As Integer)
        Me.Path = path
        Me.SlidesCount = slidesCount
    End Sub
End Class
