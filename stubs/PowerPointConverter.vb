' Stand-in for the converter library's converter (see README.md). It reads .pptx, .ppt and
' .xps files for real to count their slides, but renders nothing: a conversion writes one
' empty XAML canvas per slide.
Public Class PowerPointConverter
    Private Const RecordTypeDocument As Integer = &H3E8
    Private Const RecordTypeSlideListWithText As Integer = &HFF0
    Private Const RecordTypeSlidePersistAtom As Integer = &H3F3

    Private _document As PresentationDocument

    Public Property Settings As New ConvertingSettings()
    Public ReadOnly Property LicenseInfo As New LicenseInfo()

    Public ReadOnly Property Document As PresentationDocument
        Get
            Return _document
        End Get
    End Property

    Public Sub SetLicense(ByVal key As String)
        LicenseInfo.Key = key
    End Sub

    Public Sub OpenPowerPointFile(ByVal fileName As String)
        Try
            If Path.GetExtension(fileName).Equals(".pptx", StringComparison.OrdinalIgnoreCase) Then
                _document = New PresentationDocument(fileName, CountParts(fileName, "^ppt/presentation\.xml$", "^ppt/slides/slide\d+\.xml$"))
            Else
                _document = New PresentationDocument(fileName, CountPptSlides(fileName))
            End If
        Catch ex As Exception
            Throw New InvalidDataException(String.Format("Cannot read {0} as a PowerPoint presentation: {1}", fileName, ex.Message), ex)
        End Try
    End Sub

    Public Sub OpenXPSDocument(ByVal fileName As String)
        Try
            _document = New PresentationDocument(fileName, CountParts(fileName, "\.fdseq$", "\.fpage$"))
        Catch ex As Exception
            Throw New InvalidDataException(String.Format("Cannot read {0} as an XPS document: {1}", fileName, ex.Message), ex)
        End Try
    End Sub

    Public Sub ConvertToSilverlight(ByVal outputFolder As String)
        If Not LicenseInfo.IsLicenseValid() Then Throw New InvalidOperationException("License is not valid: " & LicenseInfo.ToString())
        For slide As Integer = 1 To _document.SlidesCount
            File.WriteAllText(Path.Combine(outputFolder, String.Format("Slide{0}.xaml", slide)),
                String.Format("<Canvas xmlns=""http://schemas.microsoft.com/winfx/2006/xaml/presentation"" Width=""{0}"" Height=""{1}"" />", Settings.SlideWidth, Settings.SlideHeight))
        Next
    End Sub

    ' A .pptx or .xps file is a zip package: it must hold its main part, and its slides or
    ' pages are the parts whose names match.
    Private Shared Function CountParts(ByVal fileName As String, ByVal mainPart As String, ByVal slidePart As String) As Integer
        Using package As ZipArchive = ZipFile.OpenRead(fileName)
            Dim names = package.Entries.Select(Function(entry) entry.FullName)
            If Not names.Any(Function(name) Regex.IsMatch(name, mainPart, RegexOptions.IgnoreCase)) Then
                Throw New InvalidDataException("the package has no main part")
            End If
            Return names.Count(Function(name) Regex.IsMatch(name, slidePart, RegexOptions.IgnoreCase))
        End Using
    End Function

    ' A .ppt file is a compound file whose "PowerPoint Document" stream is a run of records;
    ' the last document record's slide list names one persist atom per slide.
    Private Shared Function CountPptSlides(ByVal fileName As String) As Integer
        Dim data As Byte()
        Using root As RootStorage = RootStorage.OpenRead(fileName), stream As CfbStream = root.OpenStream("PowerPoint Document"), copy As New MemoryStream()
            stream.CopyTo(copy)
            data = copy.ToArray()
        End Using
        Dim documents = Records(data, 0, data.Length).Where(Function(record) RecordType(data, record) = RecordTypeDocument).ToList()
        If documents.Count = 0 Then Throw New InvalidDataException("the stream holds no document record")
        Dim document As Integer = documents.Last()
        For Each list As Integer In Records(data, document + 8, RecordEnd(data, document, data.Length))
            If RecordType(data, list) = RecordTypeSlideListWithText AndAlso BitConverter.ToUInt16(data, list) >> 4 = 0 Then
                Return Records(data, list + 8, RecordEnd(data, list, data.Length)).Count(Function(record) RecordType(data, record) = RecordTypeSlidePersistAtom)
            End If
        Next
        Return 0
    End Function

    Private Shared Iterator Function Records(ByVal data As Byte(), ByVal start As Integer, ByVal finish As Integer) As IEnumerable(Of Integer)
        Dim position As Integer = start
        While position + 8 <= finish
            Yield position
            position = RecordEnd(data, position, finish)
        End While
    End Function

    Private Shared Function RecordType(ByVal data As Byte(), ByVal record As Integer) As Integer
        Return BitConverter.ToUInt16(data, record + 2)
    End Function

    Private Shared Function RecordEnd(ByVal data As Byte(), ByVal record As Integer, ByVal finish As Integer) As Integer
        Return CInt(Math.Min(finish, record + 8L + BitConverter.ToUInt32(data, record + 4)))
    End Function
End Class
