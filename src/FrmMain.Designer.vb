<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tbLicenseKey = New System.Windows.Forms.TextBox()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.label2 = New System.Windows.Forms.Label()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.gbLicense = New System.Windows.Forms.GroupBox()
        Me.gbFileInfo = New System.Windows.Forms.GroupBox()
        Me.lblSlidesCount = New System.Windows.Forms.Label()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.btnShowFolder = New System.Windows.Forms.Button()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.propertyGrid = New System.Windows.Forms.PropertyGrid()
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tabControl1 = New System.Windows.Forms.TabControl()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.tabPage1.SuspendLayout()
        Me.gbLicense.SuspendLayout()
        Me.gbFileInfo.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        Me.tabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbLicenseKey
        '
        Me.tbLicenseKey.Location = New System.Drawing.Point(6, 51)
        Me.tbLicenseKey.Name = "tbLicenseKey"
        Me.tbLicenseKey.Size = New System.Drawing.Size(435, 20)
        Me.tbLicenseKey.TabIndex = 3
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(12, 6)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(153, 23)
        Me.btnOpen.TabIndex = 9
        Me.btnOpen.Text = _
            "Open PowerPoint or XPS file"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(6, 35)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(68, 13)
        Me.label2.TabIndex = 2
        Me.label2.Text = "License Key:"
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.gbLicense)
        Me.tabPage1.Controls.Add(Me.gbFileInfo)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(459, 221)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "Main"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'gbLicense
        '
        Me.gbLicense.Controls.Add(Me.tbLicenseKey)
        Me.gbLicense.Controls.Add(Me.label2)
        Me.gbLicense.Location = New System.Drawing.Point(9, 119)
        Me.gbLicense.Name = "gbLicense"
        Me.gbLicense.Size = New System.Drawing.Size(447, 91)
        Me.gbLicense.TabIndex = 3
        Me.gbLicense.TabStop = False
        Me.gbLicense.Text = "License"
        '
        'gbFileInfo
        '
        Me.gbFileInfo.Controls.Add(Me.lblSlidesCount)
        Me.gbFileInfo.Controls.Add(Me.lblFilePath)
        Me.gbFileInfo.Location = New System.Drawing.Point(6, 6)
        Me.gbFileInfo.Name = "gbFileInfo"
        Me.gbFileInfo.Size = New System.Drawing.Size(447, 107)
        Me.gbFileInfo.TabIndex = 2
        Me.gbFileInfo.TabStop = False
        Me.gbFileInfo.Text = "File info"
        '
        'lblSlidesCount
        '
        Me.lblSlidesCount.AutoSize = True
        Me.lblSlidesCount.Location = New System.Drawing.Point(6, 49)
        Me.lblSlidesCount.Name = "lblSlidesCount"
        Me.lblSlidesCount.Size = New System.Drawing.Size(68, 13)
        Me.lblSlidesCount.TabIndex = 1
        Me.lblSlidesCount.Text = "Slides count:"
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.Location = New System.Drawing.Point(6, 25)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(50, 13)
        Me.lblFilePath.TabIndex = 0
        Me.lblFilePath.Text = "File path:"
        '
        'btnShowFolder
        '
        Me.btnShowFolder.Enabled = False
        Me.btnShowFolder.Location = New System.Drawing.Point(330, 6)
        Me.btnShowFolder.Name = "btnShowFolder"
        Me.btnShowFolder.Size = New System.Drawing.Size(153, 23)
        Me.btnShowFolder.TabIndex = 12
        Me.btnShowFolder.Text = "Open output folder"
        Me.btnShowFolder.UseVisualStyleBackColor = True
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.propertyGrid)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(459, 221)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "Settings"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'propertyGrid
        '
        Me.propertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.propertyGrid.Location = New System.Drawing.Point(3, 3)
        Me.propertyGrid.Name = "propertyGrid"
        Me.propertyGrid.PropertySort = System.Windows.Forms.PropertySort.NoSort
        Me.propertyGrid.Size = New System.Drawing.Size(453, 215)
        Me.propertyGrid.TabIndex = 0
        Me.propertyGrid.ToolbarVisible = False
        '
        'statusStrip1
        '
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.statusStrip1.Location = New System.Drawing.Point(0, 291)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.Size = New System.Drawing.Size(492, 22)
        Me.statusStrip1.SizingGrip = False
        Me.statusStrip1.TabIndex = 13
        Me.statusStrip1.Text = "statusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 17)
        Me.lblStatus.Text = "Ready"
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.tabPage1)
        Me.tabControl1.Controls.Add(Me.tabPage2)
        Me.tabControl1.Location = New System.Drawing.Point(12, 35)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 0
        Me.tabControl1.Size = New System.Drawing.Size(467, 247)
        Me.tabControl1.TabIndex = 11
        '
        'btnConvert
        '
        Me.btnConvert.Enabled = False
        Me.btnConvert.Location = New System.Drawing.Point(171, 6)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(153, 23)
        Me.btnConvert.TabIndex = 10
        Me.btnConvert.Text = "Convert to Silverlight"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 313)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnShowFolder)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.btnConvert)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PowerLight SDK V.NET Demo"
        Me.tabPage1.ResumeLayout(False)
        Me.gbLicense.ResumeLayout(False)
        Me.gbLicense.PerformLayout()
        Me.gbFileInfo.ResumeLayout(False)
        Me.gbFileInfo.PerformLayout()
        Me.tabPage2.ResumeLayout(False)
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.tabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents tbLicenseKey As System.Windows.Forms.TextBox
    Private WithEvents btnOpen As System.Windows.Forms.Button
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents tabPage1 As System.Windows.Forms.TabPage
    Private WithEvents gbLicense As System.Windows.Forms.GroupBox
    Private WithEvents gbFileInfo As System.Windows.Forms.GroupBox
    Private WithEvents lblSlidesCount As System.Windows.Forms.Label
    Private WithEvents lblFilePath As System.Windows.Forms.Label
    Private WithEvents btnShowFolder As System.Windows.Forms.Button
    Private WithEvents tabPage2 As System.Windows.Forms.TabPage
    Private WithEvents propertyGrid As System.Windows.Forms.PropertyGrid
    Private WithEvents statusStrip1 As System.Windows.Forms.StatusStrip
    Private WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents tabControl1 As System.Windows.Forms.TabControl
    Private WithEvents btnConvert As System.Windows.Forms.Button
End Class
