<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupWizard
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSetupWizard))
        Me.txtDefaultEmail = New System.Windows.Forms.TextBox
        Me.txtDefaultName = New System.Windows.Forms.TextBox
        Me.lblDefaultEmail = New System.Windows.Forms.Label
        Me.lblDefaultName = New System.Windows.Forms.Label
        Me.lblDefaultLogin = New System.Windows.Forms.Label
        Me.txtDefaultLogin = New System.Windows.Forms.TextBox
        Me.lblConfPassword = New System.Windows.Forms.Label
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.lblSysPassword = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.lblPasswordHint = New System.Windows.Forms.Label
        Me.lblSerialNum = New System.Windows.Forms.Label
        Me.txtSerialNum = New System.Windows.Forms.TextBox
        Me.btnOkay = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblLoginHint = New System.Windows.Forms.Label
        Me.lblNameHint = New System.Windows.Forms.Label
        Me.lblEmailHint = New System.Windows.Forms.Label
        Me.lblSerialHint = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtDefaultEmail
        '
        Me.txtDefaultEmail.Location = New System.Drawing.Point(128, 112)
        Me.txtDefaultEmail.Name = "txtDefaultEmail"
        Me.txtDefaultEmail.Size = New System.Drawing.Size(288, 20)
        Me.txtDefaultEmail.TabIndex = 2
        Me.txtDefaultEmail.Text = ""
        '
        'txtDefaultName
        '
        Me.txtDefaultName.Location = New System.Drawing.Point(128, 64)
        Me.txtDefaultName.Name = "txtDefaultName"
        Me.txtDefaultName.Size = New System.Drawing.Size(168, 20)
        Me.txtDefaultName.TabIndex = 1
        Me.txtDefaultName.Text = ""
        '
        'lblDefaultEmail
        '
        Me.lblDefaultEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultEmail.Location = New System.Drawing.Point(40, 112)
        Me.lblDefaultEmail.Name = "lblDefaultEmail"
        Me.lblDefaultEmail.Size = New System.Drawing.Size(88, 23)
        Me.lblDefaultEmail.TabIndex = 12
        Me.lblDefaultEmail.Text = "User Email:"
        '
        'lblDefaultName
        '
        Me.lblDefaultName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultName.Location = New System.Drawing.Point(40, 64)
        Me.lblDefaultName.Name = "lblDefaultName"
        Me.lblDefaultName.Size = New System.Drawing.Size(88, 23)
        Me.lblDefaultName.TabIndex = 11
        Me.lblDefaultName.Text = "User Name:"
        '
        'lblDefaultLogin
        '
        Me.lblDefaultLogin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultLogin.Location = New System.Drawing.Point(40, 16)
        Me.lblDefaultLogin.Name = "lblDefaultLogin"
        Me.lblDefaultLogin.Size = New System.Drawing.Size(88, 23)
        Me.lblDefaultLogin.TabIndex = 10
        Me.lblDefaultLogin.Text = "User Login:"
        '
        'txtDefaultLogin
        '
        Me.txtDefaultLogin.Location = New System.Drawing.Point(128, 16)
        Me.txtDefaultLogin.Name = "txtDefaultLogin"
        Me.txtDefaultLogin.Size = New System.Drawing.Size(168, 20)
        Me.txtDefaultLogin.TabIndex = 0
        Me.txtDefaultLogin.Text = ""
        '
        'lblConfPassword
        '
        Me.lblConfPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblConfPassword.Location = New System.Drawing.Point(40, 208)
        Me.lblConfPassword.Name = "lblConfPassword"
        Me.lblConfPassword.Size = New System.Drawing.Size(88, 23)
        Me.lblConfPassword.TabIndex = 35
        Me.lblConfPassword.Text = "Confirm Password:"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(128, 208)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtConfirmPassword.TabIndex = 4
        Me.txtConfirmPassword.Text = "TextBox1"
        '
        'lblSysPassword
        '
        Me.lblSysPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSysPassword.Location = New System.Drawing.Point(40, 184)
        Me.lblSysPassword.Name = "lblSysPassword"
        Me.lblSysPassword.Size = New System.Drawing.Size(88, 23)
        Me.lblSysPassword.TabIndex = 34
        Me.lblSysPassword.Text = "System Password:"
        '
        'txtUserPassword
        '
        Me.txtUserPassword.Location = New System.Drawing.Point(128, 184)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPassword.Size = New System.Drawing.Size(128, 20)
        Me.txtUserPassword.TabIndex = 3
        Me.txtUserPassword.Text = "TextBox1"
        '
        'lblPasswordHint
        '
        Me.lblPasswordHint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPasswordHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasswordHint.ForeColor = System.Drawing.Color.Gray
        Me.lblPasswordHint.Location = New System.Drawing.Point(128, 232)
        Me.lblPasswordHint.Name = "lblPasswordHint"
        Me.lblPasswordHint.Size = New System.Drawing.Size(440, 24)
        Me.lblPasswordHint.TabIndex = 36
        Me.lblPasswordHint.Text = "(Please choose and verify a password with which to access the Pass Cache system.)" & _
        ""
        Me.lblPasswordHint.Visible = False
        '
        'lblSerialNum
        '
        Me.lblSerialNum.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerialNum.Location = New System.Drawing.Point(40, 272)
        Me.lblSerialNum.Name = "lblSerialNum"
        Me.lblSerialNum.Size = New System.Drawing.Size(88, 23)
        Me.lblSerialNum.TabIndex = 37
        Me.lblSerialNum.Text = "Serial Number:"
        '
        'txtSerialNum
        '
        Me.txtSerialNum.Location = New System.Drawing.Point(128, 272)
        Me.txtSerialNum.Name = "txtSerialNum"
        Me.txtSerialNum.Size = New System.Drawing.Size(288, 20)
        Me.txtSerialNum.TabIndex = 5
        Me.txtSerialNum.Text = ""
        '
        'btnOkay
        '
        Me.btnOkay.Location = New System.Drawing.Point(127, 328)
        Me.btnOkay.Name = "btnOkay"
        Me.btnOkay.TabIndex = 6
        Me.btnOkay.Text = "Okay"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(303, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'lblLoginHint
        '
        Me.lblLoginHint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLoginHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoginHint.ForeColor = System.Drawing.Color.Gray
        Me.lblLoginHint.Location = New System.Drawing.Point(128, 40)
        Me.lblLoginHint.Name = "lblLoginHint"
        Me.lblLoginHint.Size = New System.Drawing.Size(336, 23)
        Me.lblLoginHint.TabIndex = 38
        Me.lblLoginHint.Text = "(Login Id you will use for access to the PassCache System)"
        '
        'lblNameHint
        '
        Me.lblNameHint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNameHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameHint.ForeColor = System.Drawing.Color.Gray
        Me.lblNameHint.Location = New System.Drawing.Point(128, 88)
        Me.lblNameHint.Name = "lblNameHint"
        Me.lblNameHint.Size = New System.Drawing.Size(384, 23)
        Me.lblNameHint.TabIndex = 39
        Me.lblNameHint.Text = "(User Name  - First and Last Name work well here... i.e. Joe Public)"
        '
        'lblEmailHint
        '
        Me.lblEmailHint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmailHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailHint.ForeColor = System.Drawing.Color.Gray
        Me.lblEmailHint.Location = New System.Drawing.Point(128, 136)
        Me.lblEmailHint.Name = "lblEmailHint"
        Me.lblEmailHint.Size = New System.Drawing.Size(440, 23)
        Me.lblEmailHint.TabIndex = 40
        Me.lblEmailHint.Text = "(Email Address - Please use the same address that you  used to register Pass Cach" & _
        "e)"
        '
        'lblSerialHint
        '
        Me.lblSerialHint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerialHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSerialHint.ForeColor = System.Drawing.Color.Gray
        Me.lblSerialHint.Location = New System.Drawing.Point(128, 296)
        Me.lblSerialHint.Name = "lblSerialHint"
        Me.lblSerialHint.Size = New System.Drawing.Size(416, 23)
        Me.lblSerialHint.TabIndex = 41
        Me.lblSerialHint.Text = "(Copy and Paste the serial number provided when you registered Pass Cache)"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(391, 328)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.TabIndex = 42
        Me.btnHelp.Text = "Help..."
        '
        'btnModify
        '
        Me.btnModify.Enabled = False
        Me.btnModify.Location = New System.Drawing.Point(215, 328)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.TabIndex = 43
        Me.btnModify.Text = "Modify"
        '
        'frmSetupWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 365)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lblSerialHint)
        Me.Controls.Add(Me.lblEmailHint)
        Me.Controls.Add(Me.lblNameHint)
        Me.Controls.Add(Me.lblLoginHint)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.txtSerialNum)
        Me.Controls.Add(Me.txtConfirmPassword)
        Me.Controls.Add(Me.txtUserPassword)
        Me.Controls.Add(Me.txtDefaultEmail)
        Me.Controls.Add(Me.txtDefaultName)
        Me.Controls.Add(Me.txtDefaultLogin)
        Me.Controls.Add(Me.lblSerialNum)
        Me.Controls.Add(Me.lblPasswordHint)
        Me.Controls.Add(Me.lblConfPassword)
        Me.Controls.Add(Me.lblSysPassword)
        Me.Controls.Add(Me.lblDefaultEmail)
        Me.Controls.Add(Me.lblDefaultName)
        Me.Controls.Add(Me.lblDefaultLogin)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PassCache Setup"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents txtDefaultEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultName As System.Windows.Forms.TextBox
    Friend WithEvents lblDefaultEmail As System.Windows.Forms.Label
    Friend WithEvents lblDefaultName As System.Windows.Forms.Label
    Friend WithEvents lblDefaultLogin As System.Windows.Forms.Label
    Friend WithEvents txtDefaultLogin As System.Windows.Forms.TextBox
    Friend WithEvents lblConfPassword As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblSysPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPasswordHint As System.Windows.Forms.Label
    Friend WithEvents lblSerialNum As System.Windows.Forms.Label
    Friend WithEvents txtSerialNum As System.Windows.Forms.TextBox
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblLoginHint As System.Windows.Forms.Label
    Friend WithEvents lblNameHint As System.Windows.Forms.Label
    Friend WithEvents lblEmailHint As System.Windows.Forms.Label
    Friend WithEvents lblSerialHint As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
End Class
