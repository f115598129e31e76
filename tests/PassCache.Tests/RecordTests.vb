Imports System.Windows.Forms
Imports obmeVex

' Jobs 4, 5, 6 and 9: the quick window, the edit form, the password generator and find, as a
' signed-in user runs them, over the records in Data\tblPassCache.xml.
Public Class RecordTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own six-hex-digit tag for
    ''' its user and record names.
    ''' </summary>
    Private ReadOnly mTag As String = Guid.NewGuid().ToString("N").Substring(0, 6)

    ' Saves a user of this test's own and signs it in the way frmLogin does.
    Private Function SignIn() As passCacheUser
        Dim theGlobal = FormHarness.LoadGlobal()
        ' The logon and name carry the tag, so each test signs in as a user of its own and sees
        ' only its own records.
        Dim user As New passCacheUser With {.UserLogon = "rec" & mTag, .UserName = "Rec " & mTag, .UserPassword = "secret99"}
        Assert.True(user.Persist())
        theGlobal.BrarimexUser = New passCacheUser(CInt(user.UserId))
        theGlobal.BrarimexSystem = New quaroVio.BrarimexApplication With {.Id = 1, .Name = "Pass Cache", .Version = "1.0", .Release = "a"}
        ' The user handed back is the one the global holds, read back by id.
        Return CType(theGlobal.BrarimexUser, passCacheUser)
    End Function

    Private Function NewRecord(user As passCacheUser, name As String, login As String, Optional site As String = "") As obmeVex.passCache
        ' The description ends with the tag, and the password is "pw-" plus the login, so "bob"
        ' gets "pw-bob", which the clipboard check expects.
        Dim record As New obmeVex.passCache With {.UserId = user.UserId, .Description = name & " " & mTag, .LogIn = login, .Password = "pw-" & login, .WebSite = site}
        Assert.True(record.Persist())
        Return record
    End Function

    Private Shared Function Stored(user As passCacheUser, field As String) As String()
        ' CallByName reads the named property of each of this user's records, in the order the
        ' manager gives. Each value goes through CStr, so a category shows as text such as "0".
        Return New passCacheMgr().GetPassCacheList(CInt(user.UserId)).Cast(Of Object).Select(Function(r) CStr(CallByName(r, field, CallType.Get))).ToArray()
    End Function

    ' Disposing the quick window calls Application.Exit, each time; its quit message would end the
    ' next dialog of the process at once, so it is taken off the queue here.
    Private Shared Sub EndQuick(quick As Form)
        ' The quick window may already be disposed by its own exit menu; DoEvents still runs to
        ' take the quit message.
        If Not quick.IsDisposed Then quick.Dispose()
        Application.DoEvents()
    End Sub

    Private Shared Function Box(form As Form, name As String) As TextBox
        Return FormHarness.Field(Of TextBox)(form, name)
    End Function

    ' Clicks the first row of a find dialog's grid.
    Private Shared Sub PickFirstRow(find As Form)
        Dim grid = FormHarness.Field(Of DataGrid)(find, "dgFind")
        ' Row 0, column 1: the click lands three pixels inside that cell's top-left corner, so the
        ' grid's hit test finds it.
        Dim cell = grid.GetCellBounds(0, 1)
        ' The handler is called directly with a left-button single click and no wheel delta.
        FormHarness.Invoke(find, "dgFind_MouseUp", grid, New MouseEventArgs(MouseButtons.Left, 1, cell.X + 3, cell.Y + 3, 0))
    End Sub

    <Fact>
    Public Sub QuickWindowListsCopiesOpensFindsOpensFormsAndHidesToTheTray()
        Dim user = SignIn()
        ' Bravo has a login and a site; Alpha has an empty login, which shows with no "(Id: )"
        ' part.
        NewRecord(user, "Bravo", "bob", "www.example.com")
        NewRecord(user, "Alpha", "")
        ' The find dialog is given lower-case "charlie" while the record says "Charlie", so the
        ' match ignores case. Picking the first row selects that record in the quick list.
        Dim findCharlie As Action(Of Form) =
            Sub(find)
                Box(find, "txtFindValue").Text = "charlie"
                FormHarness.Field(Of RadioButton)(find, "rbDescription").Checked = True
                FormHarness.Invoke(find, "btnFilter_Click")
                PickFirstRow(find)
            End Sub
        ' The window is not in a Using because its exit menu disposes it; EndQuick deals with it
        ' afterwards.
        Dim quick As New frmPassCacheQuick
        ' Only the find dialog gets an action; every other dialog, such as the About form, is
        ' closed with OK.
        Using harness As New FormHarness(findCharlie)
            quick.Show()
            Dim list = FormHarness.Field(Of ListBox)(quick, "siteListBox")
            Dim tray = FormHarness.Field(Of NotifyIcon)(quick, "ntfyIconPassCache")
            ' Items sort by description, and a non-empty login adds " (Id: login)".
            Assert.Equal({"Alpha " & mTag, "Bravo " & mTag & " (Id: bob)"}, list.Items.Cast(Of Object).Select(AddressOf list.GetItemText))
            Assert.False(tray.Visible)
            ' This menu turns the login part off.
            FormHarness.Invoke(quick, "mnuQuickShowUserId_Click")
            Assert.Equal("Bravo " & mTag, list.GetItemText(list.Items(1)))
            NewRecord(user, "Charlie", "carl")
            FormHarness.Invoke(quick, "mnuQuickRefresh_Click")
            ' The new record shows only after Refresh.
            Assert.Equal(3, list.Items.Count)
            FormHarness.Invoke(quick, "mnuQuickFind_Click")
            ' The list's Text is the selected item's text, now without the login part.
            Assert.Equal("Charlie " & mTag, list.Text)

            ' Index 1 is Bravo, between Alpha and Charlie.
            list.SelectedIndex = 1
            FormHarness.Invoke(quick, "mnuConCopyUserId_Click")
            Assert.Equal("bob", Clipboard.GetText())
            FormHarness.Invoke(quick, "mnuConCopyPassword_Click")
            Assert.Equal("pw-bob", Clipboard.GetText())
            ' Mono opens a site with xdg-open; without it the window says the program cannot be started.
            FormHarness.Invoke(quick, "mnuOpenSite_Click")
            ' The expected message depends on whether any PATH folder holds xdg-open.
            Dim opener = Environment.GetEnvironmentVariable("PATH").Split(":"c).Any(Function(d) File.Exists(d & "/xdg-open"))
            Assert.Equal(Not opener, harness.Messages.Last.Contains("cannot be started"))
            ' PerformClick raises the menu item's Click event.
            FormHarness.Field(Of MenuItem)(quick, "mnuConHelp").PerformClick()
            Assert.StartsWith("Pass Cache Help (pchelp.chm) cannot be found.", harness.Messages.Last)

            For Each menu In {"EditRecs", "EditCategories", "EditUsers", "About"}
                ' Three of these open modeless forms. About is modal, and since it has no
                ' msgbox_text field, its form name is recorded.
                FormHarness.Invoke(quick, "mnuQuick" & menu & "_Click")
            Next
            ' The quick window keeps each form it opened in a field, read here.
            Dim opened = {"mFrmPassCache", "mFrmCategories", "mFrmUser"}.Select(Function(f) FormHarness.Field(Of Form)(quick, f)).ToList()
            Assert.All(opened, Sub(f) Assert.True(f.Visible))
            Assert.Equal("frmAboutPassCache", harness.Messages.Last)
            CType(opened(0), frmPassCache).CloseForm(True)
            opened.ForEach(Sub(f) f.Dispose())

            ' File > Exit hides the window to the tray; the tray shows it again or ends it.
            FormHarness.Invoke(quick, "mnuQuickExit_Click")
            ' File > Exit hides the window and shows the tray icon.
            Assert.True(tray.Visible And Not quick.Visible)
            FormHarness.Invoke(quick, "mnuShowPc_Click")
            Assert.True(quick.Visible And Not tray.Visible)
            FormHarness.Invoke(quick, "mnuExitPc_Click")
            Application.DoEvents()
            ' The tray's exit menu disposes the window once DoEvents has run its close.
            Assert.True(quick.IsDisposed)
        End Using
        ' Here EndQuick finds the window already disposed and only clears the quit message.
        EndQuick(quick)
    End Sub

    <Fact>
    Public Sub QuickWindowFindWithNoRecordsSelectsNothing()
        ' A new user has no records, so the find dialog has nothing to list and is just closed.
        SignIn()
        Dim closeFind As Action(Of Form) = Sub(find) FormHarness.Invoke(find, "btnClose_Click")
        Dim quick As New frmPassCacheQuick
        Using harness As New FormHarness(closeFind)
            quick.Show()
            FormHarness.Invoke(quick, "mnuQuickFind_Click")
            ' Nothing is selected in the quick list.
            Assert.Equal(-1, FormHarness.Field(Of ListBox)(quick, "siteListBox").SelectedIndex)
        End Using
        EndQuick(quick)
    End Sub

    ' Runs xdotool and gives what it printed.
    Private Shared Function Xdo(ByVal args As String) As String
        Using tool = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' The output is read asynchronously before waiting, so a full output pipe cannot stall
            ' xdotool while this thread waits for it to exit.
            Dim output = tool.StandardOutput.ReadToEndAsync()
            ' Both Kill and the throw belong to the If, so they run only after 20 seconds without
            ' an exit.
            If Not tool.WaitForExit(20000) Then tool.Kill() : Throw New TimeoutException("xdotool " & args)
            Return output.Result
        End Using
    End Function

    ' The tray as Mono runs it: PassCache.exe, a copy of its own with an empty registry, through the
    ' trial wizard and the login; File > Exit hides it to the tray (trayer), whose menu ends it.
    <Fact>
    Public Sub TrayMenuExitEndsTheProgram()
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        ' The copy's Data folder is made first and its parent taken, which gives the folder "tray"
        ' plus the tag beside the test files.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(here, "tray" & mTag, "Data")).Parent.FullName
        For Each name In Directory.GetFiles(here, "*.dll").Concat(Directory.GetFiles(here, "PassCache*")).Concat(Directory.GetFiles(Path.Combine(here, "Data")))
            ' Each path keeps its place under the base folder, so the DLLs, the program files and
            ' the Data files land at the same relative spots in the copy.
            File.Copy(name, name.Replace(here, folder & "/"), True)
        Next
        ' trayer puts a 24-pixel panel at the top left, so the icon lands at the fixed spot
        ' clicked below.
        Dim tray = Process.Start(New ProcessStartInfo("trayer", "--edge top --align left --widthtype request --height 24") With {.UseShellExecute = False, .RedirectStandardError = True})
        Dim start As New ProcessStartInfo("mono", "PassCache.exe") With {.WorkingDirectory = folder, .UseShellExecute = False}
        ' MONO_REGISTRY_PATH points Mono's registry into the copy, so nothing from other runs is
        ' read.
        start.EnvironmentVariables("MONO_REGISTRY_PATH") = Path.Combine(folder, "registry")
        Dim program = Process.Start(start)
        Try
            ' The password boxes keep the designer's text; Okay follows the serial number.
            Xdo("search --sync --onlyvisible --name ""^PassCache Setup$"" mousemove --window %1 200 25 click 1")
            ' Tabs step between fields; nothing is typed into the fields after the email.
            Xdo("type --delay 20 ""tray" & vbTab & "Tray User" & vbTab & "tray@example.com" & vbTab & vbTab & vbTab & vbTab & """")
            Xdo("key Return")
            Xdo("search --sync --onlyvisible --name ""^Trial Notification$"" mousemove --window %1 10 10")
            Xdo("key Return")
            Xdo("search --sync --onlyvisible --name ""^Pass Cache Login$"" mousemove --window %1 260 35 click 1")
            ' The password typed is the designer's text that the wizard left in its password
            ' boxes.
            Xdo("type --delay 20 ""tray" & vbTab & "TextBox1""")
            Xdo("key Return")
            ' The main window's title carries the user's name. This click opens its File menu, and
            ' the next one picks Exit.
            Xdo("search --sync --onlyvisible --name ""^PassCache - Tray User$"" mousemove --window %1 13 10 click 1")
            Xdo("search --sync --onlyvisible --name ""^Menu PopUp$"" mousemove --window %1 20 40 click 1")
            ' The icon's menu opens once the icon is in the panel; Exit Pass Cache is its second item.
            For i = 1 To 30
                ' This right-clicks (button 3) where the icon sits in the panel. The icon may not
                ' be there yet, so the click is retried up to 30 times, 0.3 seconds apart, until a
                ' menu is visible.
                Xdo("search --name ""^panel$"" mousemove --window %1 13 12 click 3 sleep 0.3")
                ' xdotool prints nothing when no window matches.
                If Xdo("search --onlyvisible --name ""^Menu PopUp$""") <> "" Then Exit For
            Next
            Xdo("search --onlyvisible --name ""^Menu PopUp$"" mousemove --window %1 40 33 click 1")
            ' The program must end within ten seconds of the click.
            Assert.True(program.WaitForExit(10000))
        Finally
            ' Both processes are ended on any outcome, so none outlives the test.
            If Not program.HasExited Then program.Kill()
            tray.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub EditFormSavesAddsShowsCancelsAndDeletesAndTheQuickListFollows()
        Dim user = SignIn()
        ' The category gets the tag so it can be found by its exact text in the combo.
        Dim category As New passCacheCategory With {.Category = "Cat " & mTag}
        Assert.True(category.Persist())
        NewRecord(user, "Existing", "old")
        Dim quick As New frmPassCacheQuick
        ' The answers in order: OK to the missing-password message, Cancel to the question on New,
        ' OK to the refused save, Yes to the closing question, and Yes to each of two deletes.
        Using harness As New FormHarness(DialogResult.OK, DialogResult.Cancel, DialogResult.OK, DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
            quick.Show()
            Dim quickList = FormHarness.Field(Of ListBox)(quick, "siteListBox")
            Dim quickText = Function(i As Integer) quickList.GetItemText(quickList.Items(i))
            FormHarness.Invoke(quick, "mnuQuickEditRecs_Click")
            ' The quick window keeps the edit form, and the same instance is shown again later for
            ' the deletes.
            Dim edit = FormHarness.Field(Of frmPassCache)(quick, "mFrmPassCache")
            Dim combo = FormHarness.Field(Of ComboBox)(edit, "cmbCategory")
            ' The first record is shown for editing.
            Box(edit, "txtLogin").Text = "edited"
            FormHarness.Invoke(edit, "btnSave_Click")
            Assert.Equal({"edited"}, Stored(user, "LogIn"))
            ' The quick list follows the save at once.
            Assert.Equal("Existing " & mTag & " (Id: edited)", quickText(0))

            ' A new record is refused without a password; the second save adds it.
            FormHarness.Invoke(edit, "btnNew_Click")
            Box(edit, "txtTarget").Text = "New " & mTag
            combo.SelectedIndex = combo.FindStringExact("Cat " & mTag)
            Box(edit, "txtLogin").Text = "newbie"
            FormHarness.Invoke(edit, "btnSave_Click")
            Assert.Contains("A Password is required", harness.Messages(0))
            Box(edit, "txtPassword").Text = "pw-new"
            FormHarness.Invoke(edit, "btnSave_Click")
            Assert.Equal({"Existing " & mTag, "New " & mTag}, Stored(user, "Description"))
            Assert.Equal({"edited", "newbie"}, Stored(user, "LogIn"))
            ' Category reads back as text: 0 for the record made without one.
            Assert.Equal({"0", CStr(category.CategoryId)}, Stored(user, "Category"))
            Assert.Equal("New " & mTag & " (Id: newbie)", quickText(1))

            ' New, then a record picked in the list: Save changes that record and adds none.
            edit.CurrentRecordId = Stored(user, "RecordId")(1)
            FormHarness.Invoke(edit, "btnNew_Click")
            FormHarness.Field(Of ListBox)(edit, "lbRecords").SelectedIndex = 0
            Box(edit, "txtNotes").Text = "picked"
            FormHarness.Invoke(edit, "btnSave_Click")
            ' Notes are in stored order: the first record has "picked" and the second has none.
            Assert.Equal({"picked", ""}, Stored(user, "Notes"))

            ' Shown again with its category; Show Password shows or hides the password box.
            edit.CurrentRecordId = Stored(user, "RecordId")(1)
            ' Showing the record puts its category in the combo.
            Assert.Equal("Cat " & mTag, combo.Text)
            Dim shown = FormHarness.Field(Of MenuItem)(edit, "mnuShowPassword").Checked
            FormHarness.Invoke(edit, "mnuShowPassword_Click")
            ' After the click, the password box is shown exactly when the menu was unchecked
            ' before it.
            Assert.Equal(Not shown, Box(edit, "txtPassword").Visible)

            ' Unsaved changes: New asks (Cancel keeps them), Cancel drops them, closing asks (Yes saves).
            Box(edit, "txtLogin").Text = "changed"
            FormHarness.Invoke(edit, "btnNew_Click")
            ' Cancel keeps the edits on screen.
            Assert.Equal("Save existing changes before New record?", harness.Messages(1))
            Assert.Equal("changed", Box(edit, "txtLogin").Text)
            ' A refused save keeps the record as stored, so Cancel still drops them.
            Box(edit, "txtTarget").Text = ""
            FormHarness.Invoke(edit, "btnSave_Click")
            FormHarness.Invoke(edit, "btnCancel_Click")
            Assert.Equal("newbie", Box(edit, "txtLogin").Text)
            Box(edit, "txtLogin").Text = "changed"
            ' Yes to the closing question saves "changed".
            edit.Close()
            Assert.Equal("Save existing changes before closing application?", harness.Messages(3))
            Assert.False(edit.Visible)
            Assert.Equal({"edited", "changed"}, Stored(user, "LogIn"))
            Assert.Equal("New " & mTag & " (Id: changed)", quickText(1))

            ' Delete asks, then the record leaves the file and the quick list; so does the last one.
            FormHarness.Invoke(quick, "mnuQuickEditRecs_Click")
            ' Row 0 is the first record, and Yes confirms its delete.
            FormHarness.Field(Of ListBox)(edit, "lbRecords").SelectedIndex = 0
            FormHarness.Invoke(edit, "btnDelete_Click")
            Assert.Equal("Are you sure you want to delete this record?", harness.Messages(4))
            Assert.Equal({"New " & mTag}, Stored(user, "Description"))
            Assert.Equal(1, quickList.Items.Count)
            ' The second delete removes the one record left.
            FormHarness.Invoke(edit, "btnDelete_Click")
            Assert.Empty(Stored(user, "Description"))
            ' The edit form belongs to the quick window, so it is closed and disposed here.
            edit.CloseForm(True)
            edit.Dispose()
        End Using
        EndQuick(quick)
    End Sub

    <Fact>
    Public Sub SaveShowsEveryValidationErrorOfARecordAndWritesNothing()
        Dim user = SignIn()
        ' The validation message takes the OK.
        Using harness As New FormHarness(DialogResult.OK, DialogResult.Yes), edit As New frmPassCache
            edit.Show()
            FormHarness.Invoke(edit, "btnNew_Click")
            Box(edit, "txtWebSite").Text = "nosite"
            Box(edit, "txtEmail").Text = "not-an-email"
            ' A single message lists every error, with codes 1002 to 1005 and their texts.
            FormHarness.Invoke(edit, "btnSave_Click")
            Assert.Single(harness.Messages)
            For Each part In {"Code1002", "Description is required.", "Code1003", "Code1004", "Web Site", "Code1005", "Email Address"}
                Assert.Contains(part, harness.Messages(0))
            Next
            Assert.Empty(Stored(user, "Description"))
            ' With no records, Cancel leaves the new record and Delete has nothing to delete.
            FormHarness.Invoke(edit, "btnCancel_Click")
            ' With no records, neither Cancel nor Delete shows a message.
            FormHarness.Invoke(edit, "btnDelete_Click")
            Assert.Single(harness.Messages)
            edit.CloseForm(True)
        End Using
        ' A record with no user is refused by the manager too.
        Dim orphan As New obmeVex.passCache With {.Description = "x", .Password = "y"}
        ' With no user, the first error is 1001, and the manager's save refuses the record too.
        Assert.Equal(1001, orphan.Validate()(0).ErrorCode)
        Assert.False(New passCacheMgr().SavePassCacheRecord(orphan))
    End Sub

    <Fact>
    Public Sub GeneratorFillsThePasswordFromTheCharacterSetAndLength()
        SignIn()
        Dim cancel As Action(Of Form) = Sub(gen) FormHarness.Invoke(gen, "btnCancel_Click")
        Dim generate As Action(Of Form) =
            Sub(gen)
                Box(gen, "txtCharSet").Text = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
                Box(gen, "txtPasswordLen").Text = "12"
                FormHarness.Invoke(gen, "btnGenerate_Click")
            End Sub
        ' The first generator dialog is cancelled and its message answered OK; a second generator
        ' is then filled and run.
        Using harness As New FormHarness(cancel, DialogResult.OK, generate), edit As New frmPassCache
            edit.Show()
            Box(edit, "txtPassword").Text = "kept"
            FormHarness.Invoke(edit, "btnAutoGen_Click")
            ' Message 0 is the generator's form name, so the cancellation text comes second.
            Assert.Equal("Password auto generation was cancelled.", harness.Messages(1))
            Assert.Equal("kept", Box(edit, "txtPassword").Text)
            FormHarness.Invoke(edit, "btnAutoGen_Click")
            ' Twelve letters from the set replace "kept".
            Assert.Matches("^[A-Z]{12}$", Box(edit, "txtPassword").Text)
            ' There are three messages: the two generator forms and the cancellation.
            Assert.Equal(3, harness.Messages.Count)
            edit.CloseForm(True)
        End Using
    End Sub

    <Fact>
    Public Sub GeneratorRefusesAnEmptySetOrAWrongLengthAndWarnsOfWeakOnes()
        ' The answers line up with the six messages below: OK for the first three, Cancel to
        ' refuse a short length, OK, then Retry to keep it.
        Using harness As New FormHarness(DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.Cancel, DialogResult.OK, DialogResult.Retry), gen As New frmGeneratePassword
            gen.Show()
            ' The length starts at 32.
            Assert.Equal("32", Box(gen, "txtPasswordLen").Text)
            ' Each attempt is "set:length". They are an empty set; three letters with a length
            ' that is no number, which first warns of so few letters; a full alphabet with length
            ' 5; and three letters with length 5.
            For Each attempt In {":32", "abc:ten", "abcdefghijklmnopqrstuvwxyz:5", "xyz:5"}
                Box(gen, "txtCharSet").Text = attempt.Split(":"c)(0)
                Box(gen, "txtPasswordLen").Text = attempt.Split(":"c)(1)
                ' No earlier attempt generated a password.
                Assert.False(gen.PasswordWasGenerated)
                FormHarness.Invoke(gen, "btnGenerate_Click")
            Next
            ' A short length is refused when the warning is answered Cancel, and kept on Retry.
            Dim expected = {"empty Character Set", "so few", "must be a number", "very short password", "so few", "very short password"}
            Assert.Equal(expected.Length, harness.Messages.Count)
            ' Zip pairs each expected fragment with the message in the same place.
            Assert.All(expected.Zip(harness.Messages, Function(e, m) m.Contains(e)), AddressOf Assert.True)
            ' The last attempt, warned twice and kept, makes a five-letter password from x, y and
            ' z.
            Assert.Matches("^[xyz]{5}$", gen.GeneratedPassword)
        End Using
    End Sub

    <Fact>
    Public Sub FindFiltersOnEachFieldAndOpensThePickedRecordForEditing()
        Dim user = SignIn()
        ' A second record of the same user must be filtered out.
        NewRecord(user, "Other", "nobody")
        ' Every searchable field holds the tag, so each filter can match this record alone.
        Dim target As New obmeVex.passCache With {.UserId = user.UserId, .Description = "Target " & mTag, .LogIn = "login" & mTag,
            .Password = "pw", .UserName = "name" & mTag, .Email = "mail" & mTag & "@example.com", .WebSite = "www.site" & mTag & ".com",
            .Notes = "note " & mTag, .PasswordQuestionAnswer = "answer " & mTag, .Ftp = "ftp.f" & mTag & ".com"}
        Assert.True(target.Persist())
        Dim status As New List(Of String)
        Dim filterEach As Action(Of Form) =
            Sub(find)
                Dim bar = FormHarness.Field(Of StatusBarPanel)(find, "sbFindMessage")
                ' The first filter has no text and shows a hint instead of results.
                FormHarness.Invoke(find, "btnFilter_Click")
                status.Add(bar.Text)
                ' Each entry names a radio button and the start of a value. "Login login" checks
                ' rbLogin and searches "LOGIN" plus the tag, which must match "login" plus the tag
                ' ignoring case. "Email mail" searches only part of the address, Comments covers
                ' Notes, and Answer covers PasswordQuestionAnswer.
                For Each field In {"Description Target ", "Login login", "UserName name", "Email mail", "WebSite www.site", "Comments note ", "Answer answer ", "Ftp ftp.f"}
                    FormHarness.Field(Of RadioButton)(find, "rb" & field.Split(" "c)(0)).Checked = True
                    Box(find, "txtFindValue").Text = (field.Substring(field.IndexOf(" "c) + 1) & mTag).ToUpper()
                    FormHarness.Invoke(find, "btnFilter_Click")
                    status.Add(bar.Text)
                Next
                ' The first row opens the record in the edit form.
                PickFirstRow(find)
            End Sub
        Using harness As New FormHarness(filterEach), edit As New frmPassCache
            edit.Show()
            FormHarness.Invoke(edit, "mnuMainEditFind_Click")
            Assert.Contains("provide some text", status(0))
            Assert.All(status.Skip(1), Sub(line) Assert.Equal("There were 1 PassCache records found which matched the criteria.", line))
            ' The edit form now shows the target record.
            Assert.Equal(target.RecordId, edit.CurrentRecordId)
            Assert.Equal("answer " & mTag, Box(edit, "txtAnswer").Text)
            edit.CloseForm(True)
        End Using
    End Sub
End Class
