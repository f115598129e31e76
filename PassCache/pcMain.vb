Imports System.Data.SqlClient
Imports quaroVio
Imports obmeVex
Imports jalbeRix


Module pcMain

    'All that we are doing here is starting the application.
    'By framework definition, this class must begin the application.

    ' ReSharper disable once UnusedMember.Global
    <STAThread()> _
    Public Sub Main()
        '
        ' 3.1 update for handling of session ending events.
        '   need to exit the application immediately.
        '   without this, the event code times out with a 
        '   dialogue box display.
        '
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, New Microsoft.Win32.SessionEndingEventHandler(AddressOf SessionEnding)

        ' Any exception from these steps, including the BrarimexException from LoadGlobal, is shown in
        ' frmShowException. Main then returns, which ends the tool. One thrown in a form's handler stops
        ' at the message loop (Mono has no ThrowException mode): StartException shows it, and the form
        ' goes on.
        AddHandler Application.ThreadException, AddressOf StartException
        Try
            Application.EnableVisualStyles()
            Call LoadGlobal()
            ' Exit if the system has no data, just pops up a message to the user.
            If Not CheckSystem Then Return
            ' Exit if the login is not valid, no messages to the user.
            If Not CallLogin() Then Return
            ' "/buildxml" on the command line runs frmBuildXmlFiles in place of the quick window.
            If Environment.GetCommandLineArgs().Contains("/buildxml") Then
                Application.Run(New frmBuildXmlFiles)
                Return
            End If
            Application.EnableVisualStyles()
            Application.DoEvents()
            ' Run blocks until frmPassCacheQuick closes.
            Application.Run(New frmPassCacheQuick)
        Catch brarimexExcept As Exception
            Dim displayException As New frmShowException
            displayException.SetException = brarimexExcept
            displayException.ShowDialog()
        End Try
    End Sub

    Private Sub StartException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        Dim displayException As New frmShowException
        displayException.SetException = e.Exception
        displayException.ShowDialog()
    End Sub

    Private Sub SessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        Application.Exit()
    End Sub

    Private Sub LoadGlobal()
        Try
            Dim appPath As String = Application.StartupPath
            theGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal(appPath & "/PassCacheParms.xml")           ' ...\bin\ is set above in StartupPath
            theGlobal.ApplicationXmlDataPath = Application.StartupPath & "\Data\"

        Catch loadEx As Exception
            ' The original message is carried over. The startup path is put in the message
            ' because that is where the parms file is looked for.
            Throw New BrarimexException("System Error. Cannot get the Global Object in pcMain.  Contact System Support. Startup Path: " & Application.StartupPath & " - " & loadEx.Message)
        End Try
    End Sub

    Private Function CheckSystem() As Boolean
        ' Check ini files and data set up.    If data set up is not correct
        '   run Setup Wizard to set it up.
        Dim registryHelper As New passCacheRegistryHelper
        Dim systemId As String = registryHelper.GetPassCacheRegKeyValue("SystemId")
        ' The comparison treats Nothing the same as an empty string, so a missing or blank
        ' SystemId means the system has never been set up.
        If systemId <= "" Then
            ' A license key without a SystemId means the registry is inconsistent, so the tool
            ' stops here instead of rerunning the wizard over existing values.
            If registryHelper.GetPassCacheRegKeyValue("LicenseKey") > "" Then
                MessageBox.Show("Invalid registry entries.  Contact Support.  Pass Cache system will not initialize with the current values.", _
                                "Invalid Registry", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                Return (False)
            End If
            Dim setupWizard As New frmSetupWizard
            setupWizard.ShowDialog()
            ' If the wizard is closed before it finishes, the tool exits without showing the
            ' login.
            If Not setupWizard.ProcessingComplete Then Return (False)
        Else
            If Not SerialNumberValid() Then
                MessageBox.Show("Invalid Key.  Contact Support.  Pass Cache system will not initialize with the current value.", _
                                "Invalid Key", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                Return (False)
            End If
            Return (True)
        End If
        ' Reached only after a completed wizard, so a first run skips the serial number check.
        Return (True)
    End Function

    Private Function CallLogin() As Boolean
        Dim theLogin As New frmLogin
        theLogin.ShowDialog()
        ' ShowDialog does not dispose the form, so ValidUser can still be read after it closes.
        Return (theLogin.ValidUser)
    End Function

    Private Function SerialNumberValid() As Boolean
        Dim validEmail As String
        Dim validSerialKey As String

        Dim serialMgr As brarimexSerialMgr
        Dim salt As String = "SERIAL_SALT_PLACEHOLDER"
        Dim valid As Boolean = False

        'retrieve the email and serial number from the registry (registry helper)
        validEmail = RetrieveValidEmail()
        validSerialKey = RetrieveSerialKey()
        serialMgr = New brarimexSerialMgr()
        If (serialMgr.CheckSerialNumber(salt, validEmail, validSerialKey)) Then
            valid = True
        End If
        Return valid
    End Function

    ''' <summary>
    ''' Helper that will retrieve Email from the registry.
    ''' </summary>
    Private Function RetrieveValidEmail() As String
        Dim registryHelper As New passCacheRegistryHelper
        Dim theHash As New brarimexQuickHash
        Dim emailAddy As String = registryHelper.GetPassCacheRegKeyValue("UserEmail")
        Dim dbs As String = registryHelper.GetPassCacheRegKeyValue("DirectionalFlag")
        ' The stored email is returned only when it matches the DirectionalFlag value. Otherwise
        ' an empty string is passed to the serial check in its place.
        If brarimexQuickHash.Compare(emailAddy, dbs) Then
            Return (emailAddy)
        End If
        Return ("")
    End Function

    ''' <summary>
    ''' Helper that will retrieve the SerialNumber from the registry.
    ''' </summary>
    Private Function RetrieveSerialKey() As String
        Dim registryHelper As New passCacheRegistryHelper
        Return (registryHelper.GetPassCacheRegKeyValue("LicenseKey"))
    End Function


    'Unused for now.
    Private Function ThrowTestException() As Object
        Dim testException As New BrarimexException("Big Bad Error!")
        testException.ErrorDate = Today
        testException.ErrorTime = Now
        testException.ExceptionCode = 1001
        testException.ExceptionFunction = "PCMain"
        testException.Title = "This is a test exception."
        testException.Suggestion = "Need to verify that stuff that is wrong can be corrected."
        Throw testException
    End Function

    ' Variable to hold everything.
    Private theGlobal As BrarimexPassCacheGlobal, theUser As brarimexUser      '   Non essential system data - always good.
    Private Const systemIdNumber As Integer = 1             '   The Code that identifies the database structure.

End Module
