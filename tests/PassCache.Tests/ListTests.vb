Imports System.Windows.Forms
Imports obmeVex

' Jobs 7, 8, 10 and 11: categories, users, export and import, through the forms' own handlers.
Public Class ListTests
    ''' <summary>A user saved through the program's managers and logged in the way frmLogin does; with a
    ''' folder, the data files are that folder's, as shipped (FreshData).</summary>
    Private Shared Function LogIn(Optional ByVal folder As String = Nothing) As passCacheUser
        ' Each call reloads the global from the parameter file, so a data folder set by an earlier
        ' test does not carry over. The folder, when given, must be set after this, since
        ' LoadGlobal points the path at the shipped Data folder.
        Dim theGlobal = FormHarness.LoadGlobal()
        If folder IsNot Nothing Then theGlobal.ApplicationXmlDataPath = folder
        ' A unique logon keeps the users of different tests and runs apart in the shared data
        ' file.
        Dim user As New passCacheUser With {.UserLogon = Unique("lt"), .UserName = "List Tester", .UserPassword = "pw1"}
        Assert.True(user.Persist())
        ' The user is read back by the id that Persist gave it, so the global holds the stored
        ' copy rather than the object just built.
        theGlobal.BrarimexUser = New passCacheUser(CInt(user.UserId))
        theGlobal.BrarimexSystem = New quaroVio.BrarimexApplication With {.Name = "PassCache", .Version = "3", .Release = "1"}
        Return user
    End Function

    ''' <summary>A folder of data files with no rows, as shipped.</summary>
    Private Shared Function FreshData() As String
        ' The trailing "/" lets callers put a file name straight after the folder. Only each
        ' shipped file's schema is read, and it is written back with WriteSchema, so every copy
        ' has the shipped tables and columns but no rows.
        Dim folder = Directory.CreateDirectory(Path.Combine(Application.StartupPath, Unique("data"))).FullName & "/"
        For Each file In Directory.GetFiles(Path.Combine(Application.StartupPath, "Data"), "*.xml")
            Dim shipped As New DataSet
            shipped.ReadXmlSchema(file)
            shipped.WriteXml(folder & Path.GetFileName(file), XmlWriteMode.WriteSchema)
        Next
        Return folder
    End Function

    Private Shared Function Unique(ByVal prefix As String) As String
        ' Format "N" gives 32 hex digits with no dashes; the first 8 follow the prefix, so
        ' Unique("lt") is ten characters: lt and eight hex digits.
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Shared Function NewCategory(ByVal name As String) As passCacheCategory
        Dim cat As New passCacheCategory With {.Category = name}
        ' Persist must succeed, which leaves CategoryId set for the records and list selections
        ' that use it.
        Assert.True(cat.Persist())
        Return cat
    End Function

    Private Shared Function NewRecord(ByVal user As passCacheUser, ByVal catId As Integer, ByVal description As String) As obmeVex.passCache
        ' The login holds <, & and >, and the password holds non-ASCII letters plus the
        ' description, so XML escaping and encoding are exercised and each record's password
        ' differs.
        Dim rec As New obmeVex.passCache With {.UserId = user.UserId, .Category = catId, .Description = description,
            .LogIn = "me <&>", .Password = "pässwörd " & description, .Email = "me@example.com", .Notes = "line1"}
        Assert.True(New passCacheMgr().SavePassCacheRecord(rec))
        Return rec
    End Function

    Private Shared Function Categories() As List(Of String)
        ' A new manager reads the file on each call, so the list shows what was stored, not what a
        ' form holds; the tests compare it in the order the manager returns.
        Return New passCacheMgr().GetPassCacheCategoryList().Cast(Of passCacheCategory).Select(Function(c) CStr(c.Category)).ToList()
    End Function

    Private Shared Function Users() As List(Of passCacheUser)
        Return New passCacheMgr().GetPassCacheUserList().Cast(Of passCacheUser).ToList()
    End Function

    Private Shared Sub SelectItem(ByVal list As ListBox, ByVal match As Func(Of Object, Boolean))
        ' FindIndex gives -1 when nothing matches, which clears the selection. Setting
        ' SelectedIndex raises the list's SelectedIndexChanged, as a click would.
        list.SelectedIndex = list.Items.Cast(Of Object).ToList().FindIndex(Function(o) match(o))
    End Sub

    <Fact>
    Public Sub CategoriesRenameAddDelete()
        ' With fresh data, the category made next is the only one.
        LogIn(FreshData())
        Try
            NewCategory("Banking")
            ' The single Yes answers the delete confirmation; the saves and New show no dialog, as
            ' the message count at the end requires.
            Using harness As New FormHarness(DialogResult.Yes), form As New frmCategories
                form.Show()
                ' The only category is on screen without a click.
                FormHarness.Field(Of TextBox)(form, "txtCategory").Text = "Bank"
                FormHarness.Invoke(form, "btnSave_Click")
                ' The rename updates the row in place, so there is still one category.
                Assert.Equal({"Bank"}, Categories())

                FormHarness.Invoke(form, "btnNew_Click")
                FormHarness.Field(Of TextBox)(form, "txtCategory").Text = "Email"
                FormHarness.Invoke(form, "btnSave_Click")
                Assert.Equal({"Bank", "Email"}, Categories())

                SelectItem(FormHarness.Field(Of ListBox)(form, "lbCategories"), Function(c) CStr(CType(c, passCacheCategory).Category) = "Email")
                FormHarness.Invoke(form, "btnDelete_Click")
                Assert.Equal({"Bank"}, Categories())
                Assert.Single(harness.Messages)
            End Using
        Finally
            ' Reloading puts the data path back on the shipped Data folder, so the next test does
            ' not write into this temporary one.
            FormHarness.LoadGlobal()
        End Try
    End Sub

    <Fact>
    Public Sub CategoriesKeepAFailedSaveAndBearAnEmptyList()
        ' The folder is kept so the category file inside it can be held open below.
        Dim folder = FreshData()
        LogIn(folder)
        Try
            ' The first Yes would confirm a delete: with no categories it is not asked.
            Using harness As New FormHarness(DialogResult.Yes, DialogResult.OK, DialogResult.Yes), form As New frmCategories
                ' The answers go in order to the first "Save failed." (Yes, which still closes
                ' it), to the second (OK), and to the closing question (Yes, which saves).
                form.Show()
                ' No categories: New then Cancel, and Delete, leave the form as it is.
                FormHarness.Invoke(form, "btnNew_Click")
                FormHarness.Invoke(form, "btnCancel_Click")
                FormHarness.Invoke(form, "btnDelete_Click")
                ' While another program holds the file, a save fails (Mono empties a file that it
                ' cannot write: the test puts it back); the new category stays new and the edited one
                ' stays changed, so closing asks about it.
                Dim saveHeld = Sub()
                                   ' The file's bytes are copied first so it can be put back after
                                   ' the failed save.
                                   Dim kept = File.ReadAllBytes(folder & "tblCategory.xml")
                                   ' FileShare.Read lets others read the file but not write it, so
                                   ' the form's save fails while this handle is open.
                                   Using held = File.Open(folder & "tblCategory.xml", FileMode.Open, FileAccess.Read, FileShare.Read)
                                       FormHarness.Invoke(form, "btnSave_Click")
                                   End Using
                                   File.WriteAllBytes(folder & "tblCategory.xml", kept)
                               End Sub
                FormHarness.Invoke(form, "btnNew_Click")
                FormHarness.Field(Of TextBox)(form, "txtCategory").Text = "Bank"
                saveHeld()
                ' Because the failed save left the record new, this save adds it exactly once.
                FormHarness.Invoke(form, "btnSave_Click")
                Assert.Equal({"Bank"}, Categories())
                FormHarness.Field(Of TextBox)(form, "txtCategory").Text = "Banking"
                saveHeld()
                ' The edited name failed to save, so the category is still marked changed and
                ' Close asks about it. The last Yes saves "Banking" over "Bank" rather than adding
                ' a second row.
                form.Close()
                Assert.Equal({"Save failed.", "Save failed.", "Save existing changes before closing application?"}, harness.Messages)
                Assert.Equal({"Banking"}, Categories())
            End Using
        Finally
            FormHarness.LoadGlobal()
        End Try
    End Sub

    <Fact>
    Public Sub UsersEditChangePasswordAddDelete()
        ' On fresh data this is the only user.
        Dim only = LogIn(FreshData())
        Dim mgr As New passCacheMgr
        Try
            ' The answers are OK for each of the two mismatch messages and Yes for the delete
            ' confirmation.
            Using harness As New FormHarness(DialogResult.OK, DialogResult.OK, DialogResult.Yes), form As New frmUsers
                form.Show()
                ' One user, as after the wizard: the list is hidden and the user is on screen.
                Assert.False(FormHarness.Field(Of Panel)(form, "pnlListUsers").Visible)
                FormHarness.Field(Of TextBox)(form, "txtUserFullName").Text = "Renamed Person"
                FormHarness.Invoke(form, "btnSave_Click")
                ' Reading the user back by id shows that the name reached the file, not just the
                ' form.
                Assert.Equal("Renamed Person", New passCacheUser(CInt(only.UserId)).UserName)

                ' A mismatched confirmation is refused and can be corrected.
                FormHarness.Invoke(form, "btnChangePassword_Click")
                FormHarness.Field(Of TextBox)(form, "txtUserPassword").Text = "second"
                ' The first pass saves with a typo and is refused with a message; the second,
                ' matching, stores the new password.
                For Each confirm In {"typo", "second"}
                    FormHarness.Field(Of TextBox)(form, "txtConfirmPassword").Text = confirm
                    FormHarness.Invoke(form, "btnSave_Click")
                Next
                Assert.Equal("System Password and Password Confirmation do not match.  Cannot continue.", harness.Messages(0))
                ' Checking through the manager with the logon proves the stored password changed,
                ' not just the text box.
                Assert.True(mgr.CheckUserAndPassword(CStr(only.UserLogon), "second"))

                FormHarness.Invoke(form, "btnNew_Click")
                FormHarness.Field(Of TextBox)(form, "txtUserLogon").Text = "second.user"
                FormHarness.Field(Of TextBox)(form, "txtUserFullName").Text = "Second User"
                FormHarness.Field(Of TextBox)(form, "txtUserPassword").Text = "first"
                For Each confirm In {"frist", "first"}
                    FormHarness.Field(Of TextBox)(form, "txtConfirmPassword").Text = confirm
                    FormHarness.Invoke(form, "btnSave_Click")
                Next
                ' The new user's mismatch shows exactly the same text as the first.
                Assert.Equal(harness.Messages(0), harness.Messages(1))
                Assert.True(mgr.CheckUserAndPassword("second.user", "first"))
                ' With two users, the list panel appears.
                Assert.True(FormHarness.Field(Of Panel)(form, "pnlListUsers").Visible)
                ' A later edit of a name is saved: the password change is over.
                SelectItem(FormHarness.Field(Of ListBox)(form, "lbUsers"), Function(u) CInt(CType(u, passCacheUser).UserId) = CInt(only.UserId))
                FormHarness.Field(Of TextBox)(form, "txtUserFullName").Text = "Person Again"
                FormHarness.Invoke(form, "btnSave_Click")
                Assert.Equal("Person Again", New passCacheUser(CInt(only.UserId)).UserName)

                SelectItem(FormHarness.Field(Of ListBox)(form, "lbUsers"), Function(u) CStr(CType(u, passCacheUser).UserLogon) = "second.user")
                ' Yes confirms the delete, so only the original user is left.
                FormHarness.Invoke(form, "btnDelete_Click")
                Assert.Equal({CStr(only.UserLogon)}, Users().Select(Function(u) CStr(u.UserLogon)))
                ' There are three messages in all: two mismatches and one delete confirmation.
                Assert.Equal(3, harness.Messages.Count)
            End Using
        Finally
            FormHarness.LoadGlobal()
        End Try
    End Sub

    <Fact>
    Public Sub InUseCategoryAndUserAreNotDeleted()
        ' Without a folder, the shipped Data file is used, and it may hold other tests' rows.
        ' Hence the unique names, and checks by Contains and filtering rather than exact lists.
        Dim user = LogIn()
        Dim used = NewCategory(Unique("used"))
        NewRecord(user, CInt(used.CategoryId), Unique("rec"))
        ' The answers alternate Yes and OK, enough for a question and a refusal on each form. Only
        ' the texts that start with "Cannot" are checked below.
        Using harness As New FormHarness(DialogResult.Yes, DialogResult.OK, DialogResult.Yes, DialogResult.OK), catForm As New frmCategories, userForm As New frmUsers
            catForm.Show()
            SelectItem(FormHarness.Field(Of ListBox)(catForm, "lbCategories"), Function(c) CInt(CType(c, passCacheCategory).CategoryId) = CInt(used.CategoryId))
            FormHarness.Invoke(catForm, "btnDelete_Click")
            Assert.Contains(CStr(used.Category), Categories())

            userForm.Show()
            SelectItem(FormHarness.Field(Of ListBox)(userForm, "lbUsers"), Function(u) CInt(CType(u, passCacheUser).UserId) = CInt(user.UserId))
            FormHarness.Invoke(userForm, "btnDelete_Click")
            Assert.Contains(Users(), Function(u) CInt(u.UserId) = CInt(user.UserId))
            Assert.Equal({"Cannot Delete a category that is bing used in a Pass Cache record.", "Cannot Delete a User that is being used in a Pass Cache record."},
                         harness.Messages.Where(Function(m) m.StartsWith("Cannot")))
        End Using
        Dim free = NewCategory(Unique("free"))
        ' The manager applies the same rule directly: an unused category is deleted, while a user
        ' still named in a record gives NotDeletedForeignKey.
        Assert.Equal(passCacheMgr.DeleteResults.Deleted, New passCacheMgr().DeletePassCacheCategory(free))
        Assert.Equal(passCacheMgr.DeleteResults.NotDeletedForeignKey, New passCacheMgr().DeletePassCacheUser(user))
    End Sub

    ''' <summary>Exports through frmPassCacheExport's handlers; returns the messages it showed.</summary>
    Private Shared Function Export(ByVal folder As String, ByVal fileName As String, ByVal format As String, Optional ByVal delim As String = "|") As List(Of String)
        ' With no answers queued, every dialog is closed with OK. The message list is returned
        ' while the harness is disposed, and disposing only stops its timer, so the list stays
        ' readable.
        Using harness As New FormHarness(), form As New frmPassCacheExport
            form.Show()
            FormHarness.Field(Of TextBox)(form, "txtDirectory").Text = folder
            FormHarness.Field(Of TextBox)(form, "txtFileName").Text = fileName
            ' The format argument is a checkbox field name. The tests pass the same name as the
            ' file name, which gives files such as cbOutputXml.xml.
            FormHarness.Field(Of CheckBox)(form, format).Checked = True
            FormHarness.Field(Of TextBox)(form, "txtDelimChar").Text = delim
            ' The handler runs on this thread; the dialogs it opens run their own message loop, in
            ' which the harness timer answers them.
            FormHarness.Invoke(form, "btnWriteFile_Click")
            Return harness.Messages
        End Using
    End Function

    <Fact>
    Public Sub ExportWritesTheRecordsDecryptedAsXmlCommaAndOtherDelimited()
        Dim user = LogIn()
        Dim rec = NewRecord(user, 0, Unique("exp"))
        ' The second record's description, and so its password, hold ", home", which is used below
        ' to check quoting.
        Dim comma = NewRecord(user, 0, Unique("exp") & ", home")
        Dim folder = Directory.CreateDirectory(Path.Combine(Application.StartupPath, Unique("export"))).FullName
        For Each kind In {"cbOutputXml", "cbOutputCsd", "cbOutputOtherDelim"}
            ' Each format shows three messages; only their count is checked here.
            Assert.Equal(3, Export(folder, kind, kind).Count)
        Next
        Dim xml As New DataSet
        xml.ReadXml(Path.Combine(folder, "cbOutputXml.xml"))
        ' The XML export has a PassCacheExport table keyed by recKey, and Single requires exactly
        ' one row for the record.
        Dim row = xml.Tables("PassCacheExport").Select("recKey = '" & CStr(rec.RecordId) & "'").Single()
        ' Values come out decrypted, with <, & and > restored in the login.
        Assert.Equal({rec.Description, "me <&>", rec.Password, "line1"}, {row("targetDescription"), row("targetLogIn"), row("targetPassword"), row("targetComments")})
        ' The expected comma line holds, in column order: record id, user id, description,
        ' category 0, login, password, an empty column, email, three empty columns, notes and one
        ' more empty column. StartsWith allows anything after that.
        Dim line As String = String.Join(",", {rec.RecordId, user.UserId, rec.Description, 0, "me <&>", rec.Password, "", "me@example.com", "", "", "line1", ""})
        Assert.Contains(File.ReadAllLines(Path.Combine(folder, "cbOutputCsd.txt")), Function(l) l.StartsWith(line))
        ' None of this record's values holds a comma, so swapping every comma for a pipe gives the
        ' pipe file's line exactly.
        Assert.Contains(File.ReadAllLines(Path.Combine(folder, "cbOutputOtherDelim.txt")), Function(l) l.StartsWith(line.Replace(",", "|")))
        ' The other-delimited file starts with a header row of field names.
        Assert.StartsWith("RecordKey|UserId|Description|", File.ReadAllLines(Path.Combine(folder, "cbOutputOtherDelim.txt"))(0))
        ' A value that holds the delimiter is quoted, so in the comma file only.
        Dim quoted = Function(v As Object) """" & CStr(v) & """"
        ' Both the description and the password hold ", home", so both are quoted in the comma
        ' file. The match stops after the empty column that follows the password.
        line = String.Join(",", {comma.RecordId, user.UserId, quoted(comma.Description), 0, "me <&>", quoted(comma.Password), ""})
        Assert.Contains(File.ReadAllLines(Path.Combine(folder, "cbOutputCsd.txt")), Function(l) l.StartsWith(line))
        ' No pipe appears in these values, so the pipe file has the same fields unquoted.
        line = String.Join("|", {comma.RecordId, user.UserId, comma.Description, 0, "me <&>", comma.Password, ""})
        Assert.Contains(File.ReadAllLines(Path.Combine(folder, "cbOutputOtherDelim.txt")), Function(l) l.StartsWith(line))
    End Sub

    <Fact>
    Public Sub ExportRefusesMissingFolderNameOrDelimiter()
        LogIn()
        ' Index 1 is the refusal text: each error ends with ";" and the errors follow one another
        ' with nothing in between.
        Assert.Equal("An output directory is required;An output file name is required;", Export("", "", "cbOutputXml")(1))
        ' An Other Delimiter export with an empty delimiter is refused with its own text.
        Assert.Equal("A delimiter character is required when selecting Other Delimeter;", Export(Path.GetTempPath(), "x", "cbOutputOtherDelim", "")(1))
        ' A comma file that can't be written (no such folder) is not reported as exported.
        Assert.Throws(Of quaroVio.BrarimexException)(Sub() Export(Path.Combine(Path.GetTempPath(), Unique("none")), "x", "cbOutputCsd"))
    End Sub

    <Fact>
    Public Sub ImportAfterExportBringsTheRecordsBack()
        Dim user = LogIn()
        Dim rec = NewRecord(user, 0, Unique("imp"))
        ' This is a decrypted snapshot of every stored record, compared after the import.
        Dim before = New passCacheMgr().GetAllPassCacheRecordsUnencrypted().Tables(0)
        Dim folder = Directory.CreateDirectory(Path.Combine(Application.StartupPath, Unique("import"))).FullName
        ' The export holds every record of the shipped file, the new one included.
        Export(folder, "all", "cbOutputXml")
        ' The file dialog's Open button (Mono's dialog answers OK only to it).
        Dim openFile As Action(Of Form) = Sub(f) f.BeginInvoke(New MethodInvoker(Sub() CType(f.AcceptButton, Button).PerformClick()))
        ' The first click takes Yes for the opening question and Cancel for the file dialog,
        ' giving two messages. The second click takes Yes, the Open button action, and OK for
        ' "Import has completed.".
        Using harness As New FormHarness(DialogResult.Yes, DialogResult.Cancel, DialogResult.Yes, openFile, DialogResult.OK), form As New frmPassCacheImport
            form.Show()
            ' Setting FileName beforehand means the dialog's Open button accepts the exported
            ' file.
            FormHarness.Field(Of OpenFileDialog)(form, "ofdImportFile").FileName = Path.Combine(folder, "all.xml")
            ' Cancel in the file dialog imports nothing.
            FormHarness.Invoke(form, "btnImport_Click")
            Assert.Equal(2, harness.Messages.Count)
            Assert.False(form.ImportWorked)
            FormHarness.Invoke(form, "btnImport_Click")
            Assert.Equal("Import has completed.", harness.Messages.Last())
            Assert.True(form.ImportWorked)
            FormHarness.Field(Of Button)(form, "btnCancel").PerformClick()
            ' Clicking Cancel hides the form.
            Assert.False(form.Visible)
        End Using
        ' After the import, the file holds neither the description nor the password as plain text,
        ' so imported records are stored encrypted.
        Dim stored As String = File.ReadAllText(Path.Combine(Application.StartupPath, "Data", "tblPassCache.xml"))
        Assert.DoesNotContain(CStr(rec.Description), stored)
        Assert.DoesNotContain(CStr(rec.Password), stored)
        Dim after = New passCacheMgr().GetAllPassCacheRecordsUnencrypted().Tables(0)
        ' The rows before and after match in content and order, so importing the export neither
        ' added duplicates nor changed values.
        Assert.Equal(before.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)), after.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        ' Reading the record by id gives its password decrypted, as saved.
        Assert.Equal(rec.Password, New obmeVex.passCache(rec.RecordId).Password)
    End Sub
End Class
