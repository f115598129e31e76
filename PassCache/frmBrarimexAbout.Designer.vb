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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBrarimexAbout))
        Me.btnClose = New System.Windows.Forms.Button
        Me.llWebSite = New System.Windows.Forms.LinkLabel
        Me.lblBrarimexAddress = New System.Windows.Forms.Label
        Me.lblBrarimex = New System.Windows.Forms.Label
        Me.lblDescrip = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.llWebSite)
        Me.Panel1.Controls.Add(Me.lblBrarimexAddress)
        Me.Panel1.Controls.Add(Me.lblBrarimex)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(264, 96)
        Me.Panel1.TabIndex = 15
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblDescrip)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.DockPadding.All = 2
        Me.Panel2.Location = New System.Drawing.Point(0, 96)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(264, 189)
        Me.Panel2.TabIndex = 16
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 229)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(264, 56)
        Me.Panel3.TabIndex = 17
        '
        'frmBrarimexAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 285)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBrarimexAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About The Brightfield Group"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
