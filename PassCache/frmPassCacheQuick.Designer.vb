Partial Class frmPassCacheQuick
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
        System.Windows.Forms.Application.Exit()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents pcqContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents pnlQuick As System.Windows.Forms.Panel
    Friend WithEvents siteListBox As System.Windows.Forms.ListBox
    Friend WithEvents mnuQuickFileSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSepRecord As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSepEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ntfyIconPassCache As System.Windows.Forms.NotifyIcon
    Friend WithEvents mnuQuickHelpSep As System.Windows.Forms.MenuItem
    Friend WithEvents cmNotify As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuShowPc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExitPc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPcHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenSite As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSepRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickEditRecs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickEditCategories As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickEditUsers As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickFind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickShowUserId As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConCopyUserId As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConCopyPassword As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConEditRecord As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConEditCategories As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConEditUser As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSepFind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBrarimexAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContextItemFind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuickEditSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConSepCopy As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPassCacheQuick))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuQuickFile = New System.Windows.Forms.MenuItem
        Me.mnuQuickNew = New System.Windows.Forms.MenuItem
        Me.mnuQuickFileSep = New System.Windows.Forms.MenuItem
        Me.mnuQuickExit = New System.Windows.Forms.MenuItem
        Me.mnuQuickEdit = New System.Windows.Forms.MenuItem
        Me.mnuQuickEditRecs = New System.Windows.Forms.MenuItem
        Me.mnuQuickEditCategories = New System.Windows.Forms.MenuItem
        Me.mnuQuickEditUsers = New System.Windows.Forms.MenuItem
        Me.mnuQuickEditSep = New System.Windows.Forms.MenuItem
        Me.mnuQuickFind = New System.Windows.Forms.MenuItem
        Me.mnuQuickView = New System.Windows.Forms.MenuItem
        Me.mnuQuickShowUserId = New System.Windows.Forms.MenuItem
        Me.mnuQuickRefresh = New System.Windows.Forms.MenuItem
        Me.mnuQuickHelp = New System.Windows.Forms.MenuItem
        Me.mnuPcHelp = New System.Windows.Forms.MenuItem
        Me.mnuQuickHelpSep = New System.Windows.Forms.MenuItem
        Me.mnuQuickAbout = New System.Windows.Forms.MenuItem
        Me.mnuBrarimexAbout = New System.Windows.Forms.MenuItem
        Me.pcqContextMenu = New System.Windows.Forms.ContextMenu
        Me.mnuOpenSite = New System.Windows.Forms.MenuItem
        Me.mnuConSepCopy = New System.Windows.Forms.MenuItem
        Me.mnuConCopyUserId = New System.Windows.Forms.MenuItem
        Me.mnuConCopyPassword = New System.Windows.Forms.MenuItem
        Me.mnuConSepRecord = New System.Windows.Forms.MenuItem
        Me.mnuConEditRecord = New System.Windows.Forms.MenuItem
        Me.mnuConAddNew = New System.Windows.Forms.MenuItem
        Me.mnuConSepEdit = New System.Windows.Forms.MenuItem
        Me.mnuConEditCategories = New System.Windows.Forms.MenuItem
        Me.mnuConEditUser = New System.Windows.Forms.MenuItem
        Me.mnuConHelp = New System.Windows.Forms.MenuItem
        Me.mnuConSepFind = New System.Windows.Forms.MenuItem
        Me.mnuContextItemFind = New System.Windows.Forms.MenuItem
        Me.mnuConSepRefresh = New System.Windows.Forms.MenuItem
        Me.mnuConRefresh = New System.Windows.Forms.MenuItem
        Me.pnlQuick = New System.Windows.Forms.Panel
        Me.siteListBox = New System.Windows.Forms.ListBox
        Me.ntfyIconPassCache = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmNotify = New System.Windows.Forms.ContextMenu
        Me.mnuShowPc = New System.Windows.Forms.MenuItem
        Me.mnuExitPc = New System.Windows.Forms.MenuItem
        Me.pnlQuick.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuickFile, Me.mnuQuickEdit, Me.mnuQuickView, Me.mnuQuickHelp})
        '
        'mnuQuickFile
        '
        Me.mnuQuickFile.Index = 0
        Me.mnuQuickFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuickNew, Me.mnuQuickFileSep, Me.mnuQuickExit})
        Me.mnuQuickFile.Text = "&File"
        '
        'mnuQuickNew
        '
        Me.mnuQuickNew.Index = 0
        Me.mnuQuickNew.Text = "New..."
        '
        'mnuQuickFileSep
        '
        Me.mnuQuickFileSep.Index = 1
        Me.mnuQuickFileSep.Text = "-"
        '
        'mnuQuickExit
        '
        Me.mnuQuickExit.Index = 2
        Me.mnuQuickExit.Text = "Exit"
        '
        'mnuQuickEdit
        '
        Me.mnuQuickEdit.Index = 1
        Me.mnuQuickEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuickEditRecs, Me.mnuQuickEditCategories, Me.mnuQuickEditUsers, Me.mnuQuickEditSep, Me.mnuQuickFind})
        Me.mnuQuickEdit.Text = "&Edit"
        '
        'mnuQuickEditRecs
        '
        Me.mnuQuickEditRecs.Index = 0
        Me.mnuQuickEditRecs.Text = "Edit Records..."
        '
        'mnuQuickEditCategories
        '
        Me.mnuQuickEditCategories.Index = 1
        Me.mnuQuickEditCategories.Text = "Edit Categories..."
        '
        'mnuQuickEditUsers
        '
        Me.mnuQuickEditUsers.Index = 2
        Me.mnuQuickEditUsers.Text = "Edit Users..."
        '
        'mnuQuickEditSep
        '
        Me.mnuQuickEditSep.Index = 3
        Me.mnuQuickEditSep.Text = "-"
        '
        'mnuQuickFind
        '
        Me.mnuQuickFind.Index = 4
        Me.mnuQuickFind.Text = "Find..."
        '
        'mnuQuickView
        '
        Me.mnuQuickView.Index = 2
        Me.mnuQuickView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuickShowUserId, Me.mnuQuickRefresh})
        Me.mnuQuickView.Text = "&View"
        '
        'mnuQuickShowUserId
        '
        Me.mnuQuickShowUserId.Checked = True
        Me.mnuQuickShowUserId.Index = 0
        Me.mnuQuickShowUserId.Text = "Show User Id"
        '
        'mnuQuickRefresh
        '
        Me.mnuQuickRefresh.Index = 1
        Me.mnuQuickRefresh.Text = "Refresh List"
        '
        'mnuQuickHelp
        '
        Me.mnuQuickHelp.Index = 3
        Me.mnuQuickHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPcHelp, Me.mnuQuickHelpSep, Me.mnuQuickAbout, Me.mnuBrarimexAbout})
        Me.mnuQuickHelp.Text = "&Help"
        '
        'mnuPcHelp
        '
        Me.mnuPcHelp.Index = 0
        Me.mnuPcHelp.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuPcHelp.Text = "Pass Cache Help..."
        '
        'mnuQuickHelpSep
        '
        Me.mnuQuickHelpSep.Index = 1
        Me.mnuQuickHelpSep.Text = "-"
        '
        'mnuQuickAbout
        '
        Me.mnuQuickAbout.Index = 2
        Me.mnuQuickAbout.Text = "About PassCache..."
        '
        'mnuBrarimexAbout
        '
        Me.mnuBrarimexAbout.Index = 3
        Me.mnuBrarimexAbout.Text = "About The Quavatix Group..."
        '
        'pcqContextMenu
        '
        Me.pcqContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpenSite, Me.mnuConSepCopy, Me.mnuConCopyUserId, Me.mnuConCopyPassword, Me.mnuConSepRecord, Me.mnuConEditRecord, Me.mnuConAddNew, Me.mnuConSepEdit, Me.mnuConEditCategories, Me.mnuConEditUser, Me.mnuConHelp, Me.mnuConSepFind, Me.mnuContextItemFind, Me.mnuConSepRefresh, Me.mnuConRefresh})
        '
        'mnuOpenSite
        '
        Me.mnuOpenSite.Index = 0
        Me.mnuOpenSite.Text = "Open Site..."
        '
        'mnuConSepCopy
        '
        Me.mnuConSepCopy.Index = 1
        Me.mnuConSepCopy.Text = "-"
        '
        'mnuConCopyUserId
        '
        Me.mnuConCopyUserId.Index = 2
        Me.mnuConCopyUserId.Text = "Copy User Id"
        '
        'mnuConCopyPassword
        '
        Me.mnuConCopyPassword.Index = 3
        Me.mnuConCopyPassword.Text = "Copy Password"
        '
        'mnuConSepRecord
        '
        Me.mnuConSepRecord.Index = 4
        Me.mnuConSepRecord.Text = "-"
        '
        'mnuConEditRecord
        '
        Me.mnuConEditRecord.Index = 5
        Me.mnuConEditRecord.Text = "Edit Record..."
        '
        'mnuConAddNew
        '
        Me.mnuConAddNew.Index = 6
        Me.mnuConAddNew.Text = "Add New..."
        '
        'mnuConSepEdit
        '
        Me.mnuConSepEdit.Index = 7
        Me.mnuConSepEdit.Text = "-"
        '
        'mnuConEditCategories
        '
        Me.mnuConEditCategories.Index = 8
        Me.mnuConEditCategories.Text = "Edit Categories..."
        '
        'mnuConEditUser
        '
        Me.mnuConEditUser.Index = 9
        Me.mnuConEditUser.Text = "Edit Users..."
        '
        'mnuConHelp
        '
        Me.mnuConHelp.Index = 10
        Me.mnuConHelp.Text = "Help..."
        '
        'mnuConSepFind
        '
        Me.mnuConSepFind.Index = 11
        Me.mnuConSepFind.Text = "-"
        '
        'mnuContextItemFind
        '
        Me.mnuContextItemFind.Index = 12
        Me.mnuContextItemFind.Text = "Find..."
        '
        'mnuConSepRefresh
        '
        Me.mnuConSepRefresh.Index = 13
        Me.mnuConSepRefresh.Text = "-"
        '
        'mnuConRefresh
        '
        Me.mnuConRefresh.Index = 14
        Me.mnuConRefresh.Text = "Refresh List"
        '
        'pnlQuick
        '
        Me.pnlQuick.Controls.Add(Me.siteListBox)
        Me.pnlQuick.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuick.DockPadding.All = 2
        Me.pnlQuick.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuick.Name = "pnlQuick"
        Me.pnlQuick.Size = New System.Drawing.Size(292, 273)
        Me.pnlQuick.TabIndex = 0
        '
        'siteListBox
        '
        Me.siteListBox.ContextMenu = Me.pcqContextMenu
        Me.siteListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.siteListBox.Location = New System.Drawing.Point(2, 2)
        Me.siteListBox.Name = "siteListBox"
        Me.siteListBox.Size = New System.Drawing.Size(288, 264)
        Me.siteListBox.TabIndex = 0
        '
        'ntfyIconPassCache
        '
        Me.ntfyIconPassCache.ContextMenu = Me.cmNotify
        Me.ntfyIconPassCache.Icon = CType(resources.GetObject("ntfyIconPassCache.Icon"), System.Drawing.Icon)
        Me.ntfyIconPassCache.Text = "Pass Cache"
        Me.ntfyIconPassCache.Visible = True
        '
        'cmNotify
        '
        Me.cmNotify.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowPc, Me.mnuExitPc})
        '
        'mnuShowPc
        '
        Me.mnuShowPc.Index = 0
        Me.mnuShowPc.Text = "Show Pass Cache..."
        '
        'mnuExitPc
        '
        Me.mnuExitPc.Index = 1
        Me.mnuExitPc.Text = "Exit Pass Cache"
        '
        'frmPassCacheQuick
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.pnlQuick)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Name = "frmPassCacheQuick"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Pass Cache"
        Me.TopMost = True
        Me.pnlQuick.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
