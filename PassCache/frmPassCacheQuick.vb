' A quick-access window lists the signed-in user's stored site logins and lives in the
' notification area when closed. On load it places itself near the bottom-right of the primary
' screen, loads the global object, binds the user's records to the list box, and subscribes to the
' edit form's PassCacheUpdated event so saved edits reload the list. Menu items open
' single-instance editor, category and user windows, copy the selected record's login or password
' to the clipboard, launch its web site, or select a record picked in a find dialog. Closing only
' hides the form behind the tray icon unless mExitSystem is set, which the tray Exit item, the
' end-session window message and the SessionEnding event do.
Imports quaroVio
Imports obmeVex

Public Class frmPassCacheQuick

    ''' <summary>
    ''' Subscribing to SystemEvents.SessionEnding lets logoff or shutdown set the exit flag, so the
    ''' Closing handler stops cancelling the close.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SessionEnding
    End Sub

#Region " Implementation Code "
    ''' <summary>
    ''' Filled once by LoadGlobal; its BrarimexUserId selects whose records FillListBox fetches, and
    ''' its user supplies the window title.
    ''' </summary>
    Private theGlobal As BrarimexPassCacheGlobal
    Private theUser As brarimexUser
    ''' <summary>
    ''' Bound as the list box DataSource; GetListBoxIndex indexes it by row, so it must stay the
    ''' same instance that is bound.
    ''' </summary>
    Private mPcList As passCacheList
    Private mPcMgr As passCacheMgr
    Private Const systemIdNumber As Integer = 1
    ''' <summary>
    ''' While False, Closing hides the form to the tray instead of letting it close.
    ''' </summary>
    Private mExitSystem As Boolean = False
    ''' <summary>
    ''' Each child window is created once and reused; a hidden instance is shown again rather than
    ''' rebuilt.
    ''' </summary>
    Private mFrmPassCache As frmPassCache
    Private mFrmCategories As frmCategories
    Private mFrmUser As frmUsers
    ''' <summary>
    ''' Message number compared with incoming messages in WndProc.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11
#End Region

    Private Sub frmPassCacheQuick_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tScreen As Screen = Screen.PrimaryScreen()
        Dim newLoc As New Point
        ' Example: with a working area whose Right is 1920 and Bottom is 1040 and a 300 by 400
        ' form, the form lands at (1610, 630), 10 pixels in from the corner.
        With tScreen.WorkingArea
            newLoc.X = .Right - Me.Size.Width - 10
            newLoc.Y = .Bottom - Me.Size.Height - 10
        End With

        Me.Location = newLoc

        ' Initialize must run before the title is set because it fills theGlobal; if loading fails
        ' it throws out of this Load handler and the title is never set.
        Initialize()
        Me.Text = "PassCache - " & CType(theGlobal.BrarimexUser, passCacheUser).UserName
        ' The tray icon is hidden while the window is visible; Closing and the tray handlers swap
        ' the two.
        ntfyIconPassCache.Visible = False

    End Sub

    Private Sub Initialize()
        ' Because the edit form is created here, OpenEditForm takes its hidden or visible branch
        ' rather than the one that creates and subscribes.
        If LoadGlobal() Then
            FillListBox()
            mFrmPassCache = New frmPassCache
            AddHandler mFrmPassCache.PassCacheUpdated, AddressOf PassCacheRecordUpdates
        Else
            Throw New BrarimexException("Error loading global within frmPassCacheQuickLoad.  Contact The Quavatix Group for assistance.")
        End If
    End Sub

    Private Sub FillListBox()
        ' Only records belonging to the global object's user id are fetched; each call replaces
        ' mPcList and rebinds the list box.
        mPcList = mPcMgr.GetPassCacheList(CInt(theGlobal.BrarimexUserId))
        With siteListBox
            .DataSource = mPcList
            ' The menu check chooses which display member the rows show; ValueMember ties each row
            ' to its RecordId.
            If mnuQuickShowUserId.Checked Then
                .DisplayMember = "GetDisplayStringPlusUserId"
            Else
                .DisplayMember = "GetDisplayString"
            End If
            .ValueMember = "RecordId"
        End With
    End Sub

    ''' <summary>
    ''' A BrarimexUserId above 0 is taken as proof that the global object was built for a signed-in user.
    ''' </summary>
    Private Function LoadGlobal() As Boolean
        Dim result As Boolean = False
        ' determine if Global has been instantiated
        If theGlobal Is Nothing Then
            ' if not, go get the global object
            theGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal()
            ' Use BrarimexUserId to ensure that the Global has been built successfully
            If theGlobal.BrarimexUserId > 0 Then
                result = True
                ' The manager and an empty list are created only after the user id check passes;
                ' FillListBox later replaces the list with the fetched one.
                mPcMgr = New passCacheMgr
                mPcList = New passCacheList
            Else
                result = False
            End If
        Else
            mPcMgr = New passCacheMgr
            mPcList = New passCacheList
        End If
        Return result
    End Function

    Private Sub mnuQuickEditRecs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickEditRecs.Click
        ' Opens the editor in edit mode with the default record id 0 rather than a selected
        ' record.
        OpenEditForm(False)
    End Sub

    Private Sub mnuConEditRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEditRecord.Click
        ' With a selected row the editor opens on that record; with no selection it opens for a
        ' new record. The list is reloaded right after the editor appears and again when the
        ' editor raises its update event.
        If Me.siteListBox.SelectedIndex > -1 Then
            OpenEditForm(False, CInt(CType(siteListBox.SelectedItem, obmeVex.passCache).RecordId))
        Else
            OpenEditForm(True)
        End If
        FillListBox()
    End Sub

    Private Sub mnuConRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConRefresh.Click
        RefreshList()
    End Sub

    ''' <summary>
    ''' Public way to reload the list; both refresh menus and the edit form's update event go
    ''' through it.
    ''' </summary>
    Public Sub RefreshList()
        FillListBox()
    End Sub

    Private Sub mnuQuickRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickRefresh.Click
        RefreshList()
    End Sub

    Private Sub mnuQuickEditCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickEditCategories.Click
        OpenCategoriesForm()
    End Sub

    ''' <summary>
    ''' Creates the categories window on first use, reshows it when hidden, or brings it forward
    ''' when already visible.
    ''' </summary>
    Private Sub OpenCategoriesForm()
        If mFrmCategories Is Nothing Then
            mFrmCategories = New frmCategories
            mFrmCategories.Show()
        ElseIf Not mFrmCategories.Visible Then
            mFrmCategories.Show()
        Else
            mFrmCategories.Focus()
        End If
    End Sub

    Private Sub mnuConEditCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEditCategories.Click
        OpenCategoriesForm()
    End Sub

    Private Sub mnuQuickEditUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickEditUsers.Click
        OpenUserForm()
    End Sub

    ''' <summary>
    ''' Same three-way choice as OpenCategoriesForm, for the users window.
    ''' </summary>
    Private Sub OpenUserForm()
        If mFrmUser Is Nothing Then
            mFrmUser = New frmUsers
            mFrmUser.Show()
        ElseIf Not mFrmUser.Visible Then
            mFrmUser.Show()
        Else
            mFrmUser.Focus()
        End If
    End Sub

    Private Sub mnuConEditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEditUser.Click
        OpenUserForm()
    End Sub

    ''' <summary>
    ''' forAdd sets AddNewFlag; otherwise pcRecordId becomes CurrentRecordId. Each branch sets the
    ''' mode before Show or Focus, and the update handler is attached only when the form is created,
    ''' so a reused instance is not subscribed twice.
    ''' </summary>
    Private Sub OpenEditForm(ByVal forAdd As Boolean, Optional ByVal pcRecordId As Integer = 0)
        If mFrmPassCache Is Nothing Then
            mFrmPassCache = New frmPassCache
            If forAdd Then
                mFrmPassCache.AddNewFlag = True
            Else
                mFrmPassCache.CurrentRecordId = pcRecordId
            End If
            mFrmPassCache.Show()
            AddHandler mFrmPassCache.PassCacheUpdated, AddressOf PassCacheRecordUpdates
        ElseIf Not mFrmPassCache.Visible Then
            If forAdd Then
                mFrmPassCache.AddNewFlag = True
            Else
                mFrmPassCache.CurrentRecordId = pcRecordId
            End If
            mFrmPassCache.Show()
        Else
            If forAdd Then
                mFrmPassCache.AddNewFlag = True
            Else
                mFrmPassCache.CurrentRecordId = pcRecordId
            End If
            mFrmPassCache.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Any update from the editor reloads the whole list; the event arguments are not read.
    ''' </summary>
    Private Sub PassCacheRecordUpdates(ByVal sender As Object, ByVal e As PassCacheUpdatedArgs)
        RefreshList()
    End Sub

    Private Sub mnuQuickNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickNew.Click
        OpenEditFormForAdd()
        FillListBox()
    End Sub

    Private Sub OpenEditFormForAdd()
        OpenEditForm(True)
    End Sub

    Private Sub mnuConAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAddNew.Click
        OpenEditFormForAdd()
        FillListBox()
    End Sub

    Private Sub mnuQuickExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickExit.Click
        ' Unless mExitSystem is already set, the Closing handler cancels this close and the form
        ' goes to the tray.
        Me.Close()
    End Sub

    Private Sub mnuQuickAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickAbout.Click
        Dim about As New frmAboutPassCache
        about.ShowDialog()
    End Sub

    Private Sub mnuBrarimexAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBrarimexAbout.Click
        Dim about As New frmBrarimexAbout
        about.ShowDialog()
    End Sub

    Private Sub mnuQuickShowUserId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickShowUserId.Click
        ' The check is toggled here, then the list is rebound because FillListBox reads the check
        ' to choose the display member.
        If mnuQuickShowUserId.Checked Then
            mnuQuickShowUserId.Checked = False
        Else
            mnuQuickShowUserId.Checked = True
        End If
        FillListBox()
    End Sub

    Private Sub mnuConCopyUserId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCopyUserId.Click
        If siteListBox.SelectedIndex > -1 Then
            ' With nothing selected the menu does nothing; otherwise the selected record's LogIn
            ' text is put on the clipboard.
            System.Windows.Forms.Clipboard.SetDataObject(CStr(CType(siteListBox.SelectedItem, obmeVex.passCache).LogIn))
        End If
    End Sub

    Private Sub mnuConCopyPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCopyPassword.Click
        If siteListBox.SelectedIndex > -1 Then
            System.Windows.Forms.Clipboard.SetDataObject(CStr(CType(siteListBox.SelectedItem, obmeVex.passCache).Password))
        End If
    End Sub

    Private Sub siteListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles siteListBox.DoubleClick
        OpenSelectedSite()
    End Sub

    Private Sub OpenSelectedSite()
        If siteListBox.SelectedIndex > -1 Then
            ' The stored WebSite text is handed to Process.Start, so the shell opens it with
            ' whatever program is associated; any failure to start ends in the error box.
            Dim siteToLaunch As String = CStr(CType(siteListBox.SelectedItem, obmeVex.passCache).WebSite)
            Try
                System.Diagnostics.Process.Start(siteToLaunch)
            Catch ex As Exception
                MessageBox.Show("Program is not installed or cannot be started.  If you think this is an error, please contact Support at The Quavatix Group (support@helpdesk.example).", "Program Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub mnuPcHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPcHelp.Click, mnuConHelp.Click
        ' The help file is expected in a Help folder under the executable's startup directory and
        ' opens through the .chm association.
        Dim helpFile As String = Application.StartupPath & "\Help\pcHelp.chm"
        Try
            System.Diagnostics.Process.Start(helpFile)
        Catch ex As Exception
            MessageBox.Show("Pass Cache Help (pchelp.chm) cannot be found.  Please contact Support at The Quavatix Group (support@helpdesk.example).", "Help File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuQuickFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickFind.Click
        OpenFindForm()
    End Sub

    Private Sub OpenFindForm()
        Dim findForm As New frmDialogFind
        findForm.ClickCloses = True
        Dim selectedRecordId As Integer = 0
        ' The find dialog is modal, so SelectedRecord is read only after it closes, and
        ' GetListBoxIndex turns that id into a row.
        findForm.ShowDialog()
        selectedRecordId = CInt(findForm.SelectedRecord)
        siteListBox.SelectedIndex = GetListBoxIndex(selectedRecordId)
    End Sub

    Private Sub mnuContextItemFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextItemFind.Click
        OpenFindForm()
    End Sub

    ''' <summary>
    ''' This relies on the list box being bound to mPcList in the same order, so row i is mPcList
    ''' item i. With no match, the loop ends without Return and yields 0, so the first row is
    ''' selected; an empty list yields -1, which selects nothing.
    ''' </summary>
    Private Function GetListBoxIndex(ByVal recIdIn As Object) As Integer
        If Me.siteListBox.Items.Count = 0 Then Return -1
        For i As Integer = 0 To Me.siteListBox.Items.Count - 1
            If Me.mPcList.Item(i).RecordId = recIdIn Then
                Return i
            End If
        Next
    End Function

    Private Sub ntfyIconPassCache_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ntfyIconPassCache.Click
        ' Clicking the tray icon hides it and restores the window.
        ntfyIconPassCache.Visible = False
        Me.Show()
    End Sub

    Private Sub frmPassCacheQuick_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling keeps the form and its child windows alive while only the tray icon is shown.
        If mExitSystem = False Then
            ntfyIconPassCache.Visible = True
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Private Sub mnuShowPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowPc.Click
        ntfyIconPassCache.Visible = False
        Me.Show()
    End Sub

    ''' <summary>
    ''' The close waits until the tray icon has finished its mouse-up, whose Click handler still
    ''' uses the form (Mono raises that Click after this menu item's).
    ''' </summary>
    Private Sub mnuExitPc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExitPc.Click
        mExitSystem = True
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' On an end-session query the exit flag is set first so the Closing handler lets the form
        ' close during Application.Exit; the message still goes on to the base WndProc.
        If m.Msg = WM_QUERYENDSESSION Then
            mExitSystem = True
            Application.Exit()
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Sets the exit flag and exits, the same as the end-session message in WndProc, for the
    ''' SessionEnding event subscribed in the constructor.
    ''' </summary>
    Private Sub SessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        mExitSystem = True
        Application.Exit()
    End Sub

    Private Sub mnuOpenSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenSite.Click
        OpenSelectedSite()
    End Sub
End Class
