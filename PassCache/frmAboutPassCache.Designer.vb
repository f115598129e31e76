Partial Class frmAboutPassCache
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
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblBrarimex As System.Windows.Forms.Label
    Friend WithEvents lblBrarimexAddress As System.Windows.Forms.Label
    Friend WithEvents pnlCopyright As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbCopyright As System.Windows.Forms.StatusBar
    Friend WithEvents lblUserMode As System.Windows.Forms.Label
    Friend WithEvents llWebSite As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSerialNum As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAboutPassCache))
        Me.btnClose = New System.Windows.Forms.Button
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblBrarimex = New System.Windows.Forms.Label
        Me.lblBrarimexAddress = New System.Windows.Forms.Label
        Me.llWebSite = New System.Windows.Forms.LinkLabel
        Me.sbCopyright = New System.Windows.Forms.StatusBar
        Me.pnlCopyright = New System.Windows.Forms.StatusBarPanel
        Me.lblSerialNum = New System.Windows.Forms.Label
        Me.lblUserMode = New System.Windows.Forms.Label
        CType(Me.pnlCopyright, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Location = New System.Drawing.Point(160, 208)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'pbLogo
        '
        Me.pbLogo.Image = CType(resources.GetObject("pbLogo.Image"), System.Drawing.Image)
        Me.pbLogo.Location = New System.Drawing.Point(8, 8)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(100, 88)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbLogo.TabIndex = 1
        Me.pbLogo.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblTitle.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle.Location = New System.Drawing.Point(120, 16)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(232, 23)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Label1"
        '
        'lblVersion
        '
        Me.lblVersion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblVersion.Location = New System.Drawing.Point(120, 48)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(56, 23)
        Me.lblVersion.TabIndex = 5
        Me.lblVersion.Text = "Label4"
        '
        'lblBrarimex
        '
        Me.lblBrarimex.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblBrarimex.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrarimex.ForeColor = System.Drawing.Color.Blue
        Me.lblBrarimex.Location = New System.Drawing.Point(80, 112)
        Me.lblBrarimex.Name = "lblBrarimex"
        Me.lblBrarimex.Size = New System.Drawing.Size(232, 23)
        Me.lblBrarimex.TabIndex = 8
        Me.lblBrarimex.Text = "Label1"
        Me.lblBrarimex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBrarimexAddress
        '
        Me.lblBrarimexAddress.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblBrarimexAddress.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrarimexAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblBrarimexAddress.Location = New System.Drawing.Point(80, 136)
        Me.lblBrarimexAddress.Name = "lblBrarimexAddress"
        Me.lblBrarimexAddress.Size = New System.Drawing.Size(232, 23)
        Me.lblBrarimexAddress.TabIndex = 9
        Me.lblBrarimexAddress.Text = "Label1"
        Me.lblBrarimexAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'llWebSite
        '
        Me.llWebSite.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.llWebSite.Location = New System.Drawing.Point(80, 160)
        Me.llWebSite.Name = "llWebSite"
        Me.llWebSite.Size = New System.Drawing.Size(232, 23)
        Me.llWebSite.TabIndex = 10
        Me.llWebSite.TabStop = True
        Me.llWebSite.Text = "LinkLabel1"
        Me.llWebSite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sbCopyright
        '
        Me.sbCopyright.Location = New System.Drawing.Point(0, 251)
        Me.sbCopyright.Name = "sbCopyright"
        Me.sbCopyright.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlCopyright})
        Me.sbCopyright.ShowPanels = True
        Me.sbCopyright.Size = New System.Drawing.Size(392, 22)
        Me.sbCopyright.TabIndex = 11
        '
        'pnlCopyright
        '
        Me.pnlCopyright.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlCopyright.Width = 376
        '
        'lblSerialNum
        '
        Me.lblSerialNum.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblSerialNum.Location = New System.Drawing.Point(120, 72)
        Me.lblSerialNum.Name = "lblSerialNum"
        Me.lblSerialNum.Size = New System.Drawing.Size(240, 23)
        Me.lblSerialNum.TabIndex = 12
        Me.lblSerialNum.Text = "Label4"
        '
        'lblUserMode
        '
        Me.lblUserMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblUserMode.Location = New System.Drawing.Point(176, 48)
        Me.lblUserMode.Name = "lblUserMode"
        Me.lblUserMode.Size = New System.Drawing.Size(176, 23)
        Me.lblUserMode.TabIndex = 13
        Me.lblUserMode.Text = "Label4"
        '
        'frmAboutPassCache
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(392, 273)
        Me.Controls.Add(Me.lblUserMode)
        Me.Controls.Add(Me.lblSerialNum)
        Me.Controls.Add(Me.sbCopyright)
        Me.Controls.Add(Me.llWebSite)
        Me.Controls.Add(Me.lblBrarimexAddress)
        Me.Controls.Add(Me.lblBrarimex)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutPassCache"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Pass Cache"
        Me.TopMost = True
        CType(Me.pnlCopyright, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
