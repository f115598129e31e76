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
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDefaultLogin = New System.Windows.Forms.TextBox
        Me.lblConfPassword = New System.Windows.Forms.Label
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.lblSysPassword = New System.Windows.Forms.Label
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSerialNum = New System.Windows.Forms.TextBox
        Me.btnOkay = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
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
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(40, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 23)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "User Email:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(40, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "User Name:"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(40, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "User Login:"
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
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(128, 232)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(440, 24)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "(Please choose and verify a password with which to access the Pass Cache system.)" & _
        ""
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(40, 272)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 23)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "Serial Number:"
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
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(128, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(336, 23)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "(Login Id you will use for access to the PassCache System)"
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(128, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(384, 23)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "(User Name  - First and Last Name work well here... i.e. Joe Public)"
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(128, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(440, 23)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "(Email Address - Please use the same address that you  used to register Pass Cach" & _
        "e)"
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Gray
        Me.Label9.Location = New System.Drawing.Point(128, 296)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(416, 23)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "(Copy and Paste the serial number provided when you registered Pass Cache)"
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
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOkay)
        Me.Controls.Add(Me.txtSerialNum)
        Me.Controls.Add(Me.txtConfirmPassword)
        Me.Controls.Add(Me.txtUserPassword)
        Me.Controls.Add(Me.txtDefaultEmail)
        Me.Controls.Add(Me.txtDefaultName)
        Me.Controls.Add(Me.txtDefaultLogin)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblConfPassword)
        Me.Controls.Add(Me.lblSysPassword)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PassCache Setup"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents txtDefaultEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtDefaultName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDefaultLogin As System.Windows.Forms.TextBox
    Friend WithEvents lblConfPassword As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblSysPassword As System.Windows.Forms.Label
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSerialNum As System.Windows.Forms.TextBox
    Friend WithEvents btnOkay As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
End Class
