Option Strict Off
Option Explicit On 

Partial Class frmPassCache
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlBarLeft As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBarUser As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBarToday As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBar As System.Windows.Forms.StatusBar
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	
	Friend WithEvents lbRecords As System.Windows.Forms.ListBox
	Friend WithEvents txtTarget As System.Windows.Forms.TextBox
	Friend WithEvents lblTarget As System.Windows.Forms.Label
	Friend WithEvents lblLogin As System.Windows.Forms.Label
	Friend WithEvents txtLogin As System.Windows.Forms.TextBox
	Friend WithEvents lblPassword As System.Windows.Forms.Label
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents lblUserName As System.Windows.Forms.Label
	Friend WithEvents txtUserName As System.Windows.Forms.TextBox
	Friend WithEvents lblEmail As System.Windows.Forms.Label
	Friend WithEvents txtEmail As System.Windows.Forms.TextBox
	Friend WithEvents lblWebSite As System.Windows.Forms.Label
	Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
	Friend WithEvents lblFtpSite As System.Windows.Forms.Label
	Friend WithEvents txtFtpSite As System.Windows.Forms.TextBox
	Friend WithEvents lblNotes As System.Windows.Forms.Label
	Friend WithEvents txtNotes As System.Windows.Forms.TextBox
	Friend WithEvents pnlListRecords As System.Windows.Forms.Panel
	Friend WithEvents splRecords As System.Windows.Forms.Splitter
	Friend WithEvents pnlEditRecord As System.Windows.Forms.Panel
	Friend WithEvents btnNew As System.Windows.Forms.Button
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
	Friend WithEvents mnuMainFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainEdit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainEditCat As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpAboutPassCache As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpAboutBrarimex As System.Windows.Forms.MenuItem
	Friend WithEvents lblCategory As System.Windows.Forms.Label
	Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
	Friend WithEvents mnuMainEditUsers As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainFileSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainFileExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuShowPassword As System.Windows.Forms.MenuItem
	Friend WithEvents txtAnswer As System.Windows.Forms.TextBox
	Friend WithEvents lblAnswer As System.Windows.Forms.Label
	Friend WithEvents mnuMainTools As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolsCustomize As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainFileExport As System.Windows.Forms.MenuItem
	Friend WithEvents hpPassCacheEdit As System.Windows.Forms.HelpProvider
	Friend WithEvents mnuHelpPcHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainHelpSep As System.Windows.Forms.MenuItem
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents mnuMainEditSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainEditFind As System.Windows.Forms.MenuItem
	Friend WithEvents btnAutoGen As System.Windows.Forms.Button
	Friend WithEvents ttPassCache As System.Windows.Forms.ToolTip
	Friend WithEvents mnuMainFileImport As System.Windows.Forms.MenuItem
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPassCache))
        Me.pnlBar = New System.Windows.Forms.StatusBar
        Me.pnlBarLeft = New System.Windows.Forms.StatusBarPanel
        Me.pnlBarUser = New System.Windows.Forms.StatusBarPanel
        Me.pnlBarToday = New System.Windows.Forms.StatusBarPanel
        Me.lbRecords = New System.Windows.Forms.ListBox
        Me.txtTarget = New System.Windows.Forms.TextBox
        Me.lblTarget = New System.Windows.Forms.Label
        Me.lblLogin = New System.Windows.Forms.Label
        Me.txtLogin = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblUserName = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblWebSite = New System.Windows.Forms.Label
        Me.txtWebSite = New System.Windows.Forms.TextBox
        Me.lblFtpSite = New System.Windows.Forms.Label
        Me.txtFtpSite = New System.Windows.Forms.TextBox
        Me.lblNotes = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.pnlListRecords = New System.Windows.Forms.Panel
        Me.splRecords = New System.Windows.Forms.Splitter
        Me.pnlEditRecord = New System.Windows.Forms.Panel
        Me.btnAutoGen = New System.Windows.Forms.Button
        Me.txtAnswer = New System.Windows.Forms.TextBox
        Me.lblAnswer = New System.Windows.Forms.Label
        Me.cmbCategory = New System.Windows.Forms.ComboBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuMainFile = New System.Windows.Forms.MenuItem
        Me.mnuMainFileExport = New System.Windows.Forms.MenuItem
        Me.mnuMainFileSep = New System.Windows.Forms.MenuItem
        Me.mnuMainFileExit = New System.Windows.Forms.MenuItem
        Me.mnuMainEdit = New System.Windows.Forms.MenuItem
        Me.mnuMainEditCat = New System.Windows.Forms.MenuItem
        Me.mnuMainEditUsers = New System.Windows.Forms.MenuItem
        Me.mnuMainEditSep = New System.Windows.Forms.MenuItem
        Me.mnuMainEditFind = New System.Windows.Forms.MenuItem
        Me.mnuMainView = New System.Windows.Forms.MenuItem
        Me.mnuShowPassword = New System.Windows.Forms.MenuItem
        Me.mnuMainTools = New System.Windows.Forms.MenuItem
        Me.mnuToolsCustomize = New System.Windows.Forms.MenuItem
        Me.mnuMainHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpPcHelp = New System.Windows.Forms.MenuItem
        Me.mnuMainHelpSep = New System.Windows.Forms.MenuItem
        Me.mnuHelpAboutPassCache = New System.Windows.Forms.MenuItem
        Me.mnuHelpAboutBrarimex = New System.Windows.Forms.MenuItem
        Me.hpPassCacheEdit = New System.Windows.Forms.HelpProvider
        Me.ttPassCache = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuMainFileImport = New System.Windows.Forms.MenuItem()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlListRecords.SuspendLayout()
        Me.pnlEditRecord.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBar
        '
        Me.pnlBar.Location = New System.Drawing.Point(0, 375)
        Me.pnlBar.Name = "pnlBar"
        Me.pnlBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlBarLeft, Me.pnlBarUser, Me.pnlBarToday})
        Me.pnlBar.ShowPanels = True
        Me.pnlBar.Size = New System.Drawing.Size(656, 22)
        Me.pnlBar.TabIndex = 0
        '
        'pnlBarLeft
        '
        Me.pnlBarLeft.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlBarLeft.Width = 213
        '
        'pnlBarUser
        '
        Me.pnlBarUser.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.pnlBarUser.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlBarUser.Width = 213
        '
        'pnlBarToday
        '
        Me.pnlBarToday.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.pnlBarToday.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlBarToday.Width = 213
        '
        'lbRecords
        '
        Me.lbRecords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbRecords.Location = New System.Drawing.Point(2, 2)
        Me.lbRecords.Name = "lbRecords"
        Me.lbRecords.Size = New System.Drawing.Size(220, 368)
        Me.lbRecords.TabIndex = 4
        Me.lbRecords.TabStop = False
        '
        'txtTarget
        '
        Me.txtTarget.Location = New System.Drawing.Point(72, 8)
        Me.txtTarget.Name = "txtTarget"
        Me.txtTarget.Size = New System.Drawing.Size(312, 20)
        Me.txtTarget.TabIndex = 0
        Me.txtTarget.Text = "TextBox1"
        '
        'lblTarget
        '
        Me.lblTarget.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTarget.Location = New System.Drawing.Point(8, 8)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(64, 23)
        Me.lblTarget.TabIndex = 6
        Me.lblTarget.Text = "Description:"
        '
        'lblLogin
        '
        Me.lblLogin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogin.Location = New System.Drawing.Point(8, 56)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(64, 23)
        Me.lblLogin.TabIndex = 8
        Me.lblLogin.Text = "Log In:"
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(72, 56)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(184, 20)
        Me.txtLogin.TabIndex = 2
        Me.txtLogin.Text = "TextBox1"
        '
        'lblPassword
        '
        Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPassword.Location = New System.Drawing.Point(8, 80)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(64, 23)
        Me.lblPassword.TabIndex = 10
        Me.lblPassword.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(72, 80)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(256, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Text = "TextBox1"
        '
        'lblUserName
        '
        Me.lblUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserName.Location = New System.Drawing.Point(8, 128)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(64, 23)
        Me.lblUserName.TabIndex = 12
        Me.lblUserName.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(72, 128)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(256, 20)
        Me.txtUserName.TabIndex = 5
        Me.txtUserName.Text = "TextBox1"
        '
        'lblEmail
        '
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(8, 152)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(64, 23)
        Me.lblEmail.TabIndex = 14
        Me.lblEmail.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(72, 152)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(312, 20)
        Me.txtEmail.TabIndex = 6
        Me.txtEmail.Text = "TextBox1"
        '
        'lblWebSite
        '
        Me.lblWebSite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWebSite.Location = New System.Drawing.Point(8, 176)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(64, 23)
        Me.lblWebSite.TabIndex = 16
        Me.lblWebSite.Text = "Web Site:"
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(72, 176)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(312, 20)
        Me.txtWebSite.TabIndex = 7
        Me.txtWebSite.Text = "TextBox1"
        '
        'lblFtpSite
        '
        Me.lblFtpSite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFtpSite.Location = New System.Drawing.Point(8, 200)
        Me.lblFtpSite.Name = "lblFtpSite"
        Me.lblFtpSite.Size = New System.Drawing.Size(64, 23)
        Me.lblFtpSite.TabIndex = 18
        Me.lblFtpSite.Text = "FTP Site:"
        '
        'txtFtpSite
        '
        Me.txtFtpSite.Location = New System.Drawing.Point(72, 200)
        Me.txtFtpSite.Name = "txtFtpSite"
        Me.txtFtpSite.Size = New System.Drawing.Size(312, 20)
        Me.txtFtpSite.TabIndex = 8
        Me.txtFtpSite.Text = "TextBox1"
        '
        'lblNotes
        '
        Me.lblNotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNotes.Location = New System.Drawing.Point(8, 224)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(56, 23)
        Me.lblNotes.TabIndex = 20
        Me.lblNotes.Text = "Notes:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(72, 224)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(312, 64)
        Me.txtNotes.TabIndex = 9
        Me.txtNotes.Text = "TextBox1"
        '
        'pnlListRecords
        '
        Me.pnlListRecords.Controls.Add(Me.lbRecords)
        Me.pnlListRecords.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlListRecords.DockPadding.All = 2
        Me.pnlListRecords.Location = New System.Drawing.Point(0, 0)
        Me.pnlListRecords.Name = "pnlListRecords"
        Me.pnlListRecords.Size = New System.Drawing.Size(224, 375)
        Me.pnlListRecords.TabIndex = 21
        '
        'splRecords
        '
        Me.splRecords.Location = New System.Drawing.Point(224, 0)
        Me.splRecords.Name = "splRecords"
        Me.splRecords.Size = New System.Drawing.Size(8, 375)
        Me.splRecords.TabIndex = 22
        Me.splRecords.TabStop = False
        '
        'pnlEditRecord
        '
        Me.pnlEditRecord.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEditRecord.Controls.Add(Me.btnClose)
        Me.pnlEditRecord.Controls.Add(Me.btnAutoGen)
        Me.pnlEditRecord.Controls.Add(Me.txtAnswer)
        Me.pnlEditRecord.Controls.Add(Me.lblAnswer)
        Me.pnlEditRecord.Controls.Add(Me.cmbCategory)
        Me.pnlEditRecord.Controls.Add(Me.lblCategory)
        Me.pnlEditRecord.Controls.Add(Me.btnCancel)
        Me.pnlEditRecord.Controls.Add(Me.btnDelete)
        Me.pnlEditRecord.Controls.Add(Me.btnSave)
        Me.pnlEditRecord.Controls.Add(Me.btnNew)
        Me.pnlEditRecord.Controls.Add(Me.lblTarget)
        Me.pnlEditRecord.Controls.Add(Me.lblLogin)
        Me.pnlEditRecord.Controls.Add(Me.txtLogin)
        Me.pnlEditRecord.Controls.Add(Me.txtUserName)
        Me.pnlEditRecord.Controls.Add(Me.lblUserName)
        Me.pnlEditRecord.Controls.Add(Me.lblEmail)
        Me.pnlEditRecord.Controls.Add(Me.txtEmail)
        Me.pnlEditRecord.Controls.Add(Me.lblFtpSite)
        Me.pnlEditRecord.Controls.Add(Me.txtFtpSite)
        Me.pnlEditRecord.Controls.Add(Me.lblPassword)
        Me.pnlEditRecord.Controls.Add(Me.lblWebSite)
        Me.pnlEditRecord.Controls.Add(Me.txtWebSite)
        Me.pnlEditRecord.Controls.Add(Me.lblNotes)
        Me.pnlEditRecord.Controls.Add(Me.txtNotes)
        Me.pnlEditRecord.Controls.Add(Me.txtPassword)
        Me.pnlEditRecord.Controls.Add(Me.txtTarget)
        Me.pnlEditRecord.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditRecord.Location = New System.Drawing.Point(232, 0)
        Me.pnlEditRecord.Name = "pnlEditRecord"
        Me.pnlEditRecord.Size = New System.Drawing.Size(424, 375)
        Me.pnlEditRecord.TabIndex = 0
        '
        'btnAutoGen
        '
        Me.btnAutoGen.Location = New System.Drawing.Point(336, 80)
        Me.btnAutoGen.Name = "btnAutoGen"
        Me.hpPassCacheEdit.SetShowHelp(Me.btnAutoGen, True)
        Me.btnAutoGen.Size = New System.Drawing.Size(24, 23)
        Me.btnAutoGen.TabIndex = 29
        Me.btnAutoGen.Text = "..."
        Me.ttPassCache.SetToolTip(Me.btnAutoGen, "Auto Generate a Password.")
        '
        'txtAnswer
        '
        Me.txtAnswer.Location = New System.Drawing.Point(72, 104)
        Me.txtAnswer.Name = "txtAnswer"
        Me.txtAnswer.Size = New System.Drawing.Size(256, 20)
        Me.txtAnswer.TabIndex = 4
        Me.txtAnswer.Text = "TextBox1"
        '
        'lblAnswer
        '
        Me.lblAnswer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAnswer.Location = New System.Drawing.Point(8, 104)
        Me.lblAnswer.Name = "lblAnswer"
        Me.lblAnswer.Size = New System.Drawing.Size(64, 23)
        Me.lblAnswer.TabIndex = 28
        Me.lblAnswer.Text = "Answer:"
        '
        'cmbCategory
        '
        Me.cmbCategory.Location = New System.Drawing.Point(72, 32)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(184, 21)
        Me.cmbCategory.TabIndex = 1
        Me.cmbCategory.Text = "ComboBox1"
        '
        'lblCategory
        '
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCategory.Location = New System.Drawing.Point(8, 32)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(64, 23)
        Me.lblCategory.TabIndex = 26
        Me.lblCategory.Text = "Category:"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(256, 296)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.ttPassCache.SetToolTip(Me.btnCancel, "Cancel changes .")
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(176, 296)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Delete"
        Me.ttPassCache.SetToolTip(Me.btnDelete, "Delete the record.")
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(96, 296)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.ttPassCache.SetToolTip(Me.btnSave, "Save the record.")
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNew.Location = New System.Drawing.Point(16, 296)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 10
        Me.btnNew.Text = "New"
        Me.ttPassCache.SetToolTip(Me.btnNew, "Create a new Pass Cache Record.")
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainFile, Me.mnuMainEdit, Me.mnuMainView, Me.mnuMainTools, Me.mnuMainHelp})
        '
        'mnuMainFile
        '
        Me.mnuMainFile.Index = 0
        Me.mnuMainFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainFileImport, Me.mnuMainFileExport, Me.mnuMainFileSep, Me.mnuMainFileExit})
        Me.mnuMainFile.Text = "File"
        '
        'mnuMainFileExport
        '
        Me.mnuMainFileExport.Index = 1
        Me.mnuMainFileExport.Text = "Export..."
        '
        'mnuMainFileSep
        '
        Me.mnuMainFileSep.Index = 2
        Me.mnuMainFileSep.Text = "-"
        '
        'mnuMainFileExit
        '
        Me.mnuMainFileExit.Index = 3
        Me.mnuMainFileExit.Text = "Exit"
        '
        'mnuMainEdit
        '
        Me.mnuMainEdit.Index = 1
        Me.mnuMainEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainEditCat, Me.mnuMainEditUsers, Me.mnuMainEditSep, Me.mnuMainEditFind})
        Me.mnuMainEdit.Text = "Edit"
        '
        'mnuMainEditCat
        '
        Me.mnuMainEditCat.Index = 0
        Me.mnuMainEditCat.Text = "Categories..."
        '
        'mnuMainEditUsers
        '
        Me.mnuMainEditUsers.Index = 1
        Me.mnuMainEditUsers.Text = "Users..."
        '
        'mnuMainEditSep
        '
        Me.mnuMainEditSep.Index = 2
        Me.mnuMainEditSep.Text = "-"
        '
        'mnuMainEditFind
        '
        Me.mnuMainEditFind.Index = 3
        Me.mnuMainEditFind.Text = "Find..."
        '
        'mnuMainView
        '
        Me.mnuMainView.Index = 2
        Me.mnuMainView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowPassword})
        Me.mnuMainView.Text = "View"
        '
        'mnuShowPassword
        '
        Me.mnuShowPassword.Checked = True
        Me.mnuShowPassword.Index = 0
        Me.mnuShowPassword.Text = "Show Password"
        '
        'mnuMainTools
        '
        Me.mnuMainTools.Index = 3
        Me.mnuMainTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuToolsCustomize})
        Me.mnuMainTools.Text = "&Tools"
        '
        'mnuToolsCustomize
        '
        Me.mnuToolsCustomize.Index = 0
        Me.mnuToolsCustomize.Text = "&Customize..."
        '
        'mnuMainHelp
        '
        Me.mnuMainHelp.Index = 4
        Me.mnuMainHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpPcHelp, Me.mnuMainHelpSep, Me.mnuHelpAboutPassCache, Me.mnuHelpAboutBrarimex})
        Me.mnuMainHelp.Text = "Help"
        '
        'mnuHelpPcHelp
        '
        Me.mnuHelpPcHelp.Index = 0
        Me.mnuHelpPcHelp.Text = "Pass Cache Help..."
        '
        'mnuMainHelpSep
        '
        Me.mnuMainHelpSep.Index = 1
        Me.mnuMainHelpSep.Text = "-"
        '
        'mnuHelpAboutPassCache
        '
        Me.mnuHelpAboutPassCache.Index = 2
        Me.mnuHelpAboutPassCache.Text = "About Pass Cache..."
        '
        'mnuHelpAboutBrarimex
        '
        Me.mnuHelpAboutBrarimex.Index = 3
        Me.mnuHelpAboutBrarimex.Text = "About The Quavatix Group..."
        '
        'mnuMainFileImport
        '
        Me.mnuMainFileImport.Index = 0
        Me.mnuMainFileImport.Text = "Import..."
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(336, 296)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 30
        Me.btnClose.Text = "Close"
        Me.ttPassCache.SetToolTip(Me.btnClose, "Close form.")
        '
        'frmPassCache
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(656, 397)
        Me.Controls.Add(Me.pnlEditRecord)
        Me.Controls.Add(Me.splRecords)
        Me.Controls.Add(Me.pnlListRecords)
        Me.Controls.Add(Me.pnlBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Name = "frmPassCache"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPassCache"
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlListRecords.ResumeLayout(False)
        Me.pnlEditRecord.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
