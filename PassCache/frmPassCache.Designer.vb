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
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtLogin As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtUserName As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtEmail As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtFtpSite As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtNotes As System.Windows.Forms.TextBox
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents btnNew As System.Windows.Forms.Button
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents mnuMainFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainEdit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainEditCat As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpAboutPassCache As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpAboutBrarimex As System.Windows.Forms.MenuItem
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
	Friend WithEvents mnuMainEditUsers As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainFileExit As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuShowPassword As System.Windows.Forms.MenuItem
	Friend WithEvents txtAnswer As System.Windows.Forms.TextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents mnuMainTools As System.Windows.Forms.MenuItem
	Friend WithEvents mnuToolsCustomize As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMainFileExport As System.Windows.Forms.MenuItem
	Friend WithEvents hpPassCacheEdit As System.Windows.Forms.HelpProvider
	Friend WithEvents mnuHelpPcHelp As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLogin = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtWebSite = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtFtpSite = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnAutoGen = New System.Windows.Forms.Button
        Me.txtAnswer = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbCategory = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuMainFile = New System.Windows.Forms.MenuItem
        Me.mnuMainFileExport = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuMainFileExit = New System.Windows.Forms.MenuItem
        Me.mnuMainEdit = New System.Windows.Forms.MenuItem
        Me.mnuMainEditCat = New System.Windows.Forms.MenuItem
        Me.mnuMainEditUsers = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuMainEditFind = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuShowPassword = New System.Windows.Forms.MenuItem
        Me.mnuMainTools = New System.Windows.Forms.MenuItem
        Me.mnuToolsCustomize = New System.Windows.Forms.MenuItem
        Me.mnuMainHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpPcHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuHelpAboutPassCache = New System.Windows.Forms.MenuItem
        Me.mnuHelpAboutBrarimex = New System.Windows.Forms.MenuItem
        Me.hpPassCacheEdit = New System.Windows.Forms.HelpProvider
        Me.ttPassCache = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuMainFileImport = New System.Windows.Forms.MenuItem()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Description:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Log In:"
        '
        'txtLogin
        '
        Me.txtLogin.Location = New System.Drawing.Point(72, 56)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(184, 20)
        Me.txtLogin.TabIndex = 2
        Me.txtLogin.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Password:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(72, 80)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(256, 20)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 23)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "User Name:"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(72, 128)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(256, 20)
        Me.txtUserName.TabIndex = 5
        Me.txtUserName.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(8, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 23)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Email:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(72, 152)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(312, 20)
        Me.txtEmail.TabIndex = 6
        Me.txtEmail.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(8, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 23)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Web Site:"
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(72, 176)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(312, 20)
        Me.txtWebSite.TabIndex = 7
        Me.txtWebSite.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 200)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 23)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "FTP Site:"
        '
        'txtFtpSite
        '
        Me.txtFtpSite.Location = New System.Drawing.Point(72, 200)
        Me.txtFtpSite.Name = "txtFtpSite"
        Me.txtFtpSite.Size = New System.Drawing.Size(312, 20)
        Me.txtFtpSite.TabIndex = 8
        Me.txtFtpSite.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(8, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 23)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Notes:"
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbRecords)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.DockPadding.All = 2
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(224, 375)
        Me.Panel1.TabIndex = 21
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(224, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(8, 375)
        Me.Splitter1.TabIndex = 22
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnAutoGen)
        Me.Panel2.Controls.Add(Me.txtAnswer)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.cmbCategory)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnDelete)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnNew)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtLogin)
        Me.Panel2.Controls.Add(Me.txtUserName)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.txtEmail)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.txtFtpSite)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtWebSite)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.txtNotes)
        Me.Panel2.Controls.Add(Me.txtPassword)
        Me.Panel2.Controls.Add(Me.txtTarget)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(232, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(424, 375)
        Me.Panel2.TabIndex = 0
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
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(8, 104)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 23)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Answer:"
        '
        'cmbCategory
        '
        Me.cmbCategory.Location = New System.Drawing.Point(72, 32)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(184, 21)
        Me.cmbCategory.TabIndex = 1
        Me.cmbCategory.Text = "ComboBox1"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 23)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Category:"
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
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainFile, Me.mnuMainEdit, Me.MenuItem2, Me.mnuMainTools, Me.mnuMainHelp})
        '
        'mnuMainFile
        '
        Me.mnuMainFile.Index = 0
        Me.mnuMainFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainFileImport, Me.mnuMainFileExport, Me.MenuItem1, Me.mnuMainFileExit})
        Me.mnuMainFile.Text = "File"
        '
        'mnuMainFileExport
        '
        Me.mnuMainFileExport.Index = 1
        Me.mnuMainFileExport.Text = "Export..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuMainFileExit
        '
        Me.mnuMainFileExit.Index = 3
        Me.mnuMainFileExit.Text = "Exit"
        '
        'mnuMainEdit
        '
        Me.mnuMainEdit.Index = 1
        Me.mnuMainEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMainEditCat, Me.mnuMainEditUsers, Me.MenuItem3, Me.mnuMainEditFind})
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
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuMainEditFind
        '
        Me.mnuMainEditFind.Index = 3
        Me.mnuMainEditFind.Text = "Find..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowPassword})
        Me.MenuItem2.Text = "View"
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
        Me.mnuMainHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpPcHelp, Me.MenuItem6, Me.mnuHelpAboutPassCache, Me.mnuHelpAboutBrarimex})
        Me.mnuMainHelp.Text = "Help"
        '
        'mnuHelpPcHelp
        '
        Me.mnuHelpPcHelp.Index = 0
        Me.mnuHelpPcHelp.Text = "Pass Cache Help..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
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
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmPassCache"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPassCache"
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
