Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32

' Jobs 1, 2, 3, 12, 13, 14 and 15: the setup wizard and pcMain's start checks, the login, Customize,
' the about boxes, the exception window and Build XML files.
Public Class StartTests
    ''' <summary>
    ''' One registry helper shared by every test; it reads and writes the values under PcKey in the
    ''' local machine hive.
    ''' </summary>
    Private Shared ReadOnly Reg As New obmeVex.passCacheRegistryHelper
    ''' <summary>
    ''' Deleting this key makes CheckSystem see a fresh install; DeleteSubKeyTree with False does
    ''' nothing when the key is already gone.
    ''' </summary>
    Private Const PcKey As String = "SOFTWARE\The Quavatix Group\PassCache"

    ''' <summary>
    ''' Calls the private shared pcMain.CheckSystem by reflection, finding the type through
    ''' frmLogin's assembly, and returns its Boolean; if the type or method is not found, the lookup
    ''' yields Nothing and the call throws.
    ''' </summary>
    Private Shared Function CheckSystem() As Boolean
        Dim main As Type = GetType(frmLogin).Assembly.GetType("PassCache.pcMain")
        Return CBool(main.GetMethod("CheckSystem", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing))
    End Function

    ''' <summary>
    ''' Lets a test call a form's private event handler by name, passing the sender and event
    ''' arguments through args.
    ''' </summary>
    Private Shared Sub Run(ByVal form As Object, ByVal handler As String, ParamArray args As Object())
        FormHarness.Invoke(form, handler, args)
    End Sub

    ''' <summary>
    ''' Reads the Text of a control that the form keeps in a field of that name.
    ''' </summary>
    Private Shared Function TextOf(ByVal form As Form, ByVal name As String) As String
        Return FormHarness.Field(Of Control)(form, name).Text
    End Function

    ''' <summary>
    ''' Takes name and text in pairs: Fill(f, "a", "1", "b", "2") sets a to "1" and b to "2"; an odd
    ''' count reads past the end and throws.
    ''' </summary>
    Private Shared Sub Fill(ByVal form As Form, ParamArray namesAndTexts As String())
        For i = 0 To namesAndTexts.Length - 1 Step 2
            FormHarness.Field(Of TextBox)(form, namesAndTexts(i)).Text = namesAndTexts(i + 1)
        Next
    End Sub

    ''' <summary>Answers the wizard that CheckSystem shows: fills it (given a login), then clicks a button after the tick.</summary>
    Private Shared Function Wizard(ByVal button As String, Optional ByVal login As String = Nothing) As Action(Of Form)
        ' The same six-character password goes in both boxes so it meets the minimum length and
        ' confirmation checks. BeginInvoke queues the click on the form's message loop, so it runs
        ' after this callback returns rather than inside it.
        Return Sub(f As Form)
                   If login IsNot Nothing Then Fill(f, "txtDefaultLogin", login, "txtDefaultName", "N", "txtDefaultEmail", login & "@example.com",
                                                    "txtUserPassword", "secret1", "txtConfirmPassword", "secret1")
                   f.BeginInvoke(New MethodInvoker(Sub() Run(f, button)))
               End Sub
    End Function

    ''' <summary>A first start from a fresh install (no PassCache registry key) through the wizard's trial path.</summary>
    Private Shared Function FirstStart() As String
        ' Removes all stored settings so CheckSystem takes the first-install path and opens the
        ' wizard.
        Registry.LocalMachine.DeleteSubKeyTree(PcKey, False)
        ' An eight-character random suffix keeps logins from clashing with users saved by earlier
        ' runs.
        Dim login As String = "first" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Using harness As New FormHarness(Wizard("btnOkay_Click", login), DialogResult.OK)
            Assert.True(CheckSystem())
            ' Two messages are expected, and the second is the trial notice with the full fifteen
            ' days.
            Assert.Equal(2, harness.Messages.Count)
            Assert.StartsWith("There are 15 days remaining in your fifteen (15) day trial period.", harness.Messages(1))
        End Using
        Return login
    End Function

    ''' <summary>
    ''' Saves a user straight to the users file without the wizard and returns its login.
    ''' </summary>
    Private Shared Function NewUser() As String
        Dim user As New obmeVex.passCacheUser With {.UserLogon = "user" & Guid.NewGuid().ToString("N").Substring(0, 8), .UserName = "Test User", .UserPassword = "secret1"}
        Assert.True(user.Persist())
        Return CStr(user.UserLogon)
    End Function

    <Fact>
    Public Sub FirstStartTrialCreatesTheUserAndTheRegistryValues()
        FormHarness.LoadGlobal()
        Dim login As String = FirstStart()
        Assert.Equal("Pass Cache", Reg.GetPassCacheRegKeyValue("AppName"))
        Assert.Equal(Today.ToShortDateString, Reg.GetPassCacheRegKeyValue("InstallDate"))
        Assert.Equal(login & "@example.com", Reg.GetPassCacheRegKeyValue("UserEmail"))
        ' The trial path writes no SystemId.
        Assert.Null(Reg.GetPassCacheRegKeyValue("SystemId"))
        Dim mgr As New obmeVex.passCacheMgr
        Dim row As DataRow = mgr.GetPassCacheUser(1).Tables(0).Rows(0)
        ' The stored login is not plain text; SimpleCrypt on the stored value gives back the login
        ' typed in the wizard.
        Assert.Equal(login, New quaroVio.brarimexCryptoSimple().SimpleCrypt(CStr(row("userLogon"))))
        Assert.True(mgr.CheckUserAndPassword(login, "secret1"))
        ' A fixed id not yet in the users file is looked up as no row and saved as a new row.
        Dim unused As Integer = mgr.GetNextUserId() + 1
        Assert.Empty(mgr.GetPassCacheUser(unused).Tables(0).Rows)
        Assert.True(New obmeVex.passCacheUser With {.UserId = unused, .UserLogon = login & "b", .UserName = "B", .UserPassword = "secret1"}.Persist())
        Assert.Single(mgr.GetPassCacheUser(unused).Tables(0).Rows)
    End Sub

    <Fact>
    Public Sub WizardRefusesBadFieldsAndSerialAndItsCancelEndsTheStart()
        FormHarness.LoadGlobal()
        Using harness As New FormHarness(), form As New frmSetupWizard
            ' All fields empty, so the first message lists every required-field error together.
            Fill(form, "txtDefaultLogin", "", "txtDefaultName", "", "txtDefaultEmail", "", "txtUserPassword", "", "txtConfirmPassword", "")
            Run(form, "btnOkay_Click")
            ' A bad email plus a short password and a mismatched confirmation make up the second
            ' message.
            Fill(form, "txtDefaultLogin", "x", "txtDefaultName", "X", "txtDefaultEmail", "not-an-email", "txtUserPassword", "abc", "txtConfirmPassword", "abd")
            Run(form, "btnOkay_Click")
            ' Only the email and passwords change; login "x" and name "X" carry over, so the bad
            ' serial alone gives the third message.
            Fill(form, "txtDefaultEmail", "x@example.com", "txtUserPassword", "secret1", "txtConfirmPassword", "secret1", "txtSerialNum", "NOT-A-SERIAL")
            Run(form, "btnOkay_Click")
            ' The help file is absent, which gives the fourth message.
            Run(form, "btnHelp_Click")
            Dim m = harness.Messages
            Assert.Equal(4, m.Count)
            Assert.Contains("encountered:User Name must be entered;" & vbCrLf & "User Login is required;" & vbCrLf & "User Email is required;", m(0))
            Assert.Contains("A password is required to access the system;" & vbCrLf & "The password must be at least 6", m(0))
            Assert.Contains("encountered:User Email must be valid", m(1))
            Assert.Contains("at least 6 characters long;" & vbCrLf & "The password and confirmation do not match.", m(1))
            Assert.Contains("Invalid Serial Number.", m(2))
            Assert.StartsWith("Setup Wizard Help (pcWizHelp.chm) cannot be found.", m(3))
        End Using
        Registry.LocalMachine.DeleteSubKeyTree(PcKey, False)
        ' The wizard's Cancel makes CheckSystem return False and leaves AppName unset.
        Using harness As New FormHarness(Wizard("btnCancel_Click"))
            Assert.False(CheckSystem())
        End Using
        Assert.Equal("", Reg.GetPassCacheRegKeyValue("AppName"))
    End Sub

    <Fact>
    Public Sub LaterStartInTrialShowsTheWizardFilledFromTheStoredUser()
        FormHarness.LoadGlobal()
        Dim login As String = FirstStart()
        ' Collects the login, the email and the login box's Enabled state before and after Modify,
        ' joined by "|".
        Dim seen As String = ""
        ' On a later start the wizard opens already filled from the stored user with the login box
        ' locked; Modify unlocks it, and the no-login Wizard answer then submits the stored values
        ' unchanged.
        Dim laterStart As Action(Of Form) = Sub(f As Form)
                                                Dim loginBox = FormHarness.Field(Of TextBox)(f, "txtDefaultLogin")
                                                seen = loginBox.Text & "|" & TextOf(f, "txtDefaultEmail") & "|" & loginBox.Enabled
                                                Run(f, "btnModify_Click")
                                                seen &= "|" & loginBox.Enabled
                                                Wizard("btnOkay_Click").Invoke(f)
                                            End Sub
        Using harness As New FormHarness(laterStart, DialogResult.OK)
            Assert.True(CheckSystem())
            Assert.StartsWith("There are 15 days remaining", harness.Messages.Last())
        End Using
        Assert.Equal(login & "|" & login & "@example.com|False|True", seen)
    End Sub

    <Fact>
    Public Sub CheckSystemRefusesALicenseKeyWithoutSystemIdAndABadKey()
        FormHarness.LoadGlobal()
        Reg.CreatePassCacheRegKey()
        ' The current license key is kept so the Finally block can restore it.
        Dim key As String = Reg.GetPassCacheRegKeyValue("LicenseKey")
        Try
            Using harness As New FormHarness()
                ' A license key with no SystemId gives "Invalid registry entries."; with a
                ' SystemId but a bad key, the message is "Invalid Key."
                Reg.SetPassCacheRegKeyValue("LicenseKey", "SOME-KEY")
                Assert.False(CheckSystem())
                Reg.SetPassCacheRegKeyValue("SystemId", "1")
                Reg.SetPassCacheRegKeyValue("LicenseKey", "NOT-A-VALID-KEY")
                Assert.False(CheckSystem())
                Assert.Equal(2, harness.Messages.Count)
                Assert.StartsWith("Invalid registry entries.", harness.Messages(0))
                Assert.StartsWith("Invalid Key.", harness.Messages(1))
            End Using
        Finally
            ' Writes back the old key, or an empty string when none was read, and drops SystemId
            ' so later tests take the trial path again.
            Reg.SetPassCacheRegKeyValue("LicenseKey", If(key, ""))
            Registry.LocalMachine.OpenSubKey(PcKey, True).DeleteValue("SystemId", False)
        End Try
    End Sub

    <Fact>
    Public Sub RightLoginSetsTheUserThatTheQuickWindowShows()
        Dim theGlobal = FormHarness.LoadGlobal()
        Reg.CreatePassCacheRegKey()
        Dim login As String = NewUser()
        Using harness As New FormHarness(), form As New frmLogin
            ' Load runs first, as it would when the form opens.
            Run(form, "frmLogin_Load")
            Fill(form, "txtUserName", login, "txtPassword", "secret1")
            Run(form, "btnLogin_Click")
            Assert.True(CBool(form.ValidUser))
            Assert.Empty(harness.Messages)
        End Using
        ' A good login also stores the logon on the global object.
        Assert.Equal(login, theGlobal.BrarimexUserLogon)
    End Sub

    <Fact>
    Public Sub LoginRefusesEmptyFieldsAndCountsDownItsThreeTries()
        FormHarness.LoadGlobal()
        Dim login As String = NewUser()
        Using harness As New FormHarness(), form As New frmLogin
            Run(form, "frmLogin_Load")
            ' No fields gives "User name is required."; a user name alone gives "Password is
            ' required."; three wrong passwords count the tries down 2, 1, 0.
            Run(form, "btnLogin_Click")
            Fill(form, "txtUserName", login)
            Run(form, "btnLogin_Click")
            Fill(form, "txtPassword", "wrong1")
            For i = 1 To 3
                Run(form, "btnLogin_Click")
            Next
            Assert.False(CBool(form.ValidUser))
            Assert.Equal({"User name is required.", "Password is required.",
                          "Invalid User Name and Password combination.  There are 2 tries remaining.",
                          "Invalid User Name and Password combination.  There are 1 tries remaining.",
                          "Invalid User Name and Password combination.  There are 0 tries remaining."}, harness.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CustomizeSavesDefaultsThatReachTheNextStartAndANewRecord()
        Dim theGlobal = FormHarness.LoadGlobal()
        Dim parms As String = Application.StartupPath & "/PassCacheParms.xml"
        ' The shipped settings text is kept so the Finally block can put it back.
        Dim shipped As String = File.ReadAllText(parms)
        Try
            Using harness As New FormHarness(DialogResult.OK, DialogResult.Cancel, DialogResult.Yes), form As New frmPassCacheCustomize
                Run(form, "frmPassCacheCustomize_Load")
                Dim before As String = TextOf(form, "txtDefaultLogin")
                Fill(form, "txtDefaultLogin", "changed")
                ' Cancel puts back the value loaded from the settings file.
                Run(form, "btnCancel_Click")
                Assert.Equal(before, TextOf(form, "txtDefaultLogin"))
                ' An empty name checks that an empty default is saved and loaded as empty, not
                ' dropped.
                Fill(form, "txtDefaultLogin", "deflogin", "txtDefaultName", "", "txtDefaultEmail", "def@example.com")
                FormHarness.Field(Of CheckBox)(form, "cbShowPassword").Checked = True
                ' A settings file that can't be written (a folder in its place): Save says so and the form goes on.
                File.Delete(parms)
                Directory.CreateDirectory(parms)
                Run(form, "btnSave_Click")
                Directory.Delete(parms)
                File.WriteAllText(parms, shipped)
                Assert.StartsWith("Error saving configuration file.", harness.Messages(0))
                Dim closing As New CancelEventArgs
                ' The first close is cancelled and the file is still the shipped text; the second
                ' close is allowed, and each close asks about saving.
                Run(form, "frmPassCacheCustomize_Closing", form, closing)
                Assert.True(closing.Cancel)
                Assert.Equal(shipped, File.ReadAllText(parms))
                closing = New CancelEventArgs
                Run(form, "frmPassCacheCustomize_Closing", form, closing)
                Assert.False(closing.Cancel)
                Assert.Equal(2, harness.Messages.Where(Function(m) m = "Save changes before closing Customize window?").Count)
            End Using
            ' Rereading the file shows ShowPassword True and an empty DefaultUserName, so the
            ' second close saved the form's values.
            theGlobal.LoadParameters(parms)
            Assert.Equal("True", theGlobal.GetParameterValue("ShowPassword"))
            Assert.Equal("", theGlobal.GetParameterValue("DefaultUserName"))
            Using record As New frmPassCache
                ' Initialize then LoadDefaults fills a new record's login, name and email from the
                ' reloaded parameters.
                Run(record, "Initialize")
                Run(record, "LoadDefaults")
                Assert.Equal("deflogin", TextOf(record, "txtLogin"))
                Assert.Equal("", TextOf(record, "txtUserName"))
                Assert.Equal("def@example.com", TextOf(record, "txtEmail"))
            End Using
        Finally
            ' Removes a leftover folder, restores the shipped text and reloads it, so later tests
            ' see the shipped parameters.
            If Directory.Exists(parms) Then Directory.Delete(parms)
            File.WriteAllText(parms, shipped)
            theGlobal.LoadParameters(parms)
        End Try
    End Sub

    <Fact>
    Public Sub AboutBoxesShowTheInstalledProductAndTheCompany()
        FormHarness.LoadGlobal()
        Using harness As New FormHarness(), about As New frmAboutPassCache, company As New frmBrarimexAbout
            about.ShowDialog()
            company.ShowDialog()
            ' Showing each dialog puts its form name in the harness's message list.
            Assert.Equal({"frmAboutPassCache", "frmBrarimexAbout"}, harness.Messages)
            ' The title comes from the registry's AppName, and the mode label is UserMode followed
            ' by " User Version".
            Assert.Equal(Reg.GetPassCacheRegKeyValue("AppName"), TextOf(about, "lblTitle"))
            Assert.Equal(Reg.GetPassCacheRegKeyValue("UserMode") & " User Version", TextOf(about, "lblUserMode"))
            Assert.Equal("The Brightfield Group", TextOf(company, "lblBrarimex"))
        End Using
    End Sub

    <Fact>
    Public Sub StartFailureIsShownWithItsDetailsMoreEmailAndPrint()
        Dim theGlobal = FormHarness.LoadGlobal()
        Dim broken As String = Application.StartupPath & "/BrokenParms.xml"
        ' Unclosed XML, so parsing this file fails.
        File.WriteAllText(broken, "<PassCacheParms><parm><parmKey>")
        Dim failures As New List(Of Exception)
        ' A missing file and a malformed file each throw; the good file is reloaded after each so
        ' the global object stays usable.
        For Each parms In {Application.StartupPath & "/NoSuchParms.xml", broken}
            ' The BrarimexException itself, not a failure to log it to a database PassCache doesn't have.
            failures.Add(Assert.Throws(Of quaroVio.BrarimexException)(Sub() theGlobal.LoadParameters(parms)))
            theGlobal.LoadParameters(Application.StartupPath & "/PassCacheParms.xml")
        Next
        File.Delete(broken)
        Assert.Contains("NoSuchParms.xml file in LoadParameters()", failures(0).Message)
        Assert.Contains("BrokenParms.xml file in LoadParameters()", failures(1).Message)
        Using harness As New FormHarness(), form As New frmShowException
            ' The form shows the exception's type, its message, and "LoadParameters" as the place
            ' it came from.
            form.SetException = failures(0)
            Run(form, "frmShowException_Load")
            Assert.Equal("quaroVio.BrarimexException", TextOf(form, "txtExceptionType"))
            Assert.Equal(failures(0).Message, TextOf(form, "txtMessage"))
            Assert.Equal("LoadParameters", TextOf(form, "txtExceptionNotify"))
            ' More switches the button to "Less..." and fills the full text of the exception.
            Run(form, "btnMore_Click")
            Assert.Equal("Less...", TextOf(form, "btnMore"))
            Assert.Contains(failures(0).Message, TextOf(form, "txtString"))
            ' Email reports through a message starting "Email ", and Print builds mPrintString
            ' from the same text.
            Run(form, "btnEmail_Click")
            Assert.StartsWith("Email ", harness.Messages(0))
            Run(form, "btnPrint_Click")
            Assert.Contains(failures(0).Message, FormHarness.Field(Of String)(form, "mPrintString"))
        End Using
    End Sub

    <Fact>
    Public Sub BuildXmlFilesWritesTheRecordsAsSchemaAndData()
        FormHarness.LoadGlobal()
        ' A random description marks this run's record among any saved earlier.
        Dim record As New obmeVex.passCache With {.UserId = 1, .Description = "build " & Guid.NewGuid().ToString("N"), .Password = "pw"}
        Assert.True(record.Persist())
        ' The schema is written next to the data, at the same path with "schema" added.
        Dim data As String = Application.StartupPath & "/Data/tblPassCacheBinary.xml"
        Using form As New frmBuildXmlFiles
            Run(form, "frmBuildXmlFiles_Load")
            Run(form, "btnBuild_Click")
            Assert.Equal("DONE!", TextOf(form, "btnBuild"))
        End Using
        Dim written As New DataSet
        ' The schema is read first so the data loads with its columns and types.
        written.ReadXmlSchema(data & "schema")
        written.ReadXml(data)
        File.Delete(data)
        File.Delete(data & "schema")
        ' Every stored record is written, and the new record appears exactly once under its
        ' recKey.
        Assert.Equal(New obmeVex.passCacheMgr().GetAllPassCacheRecords().Tables(0).Rows.Count, written.Tables(0).Rows.Count)
        Assert.Single(written.Tables(0).Select("recKey = '" & CStr(record.RecordId) & "'"))
    End Sub
End Class
