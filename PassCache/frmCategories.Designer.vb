Partial Class frmCategories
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

    Friend WithEvents pnlBarLeft As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBarUser As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBarToday As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlBar As System.Windows.Forms.StatusBar
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents txtCategoryId As System.Windows.Forms.TextBox
    Friend WithEvents hpCatEdit As System.Windows.Forms.HelpProvider
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCategories))
        Me.pnlBar = New System.Windows.Forms.StatusBar
        Me.pnlBarLeft = New System.Windows.Forms.StatusBarPanel
        Me.pnlBarUser = New System.Windows.Forms.StatusBarPanel
        Me.pnlBarToday = New System.Windows.Forms.StatusBarPanel
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCategoryId = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.hpCatEdit = New System.Windows.Forms.HelpProvider
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBar
        '
        Me.pnlBar.Location = New System.Drawing.Point(0, 255)
        Me.pnlBar.Name = "pnlBar"
        Me.pnlBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlBarLeft, Me.pnlBarUser, Me.pnlBarToday})
        Me.pnlBar.ShowPanels = True
        Me.pnlBar.Size = New System.Drawing.Size(576, 22)
        Me.pnlBar.TabIndex = 0
        '
        'pnlBarLeft
        '
        Me.pnlBarLeft.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.pnlBarLeft.Width = 540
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
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.Location = New System.Drawing.Point(2, 2)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(140, 251)
        Me.ListBox1.TabIndex = 4
        Me.ListBox1.TabStop = False
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(88, 32)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(312, 20)
        Me.txtCategory.TabIndex = 0
        Me.txtCategory.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 23)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Category:"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Category Id:"
        '
        'txtCategoryId
        '
        Me.txtCategoryId.Location = New System.Drawing.Point(88, 8)
        Me.txtCategoryId.Name = "txtCategoryId"
        Me.txtCategoryId.ReadOnly = True
        Me.txtCategoryId.TabIndex = 7
        Me.txtCategoryId.TabStop = False
        Me.txtCategoryId.Text = "TextBox1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.DockPadding.All = 2
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(144, 255)
        Me.Panel1.TabIndex = 21
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(144, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 255)
        Me.Splitter1.TabIndex = 22
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnDelete)
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.btnNew)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtCategoryId)
        Me.Panel2.Controls.Add(Me.txtCategory)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(147, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(429, 255)
        Me.Panel2.TabIndex = 23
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
        Me.btnCancel.Location = New System.Drawing.Point(248, 64)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(168, 64)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(88, 64)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnNew
        '
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNew.Location = New System.Drawing.Point(8, 64)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "New"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(328, 64)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 26
        Me.btnClose.Text = "Close"
        '
        'frmCategories
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 277)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCategories"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
