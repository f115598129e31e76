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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUserId = New System.Windows.Forms.TextBox
        Me.pnlListUsers = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnChangePassword = New System.Windows.Forms.Button
        Me.lblConfPassword = New System.Windows.Forms.Label
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.lblSysPassword = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtUserFullName = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlListUsers.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Logon:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "User Id:"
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
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(144, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 207)
        Me.Splitter1.TabIndex = 22
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnChangePassword)
        Me.Panel2.Controls.Add(Me.lblConfPassword)
        Me.Panel2.Controls.Add(Me.txtConfirmPassword)
        Me.Panel2.Controls.Add(Me.lblSysPassword)
        Me.Panel2.Controls.Add(Me.txtUserPassword)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtUserFullName)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnDelete)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnNew)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtUserId)
        Me.Panel2.Controls.Add(Me.txtUserLogon)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(147, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(453, 207)
        Me.Panel2.TabIndex = 23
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
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 23)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Full Name:"
        '
        'txtUserFullName
        '
        Me.txtUserFullName.Location = New System.Drawing.Point(112, 56)
        Me.txtUserFullName.Name = "txtUserFullName"
        Me.txtUserFullName.Size = New System.Drawing.Size(312, 20)
        Me.txtUserFullName.TabIndex = 1
        Me.txtUserFullName.Text = "TextBox1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(352, 328)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 25
        Me.PictureBox1.TabStop = False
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
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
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
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
