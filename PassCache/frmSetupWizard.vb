''' <summary>
''' Runs the first-start and registration dialog: it collects the default user's login, name, email
''' and password, saves that user record and writes application settings through
''' passCacheRegistryHelper. On load, if trial settings already exist, the stored user is shown
''' locked and btnModify unlocks it. btnOkay_Click validates the screen and then takes one of two
''' paths. With a serial it checks the serial and writes the permanent settings. Without one it
''' saves the user and writes trial settings on the first run, then enforces a fifteen-day trial
''' from the stored install date. ProcessingComplete starts False and becomes True only when the
''' wizard finishes with a valid serial or an unexpired trial.
''' </summary>
Public Class frmSetupWizard
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Local const values that will not be modified
    Const systemIdNumber As Integer = 1
    Const sysVersion As String = "1.0"
    Const sysRelease As String = "a"
    Const sysName As String = "Pass Cache"
    Const sysCompany As String = "The Quavatix Group"
    Const sysUserMode As String = "Single"
    Const sysReleaseDate As String = "1/10/2005"

    'Private variables for internal class use
    Private mProcessingComplete As Boolean = False
    ''' <summary>
    ''' Rebuilt by CheckScreenFieldsForError on each check, one CRLF-terminated line per failed
    ''' rule, and shown by btnOkay_Click.
    ''' </summary>
    Private mErrorString As String = ""
    ''' <summary>
    ''' Set by TrialExpired to the days elapsed since the stored install date; btnOkay_Click shows
    ''' 15 minus this as the days remaining.
    ''' </summary>
    Private mDaysLeft As Integer

    ''' <summary>
    ''' Prefills the screen only when AppName is already in the registry, that is after a trial or
    ''' registration has been set up.
    ''' </summary>
    Private Sub frmSetupWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Retrieve the System User data and register information
        If TempRegistryIsSet() Then
            Dim PassCacheMgr As New obmeVex.passCacheMgr
            Dim registry As New obmeVex.passCacheRegistryHelper
            Dim passCacheUserData As DataSet
            Dim passRow As DataRow
            Dim simpleCrypto As New quaroVio.brarimexCryptoSimple

            passCacheUserData = PassCacheMgr.GetPassCacheUser(systemIdNumber)
            ' Only the first row is used; with no row the fields stay empty and editable.
            If passCacheUserData.Tables(0).Rows.Count > 0 Then
                passRow = passCacheUserData.Tables(0).Rows(0)
                ' Stored user values pass through SimpleCrypt before display, while the email
                ' comes from the registry rather than the user record.
                txtDefaultLogin.Text = simpleCrypto.SimpleCrypt(CStr(passRow("userLogon")))
                txtDefaultName.Text = simpleCrypto.SimpleCrypt(CStr(passRow("userFullName")))
                txtDefaultEmail.Text = registry.GetPassCacheRegKeyValue("UserEmail")
                txtUserPassword.Text = simpleCrypto.SimpleCrypt(CStr(passRow("userPassword")))
                txtConfirmPassword.Text = simpleCrypto.SimpleCrypt(CStr(passRow("userPassword")))
                ' Fields stay locked until btnModify_Click re-enables them, but their values are
                ' still checked by CheckScreenFieldsForError when Okay is pressed.
                txtDefaultLogin.Enabled = False
                txtDefaultName.Enabled = False
                txtDefaultEmail.Enabled = False
                txtUserPassword.Enabled = False
                txtConfirmPassword.Enabled = False
                btnModify.Enabled = True

                txtSerialNum.Focus()
                passRow = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Read by the caller after the form closes to decide whether the user may continue.
    ''' </summary>
    Public ReadOnly Property ProcessingComplete()
        Get
            ProcessingComplete = mProcessingComplete
        End Get
    End Property

    ''' <summary>
    ''' Writes the registered setting set, including ReleaseDate and the entered serial as
    ''' LicenseKey. SetTempRegistryValues omits ReleaseDate and blanks LicenseKey. InstallDate and
    ''' DataFlag are not written here, so trial values stay as they were.
    ''' </summary>
    Private Sub SetPermRegistryValues()
        Dim registry As New obmeVex.passCacheRegistryHelper
        Dim simpleCrypto As quaroVio.brarimexQuickHash
        Dim quickId As String

        'Check all expected reg entries exist... if not create...
        registry.CreatePassCacheRegKey()
        registry.SetPassCacheRegKeyValue("AppName", sysName)
        registry.SetPassCacheRegKeyValue("Version", sysVersion)
        registry.SetPassCacheRegKeyValue("ReleaseDate", sysReleaseDate)
        registry.SetPassCacheRegKeyValue("Release", sysRelease)
        registry.SetPassCacheRegKeyValue("UserMode", sysUserMode)
        registry.SetPassCacheRegKeyValue("ParmDirectory", Application.StartupPath)
        registry.SetPassCacheRegKeyValue("DataDirectory", Application.StartupPath & "\Data\")
        registry.SetPassCacheRegKeyValue("LicenseKey", txtSerialNum.Text)
        registry.SetPassCacheRegKeyValue("SystemId", systemIdNumber)

        'IDENTIFY HASHING USED AND DIRECTIONAL FLAG ON USER EMAIL
        simpleCrypto = New quaroVio.brarimexQuickHash
        quickId = quaroVio.brarimexQuickHash.Create(Today.ToShortDateString)
        registry.SetPassCacheRegKeyValue("UserEmail", txtDefaultEmail.Text)
        ' DirectionalFlag holds brarimexQuickHash.Create of the email stored beside it; both are
        ' written from the same text box value.
        registry.SetPassCacheRegKeyValue("DirectionalFlag", quaroVio.brarimexQuickHash.Create(txtDefaultEmail.Text))

    End Sub

    ''' <summary>
    ''' Writes the trial setting set on a first run without a serial; AppName written here is what
    ''' TempRegistryIsSet later detects.
    ''' </summary>
    Private Sub SetTempRegistryValues()
        Dim registry As New obmeVex.passCacheRegistryHelper
        Dim simpleCrypto As quaroVio.brarimexQuickHash
        Dim quickId As String

        'Check all expected reg entries exist... if not create...
        registry.CreatePassCacheRegKey()
        registry.SetPassCacheRegKeyValue("AppName", sysName)
        registry.SetPassCacheRegKeyValue("Version", sysVersion)
        registry.SetPassCacheRegKeyValue("Release", sysRelease)
        registry.SetPassCacheRegKeyValue("UserMode", sysUserMode)
        registry.SetPassCacheRegKeyValue("ParmDirectory", Application.StartupPath)
        registry.SetPassCacheRegKeyValue("DataDirectory", Application.StartupPath & "\Data\")
        registry.SetPassCacheRegKeyValue("LicenseKey", "")

        'IDENTIFY HASHING USED
        simpleCrypto = New quaroVio.brarimexQuickHash
        quickId = quaroVio.brarimexQuickHash.Create(Today.ToShortDateString)
        ' InstallDate and DataFlag both come from Today.ToShortDateString, the pair that
        ' TrialExpired passes to brarimexQuickHash.Compare.
        registry.SetPassCacheRegKeyValue("InstallDate", Today.ToShortDateString)
        registry.SetPassCacheRegKeyValue("DataFlag", quickId)
        registry.SetPassCacheRegKeyValue("UserEmail", txtDefaultEmail.Text)
        registry.SetPassCacheRegKeyValue("DirectionalFlag", quaroVio.brarimexQuickHash.Create(txtDefaultEmail.Text))

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves the flag False so the caller does not continue.
        mProcessingComplete = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Errors from the screen check keep the form open with a message; nothing is saved until that
    ''' check passes.
    ''' </summary>
    Private Sub btnOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOkay.Click

        If Not CheckScreenFieldsForError() Then
            ' Any non-empty serial takes the registration path; the user is saved before the
            ' registry so a refused record writes no settings.
            If txtSerialNum.Text > "" Then
                If Not SerialNumberValid() Then
                    MessageBox.Show("The following errors have been encountered: " & "Invalid Serial Number.  Please contact The Quavatix Group for assistance.", "Error on Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    ' A user record that is refused or not saved leaves the wizard open.
                    If Not CreateNewUser() Then Exit Sub
                    SetPermRegistryValues()
                    mProcessingComplete = True
                    Me.Close()
                End If
            Else
                ' On later runs without a serial the user record is not saved again, so edits made
                ' after btnModify are not stored on this path.
                If Not TempRegistryIsSet() Then
                    If Not CreateNewUser() Then Exit Sub
                    SetTempRegistryValues()
                End If

                ' Runs on every serial-less Okay, including the first, which reports 15 days
                ' remaining because zero days have elapsed.
                If TrialExpired() Then
                    Dim strTrial As String = "The 15 day trial period for Pass Cache has expired.  Please register with The Quavatix Group at www.quavatixonline.com or by email to register@quavatixonline.com " & _
                                              " Once you have received a valid Serial Number you may enter it on this page, then you will have access to the system once again."
                    MessageBox.Show(strTrial, "Trial Expired", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    mProcessingComplete = False
                    Me.Close()
                Else
                    ' Example: installed 10 days ago, mDaysLeft is 10 and the message says 5 days
                    ' remain.
                    Dim strTrial As String = "There are " & 15 - mDaysLeft & " days remaining in your fifteen (15) day trial period.  Please register Pass Cache with The Quavatix Group at www.quavatixonline.com or by email to register@quavatixonline.com."
                    MessageBox.Show(strTrial, "Trial Notification", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mProcessingComplete = True
                    Me.Close()
                End If
            End If
        Else
            ' mErrorString already ends each line with CRLF, so this appends one more line break
            ' before the closing prompt.
            MessageBox.Show("The following errors have been encountered:" & mErrorString & Chr(13) & Chr(10) & "Please correct and try again.", "Error on Screen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Copies the screen into a passCacheUser with the fixed id and returns whether validation and
    ''' saving both succeeded.
    ''' </summary>
    Private Function CreateNewUser() As Boolean
        Dim passCacheUserObject As New obmeVex.passCacheUser

        passCacheUserObject.UserId = systemIdNumber
        passCacheUserObject.UserLogon = txtDefaultLogin.Text
        passCacheUserObject.UserName = txtDefaultName.Text
        passCacheUserObject.UserPassword = txtUserPassword.Text
        Return SavePassCacheUserRecord(passCacheUserObject)

    End Function

    ''' <summary>
    ''' Runs every rule rather than stopping at the first, so one message lists all problems;
    ''' returns True when any rule fails.
    ''' </summary>
    Private Function CheckScreenFieldsForError() As Boolean
        Dim isError As Boolean = False 'start w/o error assumption

        mErrorString = ""
        If txtDefaultName.Text <= "" Then
            isError = True
            mErrorString &= "User Name must be entered;" & Chr(13) & Chr(10)
        End If
        If txtDefaultLogin.Text <= "" Then
            isError = True
            mErrorString &= "User Login is required;" & Chr(13) & Chr(10)
        End If
        If txtDefaultEmail.Text <= "" Then
            isError = True
            mErrorString &= "User Email is required;" & Chr(13) & Chr(10)
        End If
        If Not quaroVio.BrarimexBusinessFunctions.IsValidEmail(txtDefaultEmail.Text) Then
            isError = True
            mErrorString &= "User Email must be valid and in the form of name@address.level (Example: sales@quavatixonline.com);" & Chr(13) & Chr(10)
        End If
        If txtUserPassword.Text <= "" Then
            isError = True
            mErrorString &= "A password is required to access the system;" & Chr(13) & Chr(10)
        End If
        ' Example: a 5-character password fails here and a 6-character one passes; an empty
        ' password fails both this and the required rule.
        If txtUserPassword.Text.Length <= 5 Then
            isError = True
            mErrorString &= "The password must be at least 6 characters long;" & Chr(13) & Chr(10)
        End If
        If txtUserPassword.Text <> txtConfirmPassword.Text Then
            isError = True
            mErrorString &= "The password and confirmation do not match.  Please try again;" & Chr(13) & Chr(10)
        End If
        CheckScreenFieldsForError = isError

    End Function

    ''' <summary>
    ''' Shows the object's own validation errors in one box and returns False; otherwise returns the
    ''' result of Persist.
    ''' </summary>
    Private Function SavePassCacheUserRecord(ByVal passCacheUserItem As obmeVex.passCacheUser) As Boolean
        Dim validationList As QuaroVio.BrarimexValidationList
        Dim result As String
        Dim validationItem As quaroVio.BrarimexValidate

        validationList = passCacheUserItem.Validate

        If validationList.Count > 0 Then
            For Each validationItem In validationList
                ' result starts as Nothing, which the & operator treats as an empty string.
                result &= validationItem.FormattedErrorString & Chr(13) & Chr(10)
            Next
            MessageBox.Show(result, "Errors in User Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            Return passCacheUserItem.Persist()
        End If

    End Function

    ''' <summary>
    ''' Passes the fixed key, the email as currently typed and the entered serial to
    ''' CheckSerialNumber and returns its answer.
    ''' </summary>
    Private Function SerialNumberValid() As Boolean
        Dim licenseKey As String
        Dim userEmail, theSerialNumber As String
        Dim validSerial As Boolean = False

        licenseKey = "YOUR_SERIAL_LICENSE_KEY"
        userEmail = txtDefaultEmail.Text
        theSerialNumber = txtSerialNum.Text
        Dim passCacheSerial As New jalbeRix.brarimexSerialMgr
        If passCacheSerial.CheckSerialNumber(licenseKey, userEmail, theSerialNumber) Then
            validSerial = True
        End If
        Return validSerial

    End Function

    ''' <summary>
    ''' Returns True when the trial has run out, despite the local name; trialAllowed is set False
    ''' only while fewer than 15 days have passed.
    ''' </summary>
    Private Function TrialExpired() As Boolean
        Dim installDate As String
        Dim storedValue As String
        Dim trialAllowed As Boolean = True
        Dim registry As New obmeVex.passCacheRegistryHelper
        Dim quickId As New quaroVio.brarimexQuickHash

        installDate = registry.GetPassCacheRegKeyValue("InstallDate")
        storedValue = registry.GetPassCacheRegKeyValue("DataFlag")
        ' The stored date is trusted only if it matches the DataFlag hash written beside it at
        ' install.
        If quaroVio.brarimexQuickHash.Compare(installDate, storedValue) Then
            ' CDate parses the short date text written by SetTempRegistryValues. Example: 15 days
            ' elapsed is not below 15, so the trial counts as expired.
            mDaysLeft = DateDiff(DateInterval.Day, CDate(installDate), Today)
            If mDaysLeft < 15 Then
                trialAllowed = False
            End If
        Else
            ' On a mismatch the form closes and True is returned, so btnOkay_Click also shows the
            ' expiry message.
            MessageBox.Show("The installation date has been changed in the registry.  System shutting down.  Contact The Quavatix Group support.", "Registry Modification", MessageBoxButtons.OK, MessageBoxIcon.Error)
            mProcessingComplete = False
            Me.Close()
        End If
        TrialExpired = trialAllowed

    End Function

    ''' <summary>
    ''' Within this form only SetPermRegistryValues writes ReleaseDate, so a non-empty value
    ''' indicates permanent registration.
    ''' </summary>
    Private Function RegistryIsSet() As Boolean
        Dim registry As New obmeVex.passCacheRegistryHelper

        If registry.GetPassCacheRegKeyValue("ReleaseDate") > "" Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Both setting writers store AppName, so a non-empty value means trial or registered setup has
    ''' been done.
    ''' </summary>
    Private Function TempRegistryIsSet() As Boolean
        Dim registry As New obmeVex.passCacheRegistryHelper

        If registry.GetPassCacheRegKeyValue("AppName") > "" Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Dim hlpFileFullPath As String

        ' The help file is expected in a Help folder beside the executable; any exception from
        ' Process.Start shows the not-found message.
        hlpFileFullPath = Application.StartupPath & "\Help\pcWizHelp.chm"
        Try
            System.Diagnostics.Process.Start(hlpFileFullPath)
        Catch exc As Exception
            MessageBox.Show("Setup Wizard Help (pcWizHelp.chm) cannot be found.  Please contact Support at The Quavatix Group (support@quavatixonline.com).", "Help File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only unlocks the fields; the changes are saved when Okay takes a path that calls
    ''' CreateNewUser.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        txtDefaultLogin.Enabled = True
        txtDefaultName.Enabled = True
        txtDefaultEmail.Enabled = True
        txtUserPassword.Enabled = True
        txtConfirmPassword.Enabled = True
    End Sub

End Class
