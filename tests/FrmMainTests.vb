' Drives FrmMain as a user does: buttons clicked, and the program's own modal dialogs answered
' by a timer that finds them in Application.OpenForms (see ../shared/JOBS.md).
Public Class FrmMainTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _form As New FrmMain()

    Public Sub New()
        Directory.CreateDirectory(_folder)
        ' The form must be shown before any test clicks its buttons, since PerformClick does
        ' nothing on a button whose form is hidden; xUnit builds a new instance for each test and
        ' calls Dispose after it, so every test gets its own form and its own temporary folder.
        _form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Close()
        ' Deleting recursively removes every file MakeFile wrote into the folder during the test.
        Directory.Delete(_folder, True)
    End Sub

    <Fact>
    Public Sub StartShowsMainWindowReady()
        Dim seen As String = Nothing
        Dim timer As New Timer() With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The fixture's own _form is skipped, so only the window that
                                   ' the started program shows is inspected.
                                   Dim main = Application.OpenForms.OfType(Of FrmMain)().FirstOrDefault(Function(form) form IsNot _form AndAlso form.Visible)
                                   If main Is Nothing Then Return
                                   timer.Stop()
                                   Dim tabs = Find(Of TabControl)(main, "tabControl1").TabPages.Cast(Of TabPage)()
                                   seen = String.Join(",", tabs.Select(Function(page) page.Text)) & " " & Status(main)
                                   ' Closing that window is what lets Invoke below return; seen is
                                   ' set before the close so that the assertion can read it
                                   ' afterwards.
                                   main.Close()
                               End Sub
        timer.Start()
        ' The entry point takes a String() of arguments, so one empty array is passed in an object
        ' array; the timer's ticks run inside the program's message loop while Invoke is blocked.
        GetType(FrmMain).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        Assert.Equal("Main,Settings Ready", seen)
    End Sub

    <Theory>
    <InlineData("deck.pptx")>
    <InlineData("deck.ppt")>
    <InlineData("REPORT.XPS")>
    Public Sub OpenShowsPathAndSlidesCount(ByVal name As String)
        Dim fileName = MakeFile(name)
        Open(fileName)
        Assert.Equal("File path: " & fileName, Find(Of Label)(_form, "lblFilePath").Text)
        ' Every format that MakeFile builds holds three slides or pages:
        ' ppt/slides/_rels/slide1.xml.rels does not match the stub's slide pattern, and the .ppt
        ' file's only counted list holds three atoms.
        Assert.Equal("Slides count: 3", Find(Of Label)(_form, "lblSlidesCount").Text)
        Assert.True(Find(Of Button)(_form, "btnConvert").Enabled)
        Assert.Equal("File opened: " & fileName, Status(_form))
    End Sub

    <Fact>
    Public Sub OpenReportsUnreadableFileAndCancelChangesNothing()
        Dim fileName = Path.Combine(_folder, "x.pptx")
        ' Plain text is not a zip package, so opening it as a .pptx fails and the form is expected
        ' to show its error status.
        File.WriteAllText(fileName, "plain text")
        Open(fileName)
        Dim shown = Status(_form)
        Assert.StartsWith("ERROR: ", shown)
        ' Cancelling a second open must leave the error status, the empty path label and the
        ' disabled convert button as they were.
        ClickAndAnswer("btnOpen", Sub(dialog) CType(dialog.CancelButton, Button).PerformClick())
        Assert.Equal(shown, Status(_form))
        Assert.Equal("File path:", Find(Of Label)(_form, "lblFilePath").Text)
        Assert.False(Find(Of Button)(_form, "btnConvert").Enabled)
    End Sub

    <Fact>
    Public Sub SettingsGridEditsTheFormsSettings()
        Dim settings = GetType(FrmMain).GetField("_convSettings", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(_form)
        ' Assert.Same checks identity, so the grid must edit the form's own settings object, not a
        ' copy of it.
        Assert.Same(settings, Find(Of PropertyGrid)(_form, "propertyGrid").SelectedObject)
    End Sub

    <Fact>
    Public Sub ConvertRefusesEveryLicense()
        Dim output = Path.Combine(Application.StartupPath, "output")
        ' The output folder is deleted first, so that its existence afterwards shows that the
        ' convert click created it even though the licence was refused.
        If Directory.Exists(output) Then Directory.Delete(output, True)
        Open(MakeFile("deck.pptx"))
        Assert.Equal("License is not valid: no license key was given", ConvertAndReadMessage())
        Assert.True(Directory.Exists(output))
        Find(Of TextBox)(_form, "tbLicenseKey").Text = "ABC-123"
        ' Both messages come from the stub's LicenseInfo.ToString: an empty key reads "no license
        ' key was given", and any other key is quoted and refused.
        Assert.Equal("License is not valid: the license key ""ABC-123"" was refused", ConvertAndReadMessage())
        Assert.False(Find(Of Button)(_form, "btnShowFolder").Enabled)
    End Sub

    Private Function ConvertAndReadMessage() As String
        Dim message As String = Nothing
        ClickAndAnswer("btnConvert", Sub(box)
                                         ' The dialog's text is read from its non-public field
                                         ' msgbox_text; pressing AcceptButton then closes the
                                         ' dialog so the click can return.
                                         message = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                                         CType(box.AcceptButton, Button).PerformClick()
                                     End Sub)
        Return message
    End Function

    Private Sub Open(ByVal fileName As String)
        ClickAndAnswer("btnOpen", Sub(dialog)
                                      ' The editable drop-down combo box is the one that takes the
                                      ' typed file name.
                                      dialog.Controls.OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                      CType(dialog.AcceptButton, Button).PerformClick()
                                  End Sub)
    End Sub

    ' Clicks the button; the modal dialog that the click shows is handed to answer.
    Private Sub ClickAndAnswer(ByVal button As String, ByVal answer As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread; PerformClick blocks while the modal dialog
        ' runs its own loop, and the ticks run inside that loop, so this is how the dialog gets
        ' answered.
        Using timer As New Timer() With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(form) form.Modal)
                                       If dialog Is Nothing Then Return
                                       ' The timer stops before answer runs, so a later tick
                                       ' cannot hand the same dialog over twice.
                                       timer.Stop()
                                       answer(dialog)
                                   End Sub
            timer.Start()
            Find(Of Button)(_form, button).PerformClick()
        End Using
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        ' Single throws when no control or more than one control has the name, so a renamed or
        ' duplicated control fails the test at once.
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Status(ByVal form As Form) As String
        ' The status label is a StatusStrip item, not a control, so it is looked up by key in
        ' Items.
        Return Find(Of StatusStrip)(form, "statusStrip1").Items("lblStatus").Text
    End Function

    ' Makes a file of three slides or pages, in the format its extension names.
    Private Function MakeFile(ByVal name As String) As String
        Dim fileName = Path.Combine(_folder, name)
        Select Case Path.GetExtension(name).ToLowerInvariant()
            Case ".pptx"
                ' The entries stay empty because the stub counts parts by their names alone.
                MakePackage(fileName, "ppt/presentation.xml", "ppt/slides/slide1.xml", "ppt/slides/slide2.xml", "ppt/slides/slide3.xml", "ppt/slides/_rels/slide1.xml.rels")
            Case ".xps"
                MakePackage(fileName, "FixedDocumentSequence.fdseq", "Documents/1/Pages/1.fpage", "Documents/1/Pages/2.fpage", "Documents/1/Pages/3.fpage")
            Case ".ppt"
                ' A slide persist atom is an 8-byte header plus a 20-byte body, which makes 28
                ' bytes.
                Dim slide = Record(&H3F3, 0, New Byte(19) {})
                ' The list of instance 1 holds one atom and the list of instance 0 holds three;
                ' only instance 0 is counted, so the result is 3, not 4.
                Dim document = Record(&H3E8, 0, Record(&H3E9, 0, New Byte(39) {}), Record(&HFF0, 1, slide), Record(&HFF0, 0, slide, slide, slide))
                ' The stream name must match the "PowerPoint Document" stream that the stub opens.
                Using root = OpenMcdf.RootStorage.Create(fileName), stream = root.CreateStream("PowerPoint Document")
                    stream.Write(document, 0, document.Length)
                End Using
        End Select
        Return fileName
    End Function

    Private Shared Sub MakePackage(ByVal fileName As String, ByVal ParamArray parts As String())
        Using package = IO.Compression.ZipFile.Open(fileName, IO.Compression.ZipArchiveMode.Create)
            For Each part In parts
                package.CreateEntry(part)
            Next
        End Using
    End Sub

    ' A record of a .ppt file's "PowerPoint Document" stream: its header, then its body.
    Private Shared Function Record(ByVal type As Integer, ByVal instance As Integer, ByVal ParamArray body As Byte()()) As Byte()
        Dim bytes = body.SelectMany(Function(part) part).ToArray()
        ' The header is 2 bytes of instance shifted left by 4, 2 bytes of type and 4 bytes of body
        ' length. Both sides use BitConverter, so the byte order matches: for example, the
        ' instance-0 list has a body of 84 bytes and 92 bytes in all.
        Return BitConverter.GetBytes(CUShort(instance << 4)).Concat(BitConverter.GetBytes(CUShort(type))).Concat(BitConverter.GetBytes(bytes.Length)).Concat(bytes).ToArray()
    End Function
End Class
