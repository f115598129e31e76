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
    Friend WithEvents lblFindWhat As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents dgFind As System.Windows.Forms.DataGrid
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents rbDescription As System.Windows.Forms.RadioButton
    Friend WithEvents gbSearchField As System.Windows.Forms.GroupBox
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
        Me.lblFindWhat = New System.Windows.Forms.Label
        Me.btnFilter = New System.Windows.Forms.Button
        Me.dgFind = New System.Windows.Forms.DataGrid
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.gbSearchField = New System.Windows.Forms.GroupBox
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
        Me.pnlResults = New System.Windows.Forms.Panel
        Me.sbFindStatus = New System.Windows.Forms.StatusBar
        Me.sbFindMessage = New System.Windows.Forms.StatusBarPanel
        CType(Me.dgFind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSearch.SuspendLayout()
        Me.gbSearchField.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        CType(Me.sbFindMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFindWhat
        '
        Me.lblFindWhat.Location = New System.Drawing.Point(16, 14)
        Me.lblFindWhat.Name = "lblFindWhat"
        Me.lblFindWhat.Size = New System.Drawing.Size(64, 24)
        Me.lblFindWhat.TabIndex = 1
        Me.lblFindWhat.Text = "Find What:"
        Me.lblFindWhat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.gbSearchField)
        Me.pnlSearch.Controls.Add(Me.txtFindValue)
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.lblFindWhat)
        Me.pnlSearch.Controls.Add(Me.btnFilter)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(552, 120)
        Me.pnlSearch.TabIndex = 4
        '
        'gbSearchField
        '
        Me.gbSearchField.Controls.Add(Me.rbFtp)
        Me.gbSearchField.Controls.Add(Me.rbAnswer)
        Me.gbSearchField.Controls.Add(Me.rbComments)
        Me.gbSearchField.Controls.Add(Me.rbWebSite)
        Me.gbSearchField.Controls.Add(Me.rbUserName)
        Me.gbSearchField.Controls.Add(Me.rbEmail)
        Me.gbSearchField.Controls.Add(Me.rbLogin)
        Me.gbSearchField.Controls.Add(Me.rbDescription)
        Me.gbSearchField.Location = New System.Drawing.Point(16, 40)
        Me.gbSearchField.Name = "gbSearchField"
        Me.gbSearchField.Size = New System.Drawing.Size(440, 72)
        Me.gbSearchField.TabIndex = 7
        Me.gbSearchField.TabStop = False
        Me.gbSearchField.Text = "Search "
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
        'pnlResults
        '
        Me.pnlResults.Controls.Add(Me.sbFindStatus)
        Me.pnlResults.Controls.Add(Me.dgFind)
        Me.pnlResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlResults.DockPadding.All = 2
        Me.pnlResults.Location = New System.Drawing.Point(0, 120)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(552, 285)
        Me.pnlResults.TabIndex = 5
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
        Me.Controls.Add(Me.pnlResults)
        Me.Controls.Add(Me.pnlSearch)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDialogFind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Find"
        CType(Me.dgFind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSearch.ResumeLayout(False)
        Me.gbSearchField.ResumeLayout(False)
        Me.pnlResults.ResumeLayout(False)
        CType(Me.sbFindMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
