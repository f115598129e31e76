Partial Class frmPassCacheCustomize
	Inherits System.Windows.Forms.Form

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents cbShowPassword As System.Windows.Forms.CheckBox
	Friend WithEvents lblDefaultLogin As System.Windows.Forms.Label
	Friend WithEvents lblDefaultName As System.Windows.Forms.Label
	Friend WithEvents lblDefaultEmail As System.Windows.Forms.Label
	Friend WithEvents txtDefaultLogin As System.Windows.Forms.TextBox
	Friend WithEvents txtDefaultEmail As System.Windows.Forms.TextBox
	Friend WithEvents txtDefaultName As System.Windows.Forms.TextBox
	Friend WithEvents statBar As System.Windows.Forms.StatusBar
	Friend WithEvents sbMessage As System.Windows.Forms.StatusBarPanel
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents hpCustomize As System.Windows.Forms.HelpProvider
	'NOTE: The following placeholder declaration is required by the Windows Form Designer
	'Do not delete or move it.
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPassCacheCustomize))
		Me.btnSave = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.cbShowPassword = New System.Windows.Forms.CheckBox()
		Me.txtDefaultLogin = New System.Windows.Forms.TextBox()
		Me.lblDefaultLogin = New System.Windows.Forms.Label()
		Me.lblDefaultName = New System.Windows.Forms.Label()
		Me.lblDefaultEmail = New System.Windows.Forms.Label()
		Me.txtDefaultName = New System.Windows.Forms.TextBox()
		Me.txtDefaultEmail = New System.Windows.Forms.TextBox()
		Me.statBar = New System.Windows.Forms.StatusBar()
		Me.sbMessage = New System.Windows.Forms.StatusBarPanel()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.hpCustomize = New System.Windows.Forms.HelpProvider()
		CType(Me.sbMessage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnSave
		'
		Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnSave.Location = New System.Drawing.Point(103, 150)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.TabIndex = 0
		Me.btnSave.Text = "Save"
		'
		'btnCancel
		'
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(191, 150)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.TabIndex = 1
		Me.btnCancel.Text = "Cancel"
		'
		'cbShowPassword
		'
		Me.cbShowPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.cbShowPassword.Location = New System.Drawing.Point(128, 110)
		Me.cbShowPassword.Name = "cbShowPassword"
		Me.cbShowPassword.Size = New System.Drawing.Size(224, 24)
		Me.cbShowPassword.TabIndex = 2
		Me.cbShowPassword.Text = "Default to Show Password?"
		'
		'txtDefaultLogin
		'
		Me.txtDefaultLogin.Location = New System.Drawing.Point(128, 24)
		Me.txtDefaultLogin.Name = "txtDefaultLogin"
		Me.txtDefaultLogin.Size = New System.Drawing.Size(168, 20)
		Me.txtDefaultLogin.TabIndex = 3
		Me.txtDefaultLogin.Text = "TextBox1"
		'
		'lblDefaultLogin
		'
		Me.lblDefaultLogin.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblDefaultLogin.Location = New System.Drawing.Point(16, 24)
		Me.lblDefaultLogin.Name = "lblDefaultLogin"
		Me.lblDefaultLogin.Size = New System.Drawing.Size(112, 23)
		Me.lblDefaultLogin.TabIndex = 4
		Me.lblDefaultLogin.Text = "Default User Login:"
		'
		'lblDefaultName
		'
		Me.lblDefaultName.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblDefaultName.Location = New System.Drawing.Point(16, 48)
		Me.lblDefaultName.Name = "lblDefaultName"
		Me.lblDefaultName.Size = New System.Drawing.Size(112, 23)
		Me.lblDefaultName.TabIndex = 5
		Me.lblDefaultName.Text = "Default User Name:"
		'
		'lblDefaultEmail
		'
		Me.lblDefaultEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblDefaultEmail.Location = New System.Drawing.Point(16, 72)
		Me.lblDefaultEmail.Name = "lblDefaultEmail"
		Me.lblDefaultEmail.Size = New System.Drawing.Size(112, 23)
		Me.lblDefaultEmail.TabIndex = 6
		Me.lblDefaultEmail.Text = "Default User Email:"
		'
		'txtDefaultName
		'
		Me.txtDefaultName.Location = New System.Drawing.Point(128, 48)
		Me.txtDefaultName.Name = "txtDefaultName"
		Me.txtDefaultName.Size = New System.Drawing.Size(168, 20)
		Me.txtDefaultName.TabIndex = 7
		Me.txtDefaultName.Text = "TextBox2"
		'
		'txtDefaultEmail
		'
		Me.txtDefaultEmail.Location = New System.Drawing.Point(128, 72)
		Me.txtDefaultEmail.Name = "txtDefaultEmail"
		Me.txtDefaultEmail.Size = New System.Drawing.Size(288, 20)
		Me.txtDefaultEmail.TabIndex = 8
		Me.txtDefaultEmail.Text = "TextBox3"
		'
		'statBar
		'
		Me.statBar.Location = New System.Drawing.Point(0, 192)
		Me.statBar.Name = "statBar"
		Me.statBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbMessage})
		Me.statBar.ShowPanels = True
		Me.statBar.Size = New System.Drawing.Size(456, 22)
		Me.statBar.TabIndex = 10
		'
		'sbMessage
		'
		Me.sbMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.sbMessage.Width = 440
		'
		'btnClose
		'
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(279, 150)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.TabIndex = 11
		Me.btnClose.Text = "Close"
		'
		'frmPassCacheCustomize
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(456, 214)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.statBar)
		Me.Controls.Add(Me.txtDefaultEmail)
		Me.Controls.Add(Me.txtDefaultName)
		Me.Controls.Add(Me.lblDefaultEmail)
		Me.Controls.Add(Me.lblDefaultName)
		Me.Controls.Add(Me.lblDefaultLogin)
		Me.Controls.Add(Me.txtDefaultLogin)
		Me.Controls.Add(Me.cbShowPassword)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnSave)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmPassCacheCustomize"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Customize Pass Cache Settings"
		CType(Me.sbMessage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
