Option Explicit On 
Imports System.ComponentModel
Imports quaroVio
Imports obmeVex

Public Class frmUsers

    Private theGlobal As BrarimexPassCacheGlobal
    Private theUser As BrarimexUser
    Private mUserList As passCacheUserList
    Private mPcMgr As passCacheMgr
    Private Const systemIdNumber As Integer = 1
    ''' <summary>
    ''' When True, SaveChanges builds a new passCacheUser from the screen instead of updating the
    ''' selected list item.
    ''' </summary>
    Private mNewRecord As Boolean = False
    ''' <summary>
    ''' When True, UnloadScreen requires the password and confirmation fields to match before the
    ''' password is copied, as it does for a new record. LoadScreenFields clears it.
    ''' </summary>
    Private mNewPassword As Boolean = False
    ''' <summary>
    ''' Set by CloseForm. The Closing handler prompts or hides only when this is True.
    ''' </summary>
    Private mSystemClosing As Boolean = False


#Region " Form Load "
    Private Sub frmUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim RegHelper As passCacheRegistryHelper

        '-- Set pointer to the global class
        '--
        Initialize()

        '-- Set the left and user Status bar panels
        '--
        pnlBarLeft.Text = theGlobal.BrarimexSystemName & " - " & theGlobal.BrarimexSystemVersion & " - " & theGlobal.BrarimexSystemRelease
        pnlBarToday.Text = Today.ToShortDateString
        pnlBarUser.Text = theGlobal.BrarimexUserFullName & " - (" & theGlobal.BrarimexUserLogon & ")"

        '-- Set the form caption
        '--
        Me.Text = "PassCache Users - " & CType(theGlobal.BrarimexUser, passCacheUser).UserName

        '-- Set all listboxes with correct content.
        '--
        LoadListBox()

        ' Hide the New button if we only use one user account.
        '
        RegHelper = New passCacheRegistryHelper
        ' ToLower makes the match case-insensitive, so "Single" also hides New. The user list is
        ' hidden separately, by count, in LoadListBox.
        If (RegHelper.GetPassCacheRegKeyValue("UserMode").ToLower = "single") Then
            Me.btnNew.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs its body only while theGlobal is Nothing. Any failure is rethrown as BrarimexException,
    ''' which stops the form load.
    ''' </summary>
    Private Sub Initialize()
        '-- Here we get a pointer to the Global Object.  Code should fail and throw 
        '   an error if a pointer to the global object cannot be retrieved.
        '--
        If theGlobal Is Nothing Then
            Try
                theGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal
                mPcMgr = New passCacheMgr
                mUserList = New passCacheUserList
            Catch
                Throw New BrarimexException("Whoops!  Cannot get the Global Object!")
            End Try
        End If
    End Sub

#End Region

#Region " List Box Control "
    ''' <summary>
    ''' The ListBox keeps showing the previous list object until LoadListBox rebinds it.
    ''' </summary>
    Private Sub LoadPassCacheUserList()
        mUserList = mPcMgr.GetPassCacheUserList()
    End Sub

    Private Sub LoadListBox()

        LoadPassCacheUserList()

        With lbUsers
            ' The members come before the data source: set after it, they rebind the items and drop the selection.
            .DisplayMember = "UserName"
            .ValueMember = "UserId"
            .DataSource = mUserList
        End With

        ' The list is hidden for zero or one users (1 is hidden, 2 is shown), so a single account
        ' sees only the edit fields.
        If mUserList.Count < 2 Then
            pnlListUsers.Visible = False
        Else
            pnlListUsers.Visible = True
        End If
    End Sub

    Private Sub lbUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbUsers.SelectedIndexChanged
        ' A user picked in the list is edited, so a pending new record is left.
        mNewRecord = False
        LoadScreenFields()
    End Sub

    ''' <summary>
    ''' Does nothing when no user is selected. It unlocks logon and name, which the
    ''' change-password path locks, and hides the password fields again, ending that path.
    ''' </summary>
    Private Sub LoadScreenFields()

        If lbUsers.SelectedItem Is Nothing Then Exit Sub
        txtUserId.Text = CType(lbUsers.SelectedItem, passCacheUser).UserId
        txtUserLogon.Text = CType(lbUsers.SelectedItem, passCacheUser).UserLogon
        txtUserFullName.Text = CType(lbUsers.SelectedItem, passCacheUser).UserName
        txtUserPassword.Text = CType(lbUsers.SelectedItem, passCacheUser).UserPassword

        pnlBarLeft.Text = "Record Loaded..."

        txtUserLogon.ReadOnly = False
        txtUserFullName.ReadOnly = False

        ClosePasswordFields()
        mNewPassword = False

    End Sub

#End Region

#Region " Save Logic "
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub SaveChanges()

        '-- Here we check if we are about to save a NEW record.  If so,
        '   then we create a new passCacheUser object and save the 
        '   values from the screen to that object.
        '--
        If mNewRecord Then

            Dim passCacheUserItem As New passCacheUser

            If UnloadScreen(passCacheUserItem) Then SavePassCacheUserRecord(passCacheUserItem)

            passCacheUserItem = Nothing
        Else
            '-- Here we check if the screen has changes on it.  If so, we 
            '   then take the screen and update the values in the
            '   passCacheUser object.
            '--
            If ScreenHasChanges() Then
                ' The screen goes into a copy of the selected item, so a refused or failed save
                ' leaves the item as stored and the screen still counts as changed.
                Dim passCacheUserItem As New passCacheUser(CInt(CType(lbUsers.SelectedItem, passCacheUser).UserId))
                If UnloadScreen(passCacheUserItem) Then SavePassCacheUserRecord(passCacheUserItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False when nothing is selected. User id and the confirmation field are not compared.
    ''' </summary>
    Private Function ScreenHasChanges() As Boolean
        Dim blnChanged As Boolean = False

        If lbUsers.SelectedItem IsNot Nothing Then
            If txtUserLogon.Text <> CType(lbUsers.SelectedItem, passCacheUser).UserLogon Then
                blnChanged = True
            End If

            If txtUserFullName.Text <> CType(lbUsers.SelectedItem, passCacheUser).UserName Then
                blnChanged = True
            End If

            If txtUserPassword.Text <> CType(lbUsers.SelectedItem, passCacheUser).UserPassword Then
                blnChanged = True
            End If
        End If

        Return blnChanged

    End Function

    ''' <summary>
    ''' For a new record and in change-password mode the password is copied only when both password
    ''' fields match. On a mismatch it returns False and the item is not to be saved.
    ''' </summary>
    Private Function UnloadScreen(ByVal passCacheUserItem As passCacheUser) As Boolean

        passCacheUserItem.UserLogon = txtUserLogon.Text
        passCacheUserItem.UserName = txtUserFullName.Text
        If mNewPassword Or mNewRecord Then
            If txtUserPassword.Text = txtConfirmPassword.Text Then
                passCacheUserItem.UserPassword = txtUserPassword.Text
            Else
                MessageBox.Show("System Password and Password Confirmation do not match.  Cannot continue.", "Password Error")
                Return False
            End If
        Else
            passCacheUserItem.UserPassword = txtUserPassword.Text
        End If
        Return True

    End Function

    Private Sub SavePassCacheUserRecord(ByVal passCacheUserItem As passCacheUser)

        Dim validationList As BrarimexValidationList
        Dim oValidate As BrarimexValidate
        Dim strErrors As String

        validationList = passCacheUserItem.Validate

        If validationList.Count > 0 Then
            For Each oValidate In validationList
                ' strErrors starts as Nothing, and the & operator treats Nothing as an empty
                ' string.
                strErrors = strErrors & oValidate.FormattedErrorString & ControlChars.CrLf
            Next
            MessageBox.Show(strErrors, "Errors in PassCache User Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        '-- Here we tell the user object to persist itself.  The user object 
        '   handles both inserting new records and updating existing records.
        '--
        If passCacheUserItem.Persist() = True Then
            pnlBarLeft.Text = "Saved completed..."
            ' Only a saved new record stops being new; a refused one stays new.
            mNewRecord = False
            '-- Here we externally reload the UserList object
            '   in order to get a new ListBox populated
            '   correctly.
            LoadPassCacheUserList()

            '-- Here now refresh the listbox in order to show 
            '   the record that was changed.
            LoadListBox()

            ' These re-enable the buttons that the change-password path disables.
            btnNew.Enabled = True
            btnDelete.Enabled = True
        Else
            MessageBox.Show("Save failed.", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region " New Logic "
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        '-- Here we check if the current screen has any changes that have not 
        '   been saved.  If so, we need to promp the user whether they want to 
        '   save the changes before a new record is done.  Remember that the 
        '   following steps are being performed by the code:
        '   1.) Check for changes on the screen
        '   2.) Prompt user to save changes
        '   3.) If user responsed "YES", then save the changes
        '   4.) Empty the screen
        '   5.) Notifies the NEW process is working ar a new record is about to
        '       be entered.
        '--
        If ScreenHasChanges() Then
            ' Button3 (Cancel) is the default, so pressing Enter neither saves nor discards.
            Select Case MessageBox.Show("Save existing changes before New record?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                Case Windows.Forms.DialogResult.Yes
                    SaveChanges()
                    EmptyScreenFields()
                    mNewRecord = True
                    txtUserPassword.Visible = True
                    OpenPasswordFields()
                    txtUserLogon.Focus()
                Case Windows.Forms.DialogResult.No
                    EmptyScreenFields()
                    mNewRecord = True
                    OpenPasswordFields()
                    txtUserLogon.Focus()
                Case Windows.Forms.DialogResult.Cancel
                    pnlBarLeft.Text = "New record activity cancelled..."
                    ClosePasswordFields()
                    mNewRecord = False
            End Select
        Else
            EmptyScreenFields()
            mNewRecord = True
            OpenPasswordFields()
            txtUserLogon.Focus()
        End If
    End Sub

    Private Sub EmptyScreenFields()

        txtUserId.Text = ""
        txtUserLogon.Text = ""
        txtUserFullName.Text = ""
        txtUserPassword.Text = ""
        txtConfirmPassword.Text = ""

    End Sub
#End Region

#Region " Cancel Logic "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If mNewRecord Then
            EmptyScreenFields()
            ' The first user is selected again, when the list has one.
            If lbUsers.Items.Count > 0 Then lbUsers.SelectedIndex = 0
            LoadScreenFields()
            btnNew.Enabled = True
            btnDelete.Enabled = True
            mNewRecord = False
        Else
            LoadScreenFields()
        End If

    End Sub
#End Region

#Region " Delete Logic "
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim userResponse As Integer
        Dim intResult As Integer

        ' With no user selected there is nothing to delete.
        If lbUsers.SelectedItem Is Nothing Then Exit Sub
        ' No is the default, so pressing Enter does not delete.
        userResponse = MessageBox.Show("Are you sure you want to delete this record?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If userResponse = DialogResult.Yes Then
            intResult = CType(lbUsers.SelectedItem, passCacheUser).Delete
            ' Delete result codes: 0 is deleted, 1 is in use by a Pass Cache record, 2 is a
            ' database error. Any other value shows nothing.
            Select Case intResult
                Case passCacheMgr.DeleteResults.Deleted
                    pnlBarLeft.Text = "Record deleted..."
                    EmptyScreenFields()
                    LoadPassCacheUserList()
                    LoadListBox()
                    mNewRecord = False
                Case passCacheMgr.DeleteResults.NotDeletedForeignKey
                    MessageBox.Show("Cannot Delete a User that is being used in a Pass Cache record.", "Category In Use", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Case passCacheMgr.DeleteResults.NotDeletedDbError
                    MessageBox.Show("User deletion caused a database error.  Contact System Support.", "Category Deletion Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Select
        ElseIf userResponse = DialogResult.No Then
            pnlBarLeft.Text = "Delete cancelled..."
        End If
    End Sub
#End Region

#Region " Change Password Logic "
    Private Sub btnChangePassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePassword.Click

        '-- Here we check if the current screen has any changes that have not 
        '   been saved.  If so, we need to promp the user whether they want to 
        '   save the changes before the password is changed.  Remember that the 
        '   following steps are being performed by the code:
        '   1.) Check for changes on the screen
        '   2.) Prompt user to save changes
        '   3.) If user responsed "YES", then save the changes
        '   4.) Open the password fields for the new password
        '--

        If mNewRecord = False Then
            ' This only acts on an existing record; while a new record is being entered the button
            ' does nothing.
            If ScreenHasChanges() Then
                Select Case MessageBox.Show("Save existing changes before New record?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                    Case Windows.Forms.DialogResult.Yes
                        SaveChanges()
                        mNewRecord = False
                        mNewPassword = True
                        OpenPasswordFields()
                        txtConfirmPassword.Text = ""
                        btnNew.Enabled = False
                        btnDelete.Enabled = False
                        txtUserPassword.Focus()
                    Case Windows.Forms.DialogResult.No
                        mNewPassword = True
                        OpenPasswordFields()
                        txtConfirmPassword.Text = ""
                        btnNew.Enabled = False
                        btnDelete.Enabled = False
                        txtUserPassword.Focus()
                    Case Windows.Forms.DialogResult.Cancel
                        pnlBarLeft.Text = "New record activity cancelled..."
                        mNewPassword = False
                End Select

            Else
                mNewPassword = True
                ' Locking logon and name limits the edit to the password; LoadScreenFields unlocks
                ' them.
                txtUserLogon.ReadOnly = True
                txtUserFullName.ReadOnly = True
                OpenPasswordFields()
                txtConfirmPassword.Text = ""
                ' These stay disabled until a successful save or a Cancel on a new record
                ' re-enables them.
                btnNew.Enabled = False
                btnDelete.Enabled = False
                txtUserPassword.Focus()
            End If
        End If

    End Sub

    Private Sub OpenPasswordFields()
        txtUserPassword.Visible = True
        txtConfirmPassword.Visible = True
        lblSysPassword.Visible = True
        lblConfPassword.Visible = True
    End Sub

    Private Sub ClosePasswordFields()
        txtUserPassword.Visible = False
        txtConfirmPassword.Visible = False
        lblSysPassword.Visible = False
        lblConfPassword.Visible = False
    End Sub

#End Region

#Region " Form Closure Logic "
    ''' <summary>
    ''' Only acts when mSystemClosing is True. Yes saves, then cancels the close and hides the form
    ''' so the same instance can be shown again. No lets the close go ahead and discards the edits.
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub frmUsers_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

        '-----------------------------------------------------------------------
        ' This code is run only if the SystemClose method is invoked.  When
        ' the user closes the app, we do not clean up the screens.
        '-----------------------------------------------------------------------
        If mSystemClosing Then

            '-- Here we check if the current screen has any changes that have not 
            '   been saved.  If so, we need to promp the user whether they want to 
            '   save the changes before closing the form.
            '   1.) Check for changes on the screen
            '   2.) Prompt user to save changes
            '   3.) If user responsed "YES", then save the changes
            '--
            If (mNewRecord Or ScreenHasChanges()) Then

                Select Case MessageBox.Show("Save existing changes before closing application?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
                    Case Windows.Forms.DialogResult.Yes
                        SaveChanges()
                        ' Cancelling the close and hiding keeps the instance alive.
                        e.Cancel = True
                        Me.Hide()
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                End Select

            Else
                e.Cancel = True
                Me.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The flag must be set before Close, because Close raises the Closing handler that reads it.
    ''' </summary>
    Public Sub CloseForm(ByVal systemClosing As Boolean)
        '-- Here we get the system closing variable set prior to closure in order
        '   to know whether or not to do screen cleanup before the closing.
        '--
        mSystemClosing = systemClosing
        '-- Here we close ourself.  If the user was using the Systems "Close" method
        '   (and hence systemclosing = "True", then our closing code will run first to
        '   give ourself the opportunity to check for screen cleanup.  Otherwise the
        '   closing code will not care about the screen cleanup 
        '   (see Sub frmUsers_Closing).
        '--
        Me.Close()

    End Sub

#End Region

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The close uses whatever mSystemClosing currently holds. While it is False, the form
        ' closes without any save prompt.
        Me.Close()
    End Sub
End Class
