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
    Friend WithEvents lbCategories As System.Windows.Forms.ListBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents lblCategoryId As System.Windows.Forms.Label
    Friend WithEvents pnlListCategories As System.Windows.Forms.Panel
    Friend WithEvents splCategories As System.Windows.Forms.Splitter
    Friend WithEvents pnlEditCategory As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pbBrarimex As System.Windows.Forms.PictureBox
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
        Me.lbCategories = New System.Windows.Forms.ListBox
        Me.txtCategory = New System.Windows.Forms.TextBox
        Me.lblCategory = New System.Windows.Forms.Label
        Me.lblCategoryId = New System.Windows.Forms.Label
        Me.txtCategoryId = New System.Windows.Forms.TextBox
        Me.pnlListCategories = New System.Windows.Forms.Panel
        Me.splCategories = New System.Windows.Forms.Splitter
        Me.pnlEditCategory = New System.Windows.Forms.Panel
        Me.pbBrarimex = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.hpCatEdit = New System.Windows.Forms.HelpProvider
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlListCategories.SuspendLayout()
        Me.pnlEditCategory.SuspendLayout()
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
        'lbCategories
        '
        Me.lbCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbCategories.Location = New System.Drawing.Point(2, 2)
        Me.lbCategories.Name = "lbCategories"
        Me.lbCategories.Size = New System.Drawing.Size(140, 251)
        Me.lbCategories.TabIndex = 4
        Me.lbCategories.TabStop = False
        '
        'txtCategory
        '
        Me.txtCategory.Location = New System.Drawing.Point(88, 32)
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(312, 20)
        Me.txtCategory.TabIndex = 0
        Me.txtCategory.Text = "TextBox1"
        '
        'lblCategory
        '
        Me.lblCategory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCategory.Location = New System.Drawing.Point(8, 32)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(80, 23)
        Me.lblCategory.TabIndex = 6
        Me.lblCategory.Text = "Category:"
        '
        'lblCategoryId
        '
        Me.lblCategoryId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCategoryId.Location = New System.Drawing.Point(8, 8)
        Me.lblCategoryId.Name = "lblCategoryId"
        Me.lblCategoryId.Size = New System.Drawing.Size(80, 23)
        Me.lblCategoryId.TabIndex = 8
        Me.lblCategoryId.Text = "Category Id:"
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
        'pnlListCategories
        '
        Me.pnlListCategories.Controls.Add(Me.lbCategories)
        Me.pnlListCategories.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlListCategories.DockPadding.All = 2
        Me.pnlListCategories.Location = New System.Drawing.Point(0, 0)
        Me.pnlListCategories.Name = "pnlListCategories"
        Me.pnlListCategories.Size = New System.Drawing.Size(144, 255)
        Me.pnlListCategories.TabIndex = 21
        '
        'splCategories
        '
        Me.splCategories.Location = New System.Drawing.Point(144, 0)
        Me.splCategories.Name = "splCategories"
        Me.splCategories.Size = New System.Drawing.Size(3, 255)
        Me.splCategories.TabIndex = 22
        Me.splCategories.TabStop = False
        '
        'pnlEditCategory
        '
        Me.pnlEditCategory.Controls.Add(Me.btnClose)
        Me.pnlEditCategory.Controls.Add(Me.pbBrarimex)
        Me.pnlEditCategory.Controls.Add(Me.btnCancel)
        Me.pnlEditCategory.Controls.Add(Me.btnDelete)
        Me.pnlEditCategory.Controls.Add(Me.btnSave)
        Me.pnlEditCategory.Controls.Add(Me.btnNew)
        Me.pnlEditCategory.Controls.Add(Me.lblCategory)
        Me.pnlEditCategory.Controls.Add(Me.lblCategoryId)
        Me.pnlEditCategory.Controls.Add(Me.txtCategoryId)
        Me.pnlEditCategory.Controls.Add(Me.txtCategory)
        Me.pnlEditCategory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEditCategory.Location = New System.Drawing.Point(147, 0)
        Me.pnlEditCategory.Name = "pnlEditCategory"
        Me.pnlEditCategory.Size = New System.Drawing.Size(429, 255)
        Me.pnlEditCategory.TabIndex = 23
        '
        'pbBrarimex
        '
        Me.pbBrarimex.Image = CType(resources.GetObject("pbBrarimex.Image"), System.Drawing.Image)
        Me.pbBrarimex.Location = New System.Drawing.Point(352, 328)
        Me.pbBrarimex.Name = "pbBrarimex"
        Me.pbBrarimex.Size = New System.Drawing.Size(48, 40)
        Me.pbBrarimex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbBrarimex.TabIndex = 25
        Me.pbBrarimex.TabStop = False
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
        Me.Controls.Add(Me.pnlEditCategory)
        Me.Controls.Add(Me.splCategories)
        Me.Controls.Add(Me.pnlListCategories)
        Me.Controls.Add(Me.pnlBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCategories"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.pnlBarLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlBarToday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlListCategories.ResumeLayout(False)
        Me.pnlEditCategory.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
