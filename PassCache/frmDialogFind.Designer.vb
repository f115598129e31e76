Partial Class frmDialogFind
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgFind As System.Windows.Forms.DataGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents rbDescription As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLogin As System.Windows.Forms.RadioButton
    Friend WithEvents rbEmail As System.Windows.Forms.RadioButton
    Friend WithEvents rbUserName As System.Windows.Forms.RadioButton
    Friend WithEvents rbWebSite As System.Windows.Forms.RadioButton
    Friend WithEvents txtFindValue As System.Windows.Forms.TextBox
    Friend WithEvents rbComments As System.Windows.Forms.RadioButton
    Friend WithEvents rbAnswer As System.Windows.Forms.RadioButton
    Friend WithEvents sbFindStatus As System.Windows.Forms.StatusBar
    Friend WithEvents sbFindMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents rbFtp As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDialogFind))
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnFilter = New System.Windows.Forms.Button
        Me.dgFind = New System.Windows.Forms.DataGrid
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbFtp = New System.Windows.Forms.RadioButton
        Me.rbAnswer = New System.Windows.Forms.RadioButton
        Me.rbComments = New System.Windows.Forms.RadioButton
        Me.rbWebSite = New System.Windows.Forms.RadioButton
        Me.rbUserName = New System.Windows.Forms.RadioButton
        Me.rbEmail = New System.Windows.Forms.RadioButton
        Me.rbLogin = New System.Windows.Forms.RadioButton
        Me.rbDescription = New System.Windows.Forms.RadioButton
        Me.txtFindValue = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.sbFindStatus = New System.Windows.Forms.StatusBar
        Me.sbFindMessage = New System.Windows.Forms.StatusBarPanel
        CType(Me.dgFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.sbFindMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Find What:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(464, 48)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.TabIndex = 1
        Me.btnFilter.Text = "Filter"
        '
        'dgFind
        '
        Me.dgFind.DataMember = ""
        Me.dgFind.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgFind.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgFind.Location = New System.Drawing.Point(2, 2)
        Me.dgFind.Name = "dgFind"
        Me.dgFind.Size = New System.Drawing.Size(548, 281)
        Me.dgFind.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.txtFindValue)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnFilter)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(552, 120)
        Me.Panel1.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbFtp)
        Me.GroupBox1.Controls.Add(Me.rbAnswer)
        Me.GroupBox1.Controls.Add(Me.rbComments)
        Me.GroupBox1.Controls.Add(Me.rbWebSite)
        Me.GroupBox1.Controls.Add(Me.rbUserName)
        Me.GroupBox1.Controls.Add(Me.rbEmail)
        Me.GroupBox1.Controls.Add(Me.rbLogin)
        Me.GroupBox1.Controls.Add(Me.rbDescription)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 72)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search "
        '
        'rbFtp
        '
        Me.rbFtp.Location = New System.Drawing.Point(336, 40)
        Me.rbFtp.Name = "rbFtp"
        Me.rbFtp.Size = New System.Drawing.Size(80, 24)
        Me.rbFtp.TabIndex = 7
        Me.rbFtp.Text = "FTP Site"
        '
        'rbAnswer
        '
        Me.rbAnswer.Location = New System.Drawing.Point(336, 16)
        Me.rbAnswer.Name = "rbAnswer"
        Me.rbAnswer.Size = New System.Drawing.Size(80, 24)
        Me.rbAnswer.TabIndex = 6
        Me.rbAnswer.Text = "Answer"
        '
        'rbComments
        '
        Me.rbComments.Location = New System.Drawing.Point(224, 40)
        Me.rbComments.Name = "rbComments"
        Me.rbComments.TabIndex = 5
        Me.rbComments.Text = "Comments"
        '
        'rbWebSite
        '
        Me.rbWebSite.Location = New System.Drawing.Point(224, 16)
        Me.rbWebSite.Name = "rbWebSite"
        Me.rbWebSite.Size = New System.Drawing.Size(88, 24)
        Me.rbWebSite.TabIndex = 4
        Me.rbWebSite.Text = "Web Site"
        '
        'rbUserName
        '
        Me.rbUserName.Location = New System.Drawing.Point(120, 16)
        Me.rbUserName.Name = "rbUserName"
        Me.rbUserName.TabIndex = 2
        Me.rbUserName.Text = "User Name"
        '
        'rbEmail
        '
        Me.rbEmail.Location = New System.Drawing.Point(120, 40)
        Me.rbEmail.Name = "rbEmail"
        Me.rbEmail.TabIndex = 3
        Me.rbEmail.Text = "Email"
        '
        'rbLogin
        '
        Me.rbLogin.Location = New System.Drawing.Point(8, 40)
        Me.rbLogin.Name = "rbLogin"
        Me.rbLogin.TabIndex = 1
        Me.rbLogin.Text = "Login"
        '
        'rbDescription
        '
        Me.rbDescription.Location = New System.Drawing.Point(8, 16)
        Me.rbDescription.Name = "rbDescription"
        Me.rbDescription.TabIndex = 0
        Me.rbDescription.Text = "Description"
        '
        'txtFindValue
        '
        Me.txtFindValue.Location = New System.Drawing.Point(80, 16)
        Me.txtFindValue.Name = "txtFindValue"
        Me.txtFindValue.Size = New System.Drawing.Size(448, 20)
        Me.txtFindValue.TabIndex = 0
        Me.txtFindValue.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(464, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.sbFindStatus)
        Me.Panel2.Controls.Add(Me.dgFind)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.DockPadding.All = 2
        Me.Panel2.Location = New System.Drawing.Point(0, 120)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(552, 285)
        Me.Panel2.TabIndex = 5
        '
        'sbFindStatus
        '
        Me.sbFindStatus.Location = New System.Drawing.Point(2, 261)
        Me.sbFindStatus.Name = "sbFindStatus"
        Me.sbFindStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbFindMessage})
        Me.sbFindStatus.ShowPanels = True
        Me.sbFindStatus.Size = New System.Drawing.Size(548, 22)
        Me.sbFindStatus.TabIndex = 4
        '
        'sbFindMessage
        '
        Me.sbFindMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbFindMessage.Width = 532
        '
        'frmDialogFind
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(552, 405)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDialogFind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find"
        CType(Me.dgFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.sbFindMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
