<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPassCacheExport
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Friend WithEvents btnSelectDir As System.Windows.Forms.Button
    Friend WithEvents btnWriteFile As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cbOutputXml As System.Windows.Forms.CheckBox
    Friend WithEvents cbOutputCsd As System.Windows.Forms.CheckBox
    Friend WithEvents cbOutputOtherDelim As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelimChar As System.Windows.Forms.TextBox
    Friend WithEvents gbOutput As System.Windows.Forms.GroupBox
    Friend WithEvents lbDelim As System.Windows.Forms.Label
    Friend WithEvents progBar As System.Windows.Forms.ProgressBar
    Friend WithEvents fbdDirectory As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents hpExport As System.Windows.Forms.HelpProvider
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPassCacheExport))
        Me.lblFolder = New System.Windows.Forms.Label
        Me.txtDirectory = New System.Windows.Forms.TextBox
        Me.btnSelectDir = New System.Windows.Forms.Button
        Me.btnWriteFile = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.cbOutputXml = New System.Windows.Forms.CheckBox
        Me.cbOutputCsd = New System.Windows.Forms.CheckBox
        Me.cbOutputOtherDelim = New System.Windows.Forms.CheckBox
        Me.txtDelimChar = New System.Windows.Forms.TextBox
        Me.gbOutput = New System.Windows.Forms.GroupBox
        Me.lbDelim = New System.Windows.Forms.Label
        Me.progBar = New System.Windows.Forms.ProgressBar
        Me.fbdDirectory = New System.Windows.Forms.FolderBrowserDialog
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.lblFileName = New System.Windows.Forms.Label
        Me.hpExport = New System.Windows.Forms.HelpProvider
        Me.gbOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFolder
        '
        Me.lblFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFolder.Location = New System.Drawing.Point(8, 23)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(72, 16)
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "Folder:"
        '
        'txtDirectory
        '
        Me.txtDirectory.Location = New System.Drawing.Point(80, 19)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.Size = New System.Drawing.Size(336, 20)
        Me.txtDirectory.TabIndex = 0
        Me.txtDirectory.Text = ""
        '
        'btnSelectDir
        '
        Me.btnSelectDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSelectDir.Location = New System.Drawing.Point(424, 16)
        Me.btnSelectDir.Name = "btnSelectDir"
        Me.btnSelectDir.Size = New System.Drawing.Size(24, 24)
        Me.btnSelectDir.TabIndex = 1
        Me.btnSelectDir.Text = "..."
        '
        'btnWriteFile
        '
        Me.btnWriteFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWriteFile.Location = New System.Drawing.Point(160, 224)
        Me.btnWriteFile.Name = "btnWriteFile"
        Me.btnWriteFile.TabIndex = 3
        Me.btnWriteFile.Text = "Write File"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(240, 224)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'cbOutputXml
        '
        Me.cbOutputXml.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbOutputXml.Location = New System.Drawing.Point(16, 16)
        Me.cbOutputXml.Name = "cbOutputXml"
        Me.cbOutputXml.TabIndex = 0
        Me.cbOutputXml.Text = "XML"
        '
        'cbOutputCsd
        '
        Me.cbOutputCsd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbOutputCsd.Location = New System.Drawing.Point(16, 40)
        Me.cbOutputCsd.Name = "cbOutputCsd"
        Me.cbOutputCsd.Size = New System.Drawing.Size(160, 24)
        Me.cbOutputCsd.TabIndex = 1
        Me.cbOutputCsd.Text = "Comma Delimited"
        '
        'cbOutputOtherDelim
        '
        Me.cbOutputOtherDelim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbOutputOtherDelim.Location = New System.Drawing.Point(16, 64)
        Me.cbOutputOtherDelim.Name = "cbOutputOtherDelim"
        Me.cbOutputOtherDelim.Size = New System.Drawing.Size(160, 24)
        Me.cbOutputOtherDelim.TabIndex = 2
        Me.cbOutputOtherDelim.Text = "Other Delimited"
        '
        'txtDelimChar
        '
        Me.txtDelimChar.Location = New System.Drawing.Point(256, 66)
        Me.txtDelimChar.MaxLength = 1
        Me.txtDelimChar.Name = "txtDelimChar"
        Me.txtDelimChar.Size = New System.Drawing.Size(24, 20)
        Me.txtDelimChar.TabIndex = 3
        Me.txtDelimChar.Text = ""
        Me.txtDelimChar.Visible = False
        '
        'gbOutput
        '
        Me.gbOutput.Controls.Add(Me.cbOutputXml)
        Me.gbOutput.Controls.Add(Me.cbOutputCsd)
        Me.gbOutput.Controls.Add(Me.cbOutputOtherDelim)
        Me.gbOutput.Controls.Add(Me.txtDelimChar)
        Me.gbOutput.Controls.Add(Me.lbDelim)
        Me.gbOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbOutput.Location = New System.Drawing.Point(80, 80)
        Me.gbOutput.Name = "gbOutput"
        Me.gbOutput.Size = New System.Drawing.Size(336, 100)
        Me.gbOutput.TabIndex = 9
        Me.gbOutput.TabStop = False
        Me.gbOutput.Text = "Select Output"
        '
        'lbDelim
        '
        Me.lbDelim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbDelim.Location = New System.Drawing.Point(184, 68)
        Me.lbDelim.Name = "lbDelim"
        Me.lbDelim.Size = New System.Drawing.Size(64, 16)
        Me.lbDelim.TabIndex = 10
        Me.lbDelim.Text = "Delimiter:"
        Me.lbDelim.Visible = False
        '
        'progBar
        '
        Me.progBar.Location = New System.Drawing.Point(80, 192)
        Me.progBar.Name = "progBar"
        Me.progBar.Size = New System.Drawing.Size(336, 23)
        Me.progBar.TabIndex = 10
        Me.progBar.Visible = False
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(80, 48)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(168, 20)
        Me.txtFileName.TabIndex = 2
        Me.txtFileName.Text = ""
        '
        'lblFileName
        '
        Me.lblFileName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFileName.Location = New System.Drawing.Point(8, 48)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(64, 16)
        Me.lblFileName.TabIndex = 12
        Me.lblFileName.Text = "File Name:"
        '
        'frmPassCacheExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(480, 261)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.progBar)
        Me.Controls.Add(Me.gbOutput)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnWriteFile)
        Me.Controls.Add(Me.btnSelectDir)
        Me.Controls.Add(Me.txtDirectory)
        Me.Controls.Add(Me.lblFolder)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPassCacheExport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPassCacheExport"
        Me.gbOutput.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
