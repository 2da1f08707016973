' Lets the user open a PowerPoint or XPS file, edit conversion settings in a property grid and
' convert the document to Silverlight output in an "output" folder beside the executable. Opening
' builds the converter held in _pptConv, and the convert handler then licenses it, hands it the
' shared settings object and runs it, so a file must be opened before converting. Problems are
' shown in the status label instead of escaping the handlers.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Conaito.PowerLight
Imports System.IO

Partial Public Class FrmMain
    Private _convSettings As New ConvertingSettings()
    Private _pptConv As PowerPointConverter = Nothing
    Private _outputFolder As String = String.Empty

    Public Sub New()
        InitializeComponent()
        ' Only the path is fixed here; the folder itself is created by the convert handler when
        ' missing.
        _outputFolder = System.IO.Path.Combine(Application.StartupPath, "output")
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim openFilDlg As New OpenFileDialog()
        openFilDlg.Filter = "PowerPoint or XPS file(*.ppt;*.pptx;*.xps)|*.ppt;*.pptx;*.xps"
        If openFilDlg.ShowDialog(Me) = DialogResult.OK Then
            Try
                lblStatus.Text = String.Format("Opening file: {0}", openFilDlg.FileName)
                Me.Update()
                ' Each open builds a fresh converter, so nothing from an earlier document carries
                ' over.
                _pptConv = New PowerPointConverter()
                Dim ext As String = Path.GetExtension(openFilDlg.FileName)
                ' The comparison ignores case, so an ".xps" extension in any case takes the
                ' XPS path; every other file goes to the PowerPoint opener.
                If LCase(ext) = ".xps" Then
                    _pptConv.OpenXPSDocument(openFilDlg.FileName)
                Else
                    _pptConv.OpenPowerPointFile(openFilDlg.FileName)
                End If
                lblFilePath.Text = String.Format("File path: {0}", _pptConv.Document.Path)
                lblSlidesCount.Text = String.Format("Slides count: {0}", _pptConv.Document.SlidesCount)
                btnConvert.Enabled = True
                ' Show Folder stays off until the newly opened document has been converted.
                btnShowFolder.Enabled = False
                lblStatus.Text = String.Format("File opened: {0}", openFilDlg.FileName)
            Catch ex As Exception
                lblStatus.Text = String.Format("ERROR: {0}", ex.Message)
            End Try
        End If
        openFilDlg.Dispose()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs)
        Me.propertyGrid.SelectedObject = _convSettings
    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        Try
            lblStatus.Text = "Converting..."
            Me.Update()

            If (Not Directory.Exists(_outputFolder)) Then
                Directory.CreateDirectory(_outputFolder)
            End If

            ' An empty box skips SetLicense, so whatever license the converter already holds is
            ' what gets checked.
            If tbLicenseKey.Text <> String.Empty Then
                _pptConv.SetLicense(tbLicenseKey.Text)
            End If

            ' An invalid license stops before conversion, though the output folder may already
            ' exist.
            If (Not _pptConv.LicenseInfo.IsLicenseValid()) Then
                MessageBox.Show(String.Format("License is not valid: {0}", _pptConv.LicenseInfo))
                Return
            End If

            ' Assigned just before converting, so the latest grid edits to the shared settings
            ' object apply.
            _pptConv.Settings = _convSettings
            _pptConv.ConvertToSilverlight(_outputFolder)

            lblStatus.Text = "Converting finished!!!"
            btnShowFolder.Enabled = True
        Catch ex As Exception
            lblStatus.Text = String.Format("ERROR: {0}", ex.Message)
        End Try
    End Sub

    Private Sub btnShowFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowFolder.Click
        System.Diagnostics.Process.Start(_outputFolder)
    End Sub

    ''' <summary>
    ''' The grid edits the same settings instance that convert later hands to the converter.
    ''' </summary>
    Private Sub FrmMain_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.propertyGrid.SelectedObject = _convSettings
    End Sub
End Class
