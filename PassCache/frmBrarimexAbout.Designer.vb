Partial Public Class frmBrarimexAbout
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
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents llWebSite As System.Windows.Forms.LinkLabel
    Friend WithEvents lblBrarimexAddress As System.Windows.Forms.Label
    Friend WithEvents lblBrarimex As System.Windows.Forms.Label
    Friend WithEvents lblDescrip As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlDescrip As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBrarimexAbout))
        Me.btnClose = New System.Windows.Forms.Button
        Me.llWebSite = New System.Windows.Forms.LinkLabel
        Me.lblBrarimexAddress = New System.Windows.Forms.Label
        Me.lblBrarimex = New System.Windows.Forms.Label
        Me.lblDescrip = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlDescrip = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlTop.SuspendLayout()
        Me.pnlDescrip.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(99, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(67, 23)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'llWebSite
        '
        Me.llWebSite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.llWebSite.Location = New System.Drawing.Point(16, 56)
        Me.llWebSite.Name = "llWebSite"
        Me.llWebSite.Size = New System.Drawing.Size(232, 24)
        Me.llWebSite.TabIndex = 13
        Me.llWebSite.TabStop = True
        Me.llWebSite.Text = "LinkLabel1"
        Me.llWebSite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBrarimexAddress
        '
        Me.lblBrarimexAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBrarimexAddress.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrarimexAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblBrarimexAddress.Location = New System.Drawing.Point(16, 40)
        Me.lblBrarimexAddress.Name = "lblBrarimexAddress"
        Me.lblBrarimexAddress.Size = New System.Drawing.Size(232, 23)
        Me.lblBrarimexAddress.TabIndex = 12
        Me.lblBrarimexAddress.Text = "Label1"
        Me.lblBrarimexAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBrarimex
        '
        Me.lblBrarimex.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBrarimex.Font = New System.Drawing.Font("Trebuchet MS", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrarimex.ForeColor = System.Drawing.Color.Blue
        Me.lblBrarimex.Location = New System.Drawing.Point(16, 16)
        Me.lblBrarimex.Name = "lblBrarimex"
        Me.lblBrarimex.Size = New System.Drawing.Size(232, 23)
        Me.lblBrarimex.TabIndex = 11
        Me.lblBrarimex.Text = "Label1"
        Me.lblBrarimex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDescrip
        '
        Me.lblDescrip.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDescrip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDescrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescrip.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescrip.ForeColor = System.Drawing.Color.Blue
        Me.lblDescrip.Location = New System.Drawing.Point(2, 2)
        Me.lblDescrip.Name = "lblDescrip"
        Me.lblDescrip.Size = New System.Drawing.Size(260, 185)
        Me.lblDescrip.TabIndex = 14
        Me.lblDescrip.Text = "Label1"
        Me.lblDescrip.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.llWebSite)
        Me.pnlTop.Controls.Add(Me.lblBrarimexAddress)
        Me.pnlTop.Controls.Add(Me.lblBrarimex)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(264, 96)
        Me.pnlTop.TabIndex = 15
        '
        'pnlDescrip
        '
        Me.pnlDescrip.Controls.Add(Me.lblDescrip)
        Me.pnlDescrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDescrip.DockPadding.All = 2
        Me.pnlDescrip.Location = New System.Drawing.Point(0, 96)
        Me.pnlDescrip.Name = "pnlDescrip"
        Me.pnlDescrip.Size = New System.Drawing.Size(264, 189)
        Me.pnlDescrip.TabIndex = 16
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 229)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(264, 56)
        Me.pnlBottom.TabIndex = 17
        '
        'frmBrarimexAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 285)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlDescrip)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBrarimexAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About The Brightfield Group"
        Me.TopMost = True
        Me.pnlTop.ResumeLayout(False)
        Me.pnlDescrip.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
