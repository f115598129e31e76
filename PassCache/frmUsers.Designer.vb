Partial Class frmUsers
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlBarLeft As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBarUser As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBarToday As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBar As System.Windows.Forms.StatusBar
    Friend WithEvents lbUsers As System.Windows.Forms.ListBox
    Friend WithEvents lblUserLogon As System.Windows.Forms.Label
    Friend WithEvents lblUserId As System.Windows.Forms.Label
    Friend WithEvents splUsers As System.Windows.Forms.Splitter
    Friend WithEvents pnlEditUser As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pbBrarimex As System.Windows.Forms.PictureBox
    Friend WithEvents lblUserFullName As System.Windows.Forms.Label
    Friend WithEvents txtUserLogon As System.Windows.Forms.TextBox
    Friend WithEvents txtUserId As System.Windows.Forms.TextBox
    Friend WithEvents txtUserFullName As System.Windows.Forms.TextBox
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblConfPassword As System.Windows.Forms.Label
    Friend WithEvents lblSysPassword As System.Windows.Forms.Label
    Friend WithEvents pnlListUsers As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmUsers))
        Me.pnlBar = New System.Windows.Forms.StatusBar
        Me.pnlBarLeft = New System.Windows.Forms.StatusBarPanel
        Me.pnlBarUser = New System.Windows.Forms.StatusBarPanel
        Me.pnlBarToday = New System.Windows.Forms.StatusBarPanel
        Me.lbUsers = New System.Windows.Forms.ListBox
        Me.txtUserLogon = New System.Windows.Forms.TextBox
        Me.lblUserLogon = New System.Windows.Forms.Label
        Me.lblUserId = New System.Windows.Forms.Label
        Me.txtUserId = New System.Windows.Forms.TextBox
        Me.pnlListUsers = New System.Windows.Forms.Panel
        Me.splUsers = New System.Windows.Forms.Splitter
        Me.pnlEditUser = New System.Windows.Forms.Panel
        Me.btnChangePassword = New System.Windows.Forms.Button
        Me.lblConfPassword = New System.Windows.Forms.Label
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.lblSysPassword = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.lblUserFullName = New System.Windows.Forms.Label
        Me.txtUserFullName = New System.Windows.Forms.TextBox
        Me.pbBrarimex = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlListUsers.SuspendLayout()
        Me.pnlEditUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBar
        '
        Me.pnlBar.Location = New System.Drawing.Point(0, 207)
        Me.pnlBar.Name = "pnlBar"
        Me.pnlBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlBarLeft, Me.pnlBarUser, Me.pnlBarToday})
        Me.pnlBar.ShowPanels = True
        Me.pnlBar.Size = New System.Drawing.Size(600, 22)
        Me.pnlBar.TabIndex = 0
        '
        'pnlBarLeft
        '
        Me.pnlBarLeft.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlBarLeft.Width = 564
        '
        'pnlBarUser
        '
        Me.pnlBarUser.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.pnlBarUser.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBarUser.Width = 10
        '
        'pnlBarToday
        '
        Me.pnlBarToday.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.pnlBarToday.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.pnlBarToday.Width = 10
        '
        'lbUsers
        '
        Me.lbUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbUsers.Location = New System.Drawing.Point(2, 2)
        Me.lbUsers.Name = "lbUsers"
        Me.lbUsers.Size = New System.Drawing.Size(140, 199)
        Me.lbUsers.TabIndex = 4
        Me.lbUsers.TabStop = False
        '
        'txtUserLogon
        '
        Me.txtUserLogon.Location = New System.Drawing.Point(112, 32)
        Me.txtUserLogon.Name = "txtUserLogon"
        Me.txtUserLogon.Size = New System.Drawing.Size(160, 20)
        Me.txtUserLogon.TabIndex = 0
        Me.txtUserLogon.Text = "TextBox1"
        '
        'lblUserLogon
        '
        Me.lblUserLogon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserLogon.Location = New System.Drawing.Point(8, 32)
        Me.lblUserLogon.Name = "lblUserLogon"
        Me.lblUserLogon.Size = New System.Drawing.Size(80, 23)
        Me.lblUserLogon.TabIndex = 6
        Me.lblUserLogon.Text = "Logon:"
        '
        'lblUserId
        '
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserId.Location = New System.Drawing.Point(8, 8)
        Me.lblUserId.Name = "lblUserId"
        Me.lblUserId.Size = New System.Drawing.Size(80, 23)
        Me.lblUserId.TabIndex = 8
        Me.lblUserId.Text = "User Id:"
        '
        'txtUserId
        '
        Me.txtUserId.Location = New System.Drawing.Point(112, 8)
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.ReadOnly = True
        Me.txtUserId.TabIndex = 7
        Me.txtUserId.TabStop = False
        Me.txtUserId.Text = "TextBox1"
        '
        'pnlListUsers
        '
        Me.pnlListUsers.Controls.Add(Me.lbUsers)
        Me.pnlListUsers.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlListUsers.DockPadding.All = 2
        Me.pnlListUsers.Location = New System.Drawing.Point(0, 0)
        Me.pnlListUsers.Name = "pnlListUsers"
        Me.pnlListUsers.Size = New System.Drawing.Size(144, 207)
        Me.pnlListUsers.TabIndex = 21
        '
        'splUsers
        '
        Me.splUsers.Location = New System.Drawing.Point(144, 0)
        Me.splUsers.Name = "splUsers"
        Me.splUsers.Size = New System.Drawing.Size(3, 207)
        Me.splUsers.TabIndex = 22
        Me.splUsers.TabStop = False
        '
        'pnlEditUser
        '
        Me.pnlEditUser.Controls.Add(Me.btnClose)
        Me.pnlEditUser.Controls.Add(Me.btnChangePassword)
        Me.pnlEditUser.Controls.Add(Me.lblConfPassword)
        Me.pnlEditUser.Controls.Add(Me.txtConfirmPassword)
        Me.pnlEditUser.Controls.Add(Me.lblSysPassword)
        Me.pnlEditUser.Controls.Add(Me.txtUserPassword)
        Me.pnlEditUser.Controls.Add(Me.lblUserFullName)
        Me.pnlEditUser.Controls.Add(Me.txtUserFullName)
        Me.pnlEditUser.Controls.Add(Me.pbBrarimex)
        Me.pnlEditUser.Controls.Add(Me.btnCancel)
        Me.pnlEditUser.Controls.Add(Me.btnDelete)
        Me.pnlEditUser.Controls.Add(Me.btnSave)
        Me.pnlEditUser.Controls.Add(Me.btnNew)
        Me.pnlEditUser.Controls.Add(Me.lblUserLogon)
        Me.pnlEditUser.Controls.Add(Me.lblUserId)
        Me.pnlEditUser.Controls.Add(Me.txtUserId)
        Me.pnlEditUser.Controls.Add(Me.txtUserLogon)
        Me.pnlEditUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditUser.Location = New System.Drawing.Point(147, 0)
        Me.pnlEditUser.Name = "pnlEditUser"
        Me.pnlEditUser.Size = New System.Drawing.Size(453, 207)
        Me.pnlEditUser.TabIndex = 23
        '
        'btnChangePassword
        '
        Me.btnChangePassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnChangePassword.Location = New System.Drawing.Point(272, 160)
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Size = New System.Drawing.Size(152, 23)
        Me.btnChangePassword.TabIndex = 8
        Me.btnChangePassword.Text = "Change Password"
        '
        'lblConfPassword
        '
        Me.lblConfPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblConfPassword.Location = New System.Drawing.Point(8, 104)
        Me.lblConfPassword.Name = "lblConfPassword"
        Me.lblConfPassword.Size = New System.Drawing.Size(104, 23)
        Me.lblConfPassword.TabIndex = 31
        Me.lblConfPassword.Text = "Confirm Password:"
        Me.lblConfPassword.Visible = False
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(112, 104)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = "*"c
        Me.txtConfirmPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtConfirmPassword.TabIndex = 3
        Me.txtConfirmPassword.Text = "TextBox1"
        Me.txtConfirmPassword.Visible = False
        '
        'lblSysPassword
        '
        Me.lblSysPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSysPassword.Location = New System.Drawing.Point(8, 80)
        Me.lblSysPassword.Name = "lblSysPassword"
        Me.lblSysPassword.Size = New System.Drawing.Size(104, 23)
        Me.lblSysPassword.TabIndex = 29
        Me.lblSysPassword.Text = "System Password:"
        Me.lblSysPassword.Visible = False
        '
        'txtUserPassword
        '
        Me.txtUserPassword.Location = New System.Drawing.Point(112, 80)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = "*"c
        Me.txtUserPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtUserPassword.TabIndex = 2
        Me.txtUserPassword.Text = "TextBox1"
        Me.txtUserPassword.Visible = False
        '
        'lblUserFullName
        '
        Me.lblUserFullName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserFullName.Location = New System.Drawing.Point(8, 56)
        Me.lblUserFullName.Name = "lblUserFullName"
        Me.lblUserFullName.Size = New System.Drawing.Size(80, 23)
        Me.lblUserFullName.TabIndex = 27
        Me.lblUserFullName.Text = "Full Name:"
        '
        'txtUserFullName
        '
        Me.txtUserFullName.Location = New System.Drawing.Point(112, 56)
        Me.txtUserFullName.Name = "txtUserFullName"
        Me.txtUserFullName.Size = New System.Drawing.Size(312, 20)
        Me.txtUserFullName.TabIndex = 1
        Me.txtUserFullName.Text = "TextBox1"
        '
        'pbBrarimex
        '
        Me.pbBrarimex.Image = CType(resources.GetObject("pbBrarimex.Image"), System.Drawing.Image)
        Me.pbBrarimex.Location = New System.Drawing.Point(352, 328)
        Me.pbBrarimex.Name = "pbBrarimex"
        Me.pbBrarimex.Size = New System.Drawing.Size(48, 40)
        Me.pbBrarimex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBrarimex.TabIndex = 25
        Me.pbBrarimex.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(272, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(192, 128)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 6
        Me.btnDelete.Text = "Delete"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(112, 128)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNew.Location = New System.Drawing.Point(32, 128)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 4
        Me.btnNew.Text = "New"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(352, 128)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 32
        Me.btnClose.Text = "Close"
        '
        'frmUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(600, 229)
        Me.Controls.Add(Me.pnlEditUser)
        Me.Controls.Add(Me.splUsers)
        Me.Controls.Add(Me.pnlListUsers)
        Me.Controls.Add(Me.pnlBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUsers"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlListUsers.ResumeLayout(False)
        Me.pnlEditUser.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
