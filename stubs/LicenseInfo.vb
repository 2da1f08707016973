' Stand-in for the converter library's licence information (see README.md). There is no
' key: every licence is refused, whatever key is given.
Public Class LicenseInfo
    Friend Key As String

    Public Function IsLicenseValid() As Boolean
        Return False
    End Function

    Public Overrides Function ToString() As String
        If String.IsNullOrEmpty(Key) Then Return "no license key was given"
        Return String.Format("the license key ""{0}"" was refused", Key)
    End Function
End Class
