' Edits the password cache records of the logged-on user. A list box bound to a passCacheList from
' passCacheMgr drives the text boxes, and Save, Delete and Import write through the record
' objects, rebind the list and raise PassCacheUpdated. mNewRecord decides whether Save builds a
' new record or updates the selected one; selection changes, Cancel, and successful saves or
' deletes clear it. CurrentRecordId and AddNewFlag may be set before the form loads, and Load
' applies them once the list is bound and mFormIsLoaded is set. Closing hides the form instead of
' closing it unless CloseForm was called with True.
Option Strict Off
Option Explicit On 

Imports obmeVex
Imports quaroVio
Imports System.ComponentModel

Public Class frmPassCache
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once by Initialize and read for the user id, status bar text and parameter values such
    ''' as ShowPassword and the default login fields.
    ''' </summary>
    Dim theGlobal As BrarimexPassCacheGlobal
    Dim theUser As BrarimexUser
    ''' <summary>
    ''' Replaced on every LoadListBox call and used as the list box's data source, so the list items
    ''' are the records the screen edits.
    ''' </summary>
    Dim mPcList As passCacheList
    Dim mPcMgr As passCacheMgr
    Const systemIdNumber As Integer = 1

    ''' <summary>
    ''' True while the screen holds a record that has not been saved yet, so SaveChanges creates a
    ''' record instead of updating the selected one.
    ''' </summary>
    Dim mNewRecord As Boolean = False
    ''' <summary>
    ''' Holds the last id assigned through CurrentRecordId; selection changes in the list do not
    ''' update it.
    ''' </summary>
    Dim mCurrentRecord As Integer = 0
    ''' <summary>
    ''' Set at the end of Load; the property setters only touch the controls after this is True.
    ''' </summary>
    Dim mFormIsLoaded As Boolean = False
    ''' <summary>
    ''' A pending request to start a new record. While it is set, AddNewRecord skips the save
    ''' prompt, and AddNewRecord clears it on every path.
    ''' </summary>
    Dim mAddNewRecord As Boolean = False
    ''' <summary>
    ''' Set by CloseForm so the Closing handler lets the form really close.
    ''' </summary>
    Dim mSystemClosing As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The order matters: Initialize must run before theGlobal is read, and categories must be
    ''' bound before the list, because binding the list selects a record and LoadScreenFields then
    ''' sets the combo's SelectedValue.
    ''' </summary>
    Private Sub frmPassCache_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Initialize()

        pnlBarLeft.Text = theGlobal.BrarimexSystemName & " - " & theGlobal.BrarimexSystemVersion & " - " & theGlobal.BrarimexSystemRelease
        pnlBarToday.Text = Today.ToShortDateString
        pnlBarUser.Text = theGlobal.BrarimexUserFullName & " - (" & theGlobal.BrarimexUserLogon & ")"

        LoadHelpStrings()

        ' CType throws if the global user object is not a passCacheUser.
        Me.Text = "PassCache Edit - " & CType(theGlobal.BrarimexUser, passCacheUser).UserName


        LoadCategoryCombo()
        LoadListBox()

        ' An id given through CurrentRecordId before loading is applied here; zero means no id was
        ' requested.
        If mCurrentRecord > 0 Then lbRecords.SelectedValue = mCurrentRecord

        ' The menu checkmark and the password box start out in step with the ShowPassword
        ' parameter, and mnuShowPassword_Click keeps them in step after that.
        If CType(theGlobal.GetParameterValue("ShowPassword"), Boolean) = True Then
            mnuShowPassword.Checked = True
            txtPassword.Visible = True
        Else
            mnuShowPassword.Checked = False
            txtPassword.Visible = False
        End If

        ' Set before the pending new-record request runs, so property setters called from now on
        ' act at once.
        mFormIsLoaded = True

        ' Because mAddNewRecord is True here, AddNewRecord starts a blank record without asking to
        ' save.
        If mAddNewRecord Then AddNewRecord()

    End Sub


    ''' <summary>
    ''' Registers the text shown by the HelpProvider when the user asks for help on each field.
    ''' </summary>
    Private Sub LoadHelpStrings()
        hpPassCacheEdit.SetHelpString(txtTarget, "Description of the target for this record.")
        hpPassCacheEdit.SetShowHelp(txtTarget, True)

        hpPassCacheEdit.SetHelpString(cmbCategory, "Category for this site.  Will be used for sort and search.")
        hpPassCacheEdit.SetShowHelp(cmbCategory, True)

        hpPassCacheEdit.SetHelpString(txtLogin, "Login for the site.  Paired with the password, allows entry or usage of the target.")
        hpPassCacheEdit.SetShowHelp(txtLogin, True)

        hpPassCacheEdit.SetHelpString(txtPassword, "Password for the site. Paired with the Login, allows entry or usage of the target.")
        hpPassCacheEdit.SetShowHelp(txtPassword, True)

        hpPassCacheEdit.SetHelpString(txtAnswer, "Stores the answer to an identifying question.  Commonly used to identify the user when a password has been forgotten.  For instance, this might be the answer to the question 'What is your mother's maiden name?'")
        hpPassCacheEdit.SetShowHelp(txtAnswer, True)

        hpPassCacheEdit.SetHelpString(txtUserName, "User name for the site.")
        hpPassCacheEdit.SetShowHelp(txtUserName, True)

        hpPassCacheEdit.SetHelpString(txtEmail, "Email address used at the target.")
        hpPassCacheEdit.SetShowHelp(txtEmail, True)

        hpPassCacheEdit.SetHelpString(txtWebSite, "Web Address of the target.")
        hpPassCacheEdit.SetShowHelp(txtWebSite, True)

        hpPassCacheEdit.SetHelpString(txtFtpSite, "FTP Address of the target (if applicable).")
        hpPassCacheEdit.SetShowHelp(txtFtpSite, True)

        hpPassCacheEdit.SetHelpString(txtNotes, "Notes or comments about this target.")
        hpPassCacheEdit.SetShowHelp(txtNotes, True)

        hpPassCacheEdit.SetHelpString(lbRecords, "Select a target to be displayed.")
        hpPassCacheEdit.SetShowHelp(lbRecords, True)

        hpPassCacheEdit.SetHelpString(btnAutoGen, "Generates a new password automatically.")
        hpPassCacheEdit.SetShowHelp(btnAutoGen, True)
    End Sub

    ''' <summary>
    ''' Typed as Object; the setter converts with CType, so a value that cannot become an Integer
    ''' throws. For example, setting 7 before load stores it, and Load selects record 7; setting 7
    ''' after load selects it at once and reloads the fields.
    ''' </summary>
    Public Property CurrentRecordId() As Object
        Get
            Return mCurrentRecord
        End Get
        Set(ByVal Value As Object)
            mCurrentRecord = CType(Value, Integer)
            ' Values of zero or less are stored but select nothing.
            If mFormIsLoaded = True AndAlso mCurrentRecord > 0 Then
                lbRecords.SelectedValue = mCurrentRecord
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter never reads Value, so any assignment, including False, requests a new record.
    ''' </summary>
    Public Property AddNewFlag() As Object
        Get
            Return mAddNewRecord
        End Get
        Set(ByVal Value As Object)
            mAddNewRecord = True
            ' Before load the request waits in mAddNewRecord until the end of Load.
            If mFormIsLoaded Then AddNewRecord()
        End Set
    End Property

    'Fired when a PassCache record is updated (Save, Delete, Import).
    Public Event PassCacheUpdated(ByVal sender As Object, ByVal e As PassCacheUpdatedArgs)

    Private Sub Initialize()
        ' The guard makes the manager and list be created only once per form instance.
        If theGlobal Is Nothing Then
            theGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal
            mPcMgr = New passCacheMgr
            mPcList = New passCacheList
        End If
    End Sub

    Private Sub LoadCategoryCombo()
        Dim ds As DataSet

        ds = mPcMgr.GetAllPassCacheCategories

        ' Only the first table of the returned DataSet is bound. The combo shows categoryDescrip
        ' and its SelectedValue is the categoryId column.
        cmbCategory.DataSource = ds.Tables(0)
        cmbCategory.DisplayMember = "categoryDescrip"
        cmbCategory.ValueMember = "categoryId"

    End Sub

    Private Sub LoadPassCacheList()

        ' Fetches only the records for the current user id, converted to Integer.
        mPcList = mPcMgr.GetPassCacheList(CType(theGlobal.BrarimexUserId, Integer))

    End Sub

    ''' <summary>
    ''' RecordId is the value member, so lbRecords.SelectedValue is a record id. CurrentRecordId
    ''' relies on this.
    ''' </summary>
    Private Sub LoadListBox()
        ' Each call fetches the records again, so after a save, delete or import the list shows
        ' what is stored.
        LoadPassCacheList()

        ' The members are set before the data source, so that Mono keeps the first record selected.
        lbRecords.DisplayMember = "Description"
        lbRecords.ValueMember = "RecordId"
        ' Setting the data source binds a new list, and the selection change that follows reloads
        ' the screen fields.
        lbRecords.DataSource = mPcList
    End Sub

    Private Sub lbRecords_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbRecords.SelectedIndexChanged
        ' A record picked in the list is edited, so a pending new record is left.
        mNewRecord = False
        ' Any text typed into the screen is replaced without a prompt.
        LoadScreenFields()
    End Sub

    Private Sub lbRecords_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lbRecords.DoubleClick
        Dim browse As String

        If lbRecords.SelectedItem Is Nothing Then Exit Sub
        ' The record's WebSite is handed to the shell as it is stored.
        browse = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).WebSite, String)

        Try
            ' Any exception from starting the address, for example an empty or unregistered one,
            ' ends in the message box below.
            Process.Start(browse)
        Catch ex As Exception
            MessageBox.Show("Program is not installed or cannot be started.  If you think this is an error, please contact Support at The Quavatix Group (support@vendor.example).", "Program Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This reloads every field from the selected item. Btn Cancel uses it to throw away unsaved
    ''' edits. With no record selected it does nothing.
    ''' </summary>
    Private Sub LoadScreenFields()
        If lbRecords.SelectedItem Is Nothing Then Exit Sub
        txtTarget.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).Description, String)
        ' The data files keep categoryId as text, so the record's numeric Category is matched as text.
        cmbCategory.SelectedValue = CStr((CType(lbRecords.SelectedItem, obmeVex.passCache)).Category)
        txtLogin.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).LogIn, String)
        txtPassword.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).Password, String)
        txtAnswer.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).PasswordQuestionAnswer, String)
        txtUserName.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).UserName, String)
        txtEmail.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).Email, String)
        txtWebSite.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).WebSite, String)
        txtFtpSite.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).Ftp, String)
        txtNotes.Text = CType((CType(lbRecords.SelectedItem, obmeVex.passCache)).Notes, String)

        ' The status bar reports the load whether or not any field changed.
        pnlBarLeft.Text = "Record Loaded..."
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub SaveChanges()
        Dim pcItem As obmeVex.passCache

        ' A new record starts empty, is tied to the current user, and then gets the screen values.
        ' UserId is set here because UnloadScreen does not set it.
        If mNewRecord Then
            pcItem = New obmeVex.passCache

            pcItem.UserId = theGlobal.BrarimexUserId
            UnloadScreen(pcItem)
            SavePassCacheRecord(pcItem)

            pcItem = Nothing
        Else
            ' When nothing differs from the selected record, or no record is selected, nothing is
            ' saved and no message is shown.
            If ScreenHasChanges() = True Then
                ' The screen values are written into a copy of the selected record, so a refused or
                ' failed save leaves the list item as stored and the screen still counts as changed.
                pcItem = New obmeVex.passCache(CType(lbRecords.SelectedItem, obmeVex.passCache).RecordId)
                UnloadScreen(pcItem)
                SavePassCacheRecord(pcItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares every field on screen with the selected list item and returns False when nothing is
    ''' selected.
    ''' </summary>
    Private Function ScreenHasChanges() As Boolean
        Dim changesExist As Boolean = False

        If lbRecords.SelectedItem IsNot Nothing Then
            ' VB string comparison treats Nothing and "" as equal, so an empty text box matches a
            ' record field that is Nothing.
            If txtTarget.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).Description Then changesExist = True
            ' With Option Strict Off, the combo's Object value is compared with Category by late
            ' binding, so a text id from LoadScreenFields can match a numeric Category.
            If cmbCategory.SelectedValue <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).Category Then changesExist = True
            If txtLogin.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).LogIn Then changesExist = True
            If txtPassword.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).Password Then changesExist = True
            If txtUserName.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).UserName Then changesExist = True
            If txtEmail.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).Email Then changesExist = True
            If txtWebSite.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).WebSite Then changesExist = True
            If txtFtpSite.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).Ftp Then changesExist = True
            If txtNotes.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).Notes Then changesExist = True
            If txtAnswer.Text <> (CType(lbRecords.SelectedItem, obmeVex.passCache)).PasswordQuestionAnswer Then changesExist = True
        End If

        Return changesExist
    End Function

    ''' <summary>
    ''' Copies every editable field from the screen into the item. The record id and user id are
    ''' left alone, so callers must set them first.
    ''' </summary>
    Private Sub UnloadScreen(ByVal passCacheItem As obmeVex.passCache)
        passCacheItem.Description = txtTarget.Text
        ' After EmptyScreenFields, or when no category is chosen, SelectedValue is Nothing.
        passCacheItem.Category = cmbCategory.SelectedValue
        passCacheItem.LogIn = txtLogin.Text
        passCacheItem.Password = txtPassword.Text
        passCacheItem.UserName = txtUserName.Text
        passCacheItem.Email = txtEmail.Text
        passCacheItem.WebSite = txtWebSite.Text
        passCacheItem.Ftp = txtFtpSite.Text
        passCacheItem.Notes = txtNotes.Text
        passCacheItem.PasswordQuestionAnswer = txtAnswer.Text
    End Sub

    Private Sub SavePassCacheRecord(ByVal passCacheItem As obmeVex.passCache)
        Dim tvList As BrarimexValidationList
        Dim cve As BrarimexValidate
        Dim errors As String
        Dim updatedArgs As PassCacheUpdatedArgs

        ' Validation runs first. Persist is called only when Validate returns an empty list.
        tvList = passCacheItem.Validate()

        If tvList.Count > 0 Then
            For Each cve In tvList
                ' errors starts as Nothing, which VB concatenation treats as "". Two failed rules
                ' therefore give two lines in the message.
                errors &= cve.FormattedErrorString & ControlChars.NewLine
            Next

            MessageBox.Show(errors, "Errors in PassCache Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' On success the list is bound again and listeners are told. On failure the screen and
            ' mNewRecord stay as they were, so the user can try again.
            If passCacheItem.Persist() = True Then
                pnlBarLeft.Text = "Saved completed..."
                ' A refused new record stays new, so the next save does not overwrite the selected one.
                mNewRecord = False

                Call LoadListBox()

                updatedArgs = New PassCacheUpdatedArgs

                ' The arguments are created empty, so listeners learn only that data changed.
                RaiseEvent PassCacheUpdated(Me, updatedArgs)
            Else
                MessageBox.Show("Save failed.", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        AddNewRecord()
    End Sub

    ''' <summary>
    ''' Asks to save only when the screen differs from the selected record and the call did not come
    ''' from AddNewFlag. And evaluates both sides, so ScreenHasChanges always runs.
    ''' </summary>
    Private Sub AddNewRecord()
        Dim response As DialogResult

        If ScreenHasChanges = True And mAddNewRecord = False Then
            response = MessageBox.Show("Save existing changes before New record?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            Select Case response
                Case DialogResult.Yes
                    ' SaveChanges shows its own errors; after it returns, every Yes path clears
                    ' the screen and starts the new record.
                    SaveChanges()
                    EmptyScreenFields()
                    LoadDefaults()
                    mNewRecord = True
                    ' A new record always shows the password box, even when the menu has hidden
                    ' it; the menu checkmark is left unchanged.
                    txtPassword.Visible = True
                    txtTarget.Focus()
                Case DialogResult.No
                    EmptyScreenFields()
                    LoadDefaults()
                    mNewRecord = True
                    txtPassword.Visible = True
                    txtTarget.Focus()
                ' Cancel leaves the screen contents as they are.
                Case DialogResult.Cancel

                    pnlBarLeft.Text = "New record activity cancelled..."
                    mNewRecord = False
            End Select
        Else
            EmptyScreenFields()
            LoadDefaults()
            mNewRecord = True
            txtPassword.Visible = True
            txtTarget.Focus()
        End If

        ' Clearing the flag on every path means the next New click prompts normally.
        mAddNewRecord = False

    End Sub

    Private Sub EmptyScreenFields()
        txtTarget.Text = ""
        ' An index of -1 clears the combo selection, so its SelectedValue becomes Nothing.
        cmbCategory.SelectedIndex = -1
        txtLogin.Text = ""
        txtPassword.Text = ""
        txtUserName.Text = ""
        txtEmail.Text = ""
        txtWebSite.Text = ""
        txtFtpSite.Text = ""
        txtNotes.Text = ""
        txtAnswer.Text = ""
    End Sub

    ''' <summary>
    ''' Called after EmptyScreenFields, so these parameter values replace the blanks in login, user
    ''' name and email.
    ''' </summary>
    Private Sub LoadDefaults()
        txtLogin.Text = CType(theGlobal.GetParameterValue("DefaultUserLogin"), String)
        txtUserName.Text = CType(theGlobal.GetParameterValue("DefaultUserName"), String)
        txtEmail.Text = CType(theGlobal.GetParameterValue("DefaultUserEmail"), String)
    End Sub

    ''' <summary>
    ''' For a new record, the first record in the list, if there is one, is selected again and
    ''' redisplayed. For an existing record, the screen is reloaded from the list item.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If mNewRecord Then
            EmptyScreenFields()

            ' Setting index 0 raises a selection change only when the index actually changes. The
            ' explicit LoadScreenFields below covers the case where it was already 0, and with an
            ' empty list the screen stays blank.
            If lbRecords.Items.Count > 0 Then lbRecords.SelectedIndex = 0

            LoadScreenFields()

            mNewRecord = False
        Else
            LoadScreenFields()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim response As DialogResult
        Dim updatedArgs As PassCacheUpdatedArgs

        ' With no record selected there is nothing to delete.
        If lbRecords.SelectedItem Is Nothing Then Exit Sub
        ' The default button is No, so pressing Enter does not delete.
        response = MessageBox.Show("Are you sure you want to delete this record?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        Select Case response
            Case DialogResult.Yes
                ' Delete acts on the list item itself. On failure the screen, list and mNewRecord
                ' are left unchanged.
                If (CType(lbRecords.SelectedItem, obmeVex.passCache)).Delete() = True Then
                    pnlBarLeft.Text = "Record deleted..."
                    EmptyScreenFields()

                    ' Rebinding removes the deleted record from the list and selects another one
                    ' if any remain.
                    Call LoadListBox()

                    updatedArgs = New PassCacheUpdatedArgs

                    RaiseEvent PassCacheUpdated(Me, updatedArgs)

                    mNewRecord = False
                Else
                    MessageBox.Show("Delete failed.", "Delete Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Case DialogResult.No
                pnlBarLeft.Text = "Delete cancelled..."
        End Select
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim brarimexAbout As frmBrarimexAbout

        brarimexAbout = New frmBrarimexAbout
        brarimexAbout.ShowDialog()

        brarimexAbout = Nothing

    End Sub

    ''' <summary>
    ''' Shown modelessly. cmbCategory is bound only in Load, so category edits made there appear in
    ''' this form after it loads again.
    ''' </summary>
    Private Sub mnuMainEditCat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainEditCat.Click
        Dim pcCategory As frmCategories

        pcCategory = New frmCategories

        pcCategory.Show()

    End Sub

    Private Sub mnuMainEditUsers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainEditUsers.Click
        Dim pcUsers As frmUsers

        pcUsers = New frmUsers

        pcUsers.Show()
    End Sub

    ''' <summary>
    ''' The about boxes are modal, so this form waits until they close.
    ''' </summary>
    Private Sub mnuHelpAboutPassCache_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpAboutPassCache.Click
        Dim passCacheAbout As frmAboutPassCache

        passCacheAbout = New frmAboutPassCache

        passCacheAbout.ShowDialog()

        passCacheAbout = Nothing
    End Sub

    Private Sub mnuHelpAboutBrarimex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpAboutBrarimex.Click
        Dim brarimexAbout As frmBrarimexAbout

        brarimexAbout = New frmBrarimexAbout

        brarimexAbout.ShowDialog()

        brarimexAbout = Nothing
    End Sub

    Private Sub mnuMainFileExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMainFileExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unless CloseForm set mSystemClosing, every path cancels the close. Yes, No and an unchanged
    ''' screen hide the form instead, keeping its state for the next Show, and Cancel keeps it
    ''' visible.
    ''' </summary>
    Private Sub frmPassCache_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Dim response As DialogResult

        'Check for system closure, exit gracefully
        If mSystemClosing Then
            Return
        End If

        ' A pending new record prompts even when nothing was typed, because Or checks mNewRecord
        ' on its own.
        If (mNewRecord = True Or ScreenHasChanges()) Then
            response = MessageBox.Show("Save existing changes before closing application?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)

            Select Case response
                Case DialogResult.Yes
                    ' The form hides once SaveChanges returns, whether or not the record was
                    ' persisted.
                    SaveChanges()
                    e.Cancel = True
                    Me.Hide()
                Case DialogResult.No
                    e.Cancel = True
                    Me.Hide()
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        Else
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Changes only this form's display; the ShowPassword parameter is read only at Load.
    ''' </summary>
    Private Sub mnuShowPassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShowPassword.Click
        If mnuShowPassword.Checked = True Then
            mnuShowPassword.Checked = False
            txtPassword.Visible = False
        Else
            mnuShowPassword.Checked = True
            txtPassword.Visible = True
        End If
    End Sub

    Private Sub mnuToolsCustomize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuToolsCustomize.Click
        Dim p As frmPassCacheCustomize

        p = New frmPassCacheCustomize

        p.ShowDialog()

        p = Nothing
    End Sub

    Private Sub mnuMainFileExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainFileExport.Click
        Dim p As frmPassCacheExport

        p = New frmPassCacheExport

        p.ShowDialog()

        p = Nothing
    End Sub

    Private Sub mnuHelpPcHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpPcHelp.Click
        ' The help file is looked up in a Help folder under the application's startup path, and
        ' the shell opens it.
        Dim path As String = Application.StartupPath & "\Help\pcHelp.chm"

        Try
            Process.Start(path)
        Catch ex As Exception
            MessageBox.Show("Pass Cache Help (pchelp.chm) cannot be found.  Please contact Support at The Quavatix Group (support@vendor.example).", "Help File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMainEditFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMainEditFind.Click
        Dim findFunction As frmDialogFind

        findFunction = New frmDialogFind
        findFunction.ClickCloses = True

        ' ClickCloses is set before the modal dialog opens. The dialog's SelectedRecord then goes
        ' through CurrentRecordId, which selects it only when it is positive.
        findFunction.ShowDialog()

        Me.CurrentRecordId = findFunction.SelectedRecord

    End Sub

    ''' <summary>
    ''' With True, the Closing handler returns at once and the form really closes. With False,
    ''' closing acts as the ordinary close and hides the form.
    ''' </summary>
    Public Sub CloseForm(ByVal systemClosing As Boolean)
        mSystemClosing = systemClosing
        Me.Close()
    End Sub

    Private Sub btnAutoGen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoGen.Click
        Dim autoGen As frmGeneratePassword

        autoGen = New frmGeneratePassword

        autoGen.ShowDialog()

        ' Only the password box is filled; nothing is saved until Save is clicked. When generation
        ' is cancelled, the password on screen stays unchanged.
        If autoGen.PasswordWasGenerated = True Then
            txtPassword.Text = autoGen.GeneratedPassword
        Else
            MessageBox.Show("Password auto generation was cancelled.", "Action Cancelled", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        autoGen = Nothing

    End Sub

    Private Sub mnuMainFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMainFileImport.Click
        Dim import As frmPassCacheImport
        Dim updateArgs As PassCacheUpdatedArgs

        import = New frmPassCacheImport

        import.ShowDialog()

        ' The list is reloaded and listeners are told only when the import reports success.
        If import.ImportWorked Then
            LoadListBox()

            updateArgs = New PassCacheUpdatedArgs

            RaiseEvent PassCacheUpdated(Me, updateArgs)
        End If

        import = Nothing

    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        ' Goes through frmPassCache_Closing, so the form is normally hidden and not closed.
        Me.Close()
    End Sub
End Class
