' Exports every PassCache record, fetched unencrypted from the manager, to a file in XML,
' comma-delimited or user-delimited form. On load the form gets the shared global object and
' creates its manager, shows the current user in the title, selects XML and warns that the output
' is plain text. The three format check boxes uncheck each other, so after load at most one is set
' when Write File runs. Write File validates the inputs, asks the user to confirm the path, writes
' through the chosen output routine while moving the progress bar, then closes the form.
Imports obmeVex
Imports quaroVio
Imports System.IO

Public Class frmPassCacheExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by Initialize; while it is Nothing, mPcMgr and mPcList have not been created
    ''' either.
    ''' </summary>
    Dim theGlobal As BrarimexPassCacheGlobal
    Dim theUser As brarimexUser
    Dim mPcList As passCacheList
    ''' <summary>
    ''' Source of the data written by every format, through GetAllPassCacheRecordsUnencrypted.
    ''' </summary>
    Dim mPcMgr As passCacheMgr
    Private Const systemIdNumber As Integer = 1

    ''' <summary>
    ''' Choosing Other clears the other two formats and shows the delimiter label and box. Clearing
    ''' it hides them again, which also happens when checking XML or Comma unchecks this box.
    ''' </summary>
    Private Sub cbOutputOtherDelim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOutputOtherDelim.CheckedChanged
        If cbOutputOtherDelim.Checked = True Then
            cbOutputXml.Checked = False
            cbOutputCsd.Checked = False
            lbDelim.Visible = True
            txtDelimChar.Visible = True
        Else
            lbDelim.Visible = False
            txtDelimChar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written unless ValidateScreen passes and the user presses OK on the confirmation;
    ''' Cancel leaves the form open with the bar hidden.
    ''' </summary>
    Private Sub btnWriteFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteFile.Click
        Dim returnVal As Integer

        If ValidateScreen() = True Then
            progBar.Step = 1
            progBar.Minimum = 0
            progBar.Maximum = 100
            ' Fetched once, before the confirmation, and shared by whichever format branch is
            ' checked.
            Dim dsOut As DataSet = mPcMgr.GetAllPassCacheRecordsUnencrypted()

            If cbOutputXml.Checked = True Then
                returnVal = MessageBox.Show("The export file will be written to: " & txtDirectory.Text & "\" & _
                            txtFileName.Text & ".xml", "Verify Output", MessageBoxButtons.OKCancel, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                ' MessageBox.Show returns a DialogResult, held here as an Integer and compared
                ' with OK.
                If returnVal = DialogResult.OK Then
                    progBar.Visible = True
                    progBar.Value = 10
                    OutputXml(dsOut)
                    progBar.Value = 100
                    MessageBox.Show("PassCache data file exported to: " & txtDirectory.Text, _
                                         "Export Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Close does not leave this sub, so the later format checks still run; the
                    ' check box handlers leave those formats unchecked.
                    Me.Close()
                End If
            End If
            If cbOutputCsd.Checked = True Then
                returnVal = MessageBox.Show("The export file will be written to: " & txtDirectory.Text & "\" & _
                          txtFileName.Text & ".txt", "Verify Output", MessageBoxButtons.OKCancel, _
                             MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                If returnVal = DialogResult.OK Then
                    progBar.Visible = True
                    ' Comma output uses the same writer as Other with a fixed comma, so both give
                    ' a .txt file with the same header and quoting.
                    OutputCsd(dsOut)
                    progBar.Value = 100
                    MessageBox.Show("PassCache data file exported to: " & txtDirectory.Text, _
                                          "Export Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If
            End If
            If cbOutputOtherDelim.Checked = True Then
                returnVal = MessageBox.Show("The export file will be written to: " & txtDirectory.Text & "\" & _
                        txtFileName.Text & ".txt", "Verify Output", MessageBoxButtons.OKCancel, _
                              MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                If returnVal = DialogResult.OK Then
                    progBar.Visible = True
                    OutputOtherDelim(dsOut, txtDelimChar.Text)
                    progBar.Value = 100
                    MessageBox.Show("PassCache data file exported to: " & txtDirectory.Text, _
                                            "Export Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Close()
                End If

            End If
        End If
        ' Runs on every way out of the checks, including failed validation and a cancelled
        ' confirmation.
        progBar.Visible = False
    End Sub

    Private Sub OutputXml(ByVal dsOut As DataSet)
        progBar.Value = 50
        ' WriteXml names each row's element after its table, so every record appears as a
        ' PassCacheExport element under the DataSet's own root.
        dsOut.Tables(0).TableName = "PassCacheExport"
        ' As with the text formats, the extension is always appended to the entered name. Errors
        ' here are not caught and reach the click handler as thrown.
        dsOut.WriteXml(txtDirectory.Text & "\" & txtFileName.Text & ".xml")
        progBar.Value = 75
    End Sub

    Private Sub OutputCsd(ByVal dsOut As DataSet)
        OutputOtherDelim(dsOut, ",")
    End Sub

    Private Sub OutputOtherDelim(ByVal dsOut As DataSet, ByVal delimChar As String)
        Dim onePercent As Integer = 0
        ' The per-row step is 100 divided by the row count, rounded by CInt: 4 rows give 25, 3
        ' rows give 33, and 200 or more rows give 0, so the bar then stays still until the final
        ' 100. An empty table keeps the step at 0 and skips the division.
        If dsOut.Tables(0).Rows.Count > 0 Then onePercent = CInt(100 / dsOut.Tables(0).Rows.Count)

        ' The bar starts one step in. With 3 rows it reads 33, then 66 and 99, and Math.Min would
        ' cap a further step at 100.
        progBar.Value = onePercent
        ' Starts as Nothing, which VB concatenation treats as an empty string.
        Dim line As String
        ' Header names are written unquoted and differ from the column names read below. Their
        ' order must match the row fields, thirteen in all, the last without a trailing delimiter.
        line &= "RecordKey" & delimChar
        line &= "UserId" & delimChar
        line &= "Description" & delimChar
        line &= "CategoryCode" & delimChar
        line &= "LogIn" & delimChar
        line &= "Password" & delimChar
        line &= "UserName" & delimChar
        line &= "Email" & delimChar
        line &= "WebAddress" & delimChar
        line &= "Ftp" & delimChar
        line &= "Comments" & delimChar
        line &= "PasswordAnswer" & delimChar
        line &= "LastUpdated"

        Try
            ' The path always gets ".txt" appended, so the file name is entered without an
            ' extension. For example, "C:\Out" and "logins" give "C:\Out\logins.txt". An existing
            ' file at that path is overwritten.
            ' Using closes the file on every path, a failed write included.
            Using sw As New StreamWriter(txtDirectory.Text & "\" & txtFileName.Text & ".txt")
                sw.WriteLine(line)
                ' Columns are read by name, so a column missing from the table throws here and is
                ' reported through the wrapped exception below.
                For i As Integer = 0 To dsOut.Tables(0).Rows.Count - 1
                    line = ""
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("recKey"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("userId"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetDescription"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetCategory"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetLogIn"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetPassword"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetUserName"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetEmail"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetWebSite"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetFtp"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetComments"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("targetpasswordAnswer"), delimChar) & delimChar
                    line += DelimitedValue(dsOut.Tables(0).Rows(i)("lastUpdatedDate"), delimChar)
                    sw.WriteLine(line)
                    progBar.Value = Math.Min(progBar.Value + onePercent, 100)
                Next
                ' Gives a full bar even when the step rounded down.
                progBar.Value = 100
            End Using
        Catch ex As Exception
            ' Thrown on, so that the export is not reported as done.
            Throw New BrarimexException("Error Writing Export File: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A value that holds the delimiter, a double quote or a line break is put in double quotes,
    ''' its own double quotes doubled, so that it stays one field; any other value is written as is.
    ''' </summary>
    Private Function DelimitedValue(ByVal value As Object, ByVal delimChar As String) As String
        ' Concatenating with an empty string turns the value into text, Nothing becoming an empty
        ' string. With a comma delimiter, Smith, "Jo" becomes "Smith, ""Jo""" while abc stays abc.
        Dim text As String = "" & value
        If text.Contains(delimChar) OrElse text.IndexOfAny(New Char() {""""c, ControlChars.Cr, ControlChars.Lf}) > -1 Then
            Return """" & text.Replace("""", """""") & """"
        End If
        Return text
    End Function

    ''' <summary>
    ''' Every missing field, and a missing format, is collected into one message and shown once.
    ''' Only emptiness is checked here.
    ''' </summary>
    Private Function ValidateScreen() As Boolean
        ' Messages are joined by semicolons with no space, so an empty directory and file name
        ' give "An output directory is required;An output file name is required;".
        Dim returnVal As Boolean = True
        Dim errorMsg As String = ""

        If txtDirectory.Text = "" Then
            errorMsg &= "An output directory is required;"
            returnVal = False
        End If
        If txtFileName.Text = "" Then
            errorMsg &= "An output file name is required;"
            returnVal = False
        End If
        ' The delimiter box matters only for Other; with Comma or XML an empty box passes.
        If cbOutputOtherDelim.Checked = True AndAlso txtDelimChar.Text = "" Then
            errorMsg &= "A delimiter character is required when selecting Other Delimeter;"
            returnVal = False
        End If
        If Not (cbOutputXml.Checked OrElse cbOutputCsd.Checked OrElse cbOutputOtherDelim.Checked) Then
            errorMsg &= "An output format is required;"
            returnVal = False
        End If

        If returnVal = False Then
            MessageBox.Show(errorMsg, "Error Encountered", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return returnVal

    End Function

    Private Sub cbOutputCsd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOutputCsd.CheckedChanged
        ' Unchecking this box changes nothing else, so the user can end with no format checked,
        ' which ValidateScreen then reports.
        If cbOutputCsd.Checked = True Then
            cbOutputOtherDelim.Checked = False
            cbOutputXml.Checked = False
        End If
    End Sub

    Private Sub cbOutputXml_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbOutputXml.CheckedChanged
        If cbOutputXml.Checked = True Then
            cbOutputOtherDelim.Checked = False
            cbOutputCsd.Checked = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmPassCacheExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
        ' Initialize must run first, since it sets theGlobal. The DirectCast throws if the global
        ' user is not a passCacheUser.
        Me.Text = "PassCache Export - " & DirectCast(theGlobal.BrarimexUser, passCacheUser).UserName
        ' Setting this fires cbOutputXml_CheckedChanged, so XML becomes the default and the other
        ' formats are cleared.
        cbOutputXml.Checked = True
        MessageBox.Show("Warning:  This export file will NOT be encrypted.  All data and passwords will be output in human readable english text.", _
       "Export Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub Initialize()
        ' The guard keeps a second call from replacing the manager and list; the help strings are
        ' set again on each call.
        If theGlobal Is Nothing Then
            theGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal
            mPcMgr = New passCacheMgr
            mPcList = New passCacheList
        End If
        LoadHelpStrings()
    End Sub

    Private Sub LoadHelpStrings()
        ' The HelpProvider shows each control's string when the user presses F1 on that control.
        hpExport.SetHelpString(txtDirectory, "Select (or enter) the Folder where the exported file should be stored.")
        hpExport.SetShowHelp(txtDirectory, True)

        hpExport.SetHelpString(txtFileName, "Enter the file name for the exported list of Pass Cache records.")
        hpExport.SetShowHelp(txtFileName, True)

        hpExport.SetHelpString(txtDelimChar, "Select the Delimiter to be used in the file.  (Only applicable if Other Delimited has been checked.")
        hpExport.SetShowHelp(txtDelimChar, True)

        hpExport.SetHelpString(cbOutputXml, "Selecting this option will produce an XML File upon export.")
        hpExport.SetShowHelp(cbOutputXml, True)

        hpExport.SetHelpString(cbOutputCsd, "Selecting this option will produce a Comma Delimited File upon export.")
        hpExport.SetShowHelp(cbOutputCsd, True)

        hpExport.SetHelpString(cbOutputOtherDelim, "Selecting this option will produce a Delimited File using the value entered in the Delimiter field upon export.")
        hpExport.SetShowHelp(cbOutputOtherDelim, True)
    End Sub

    Private Sub btnSelectDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDir.Click
        BrowseDirectories()
    End Sub

#Region "Directory Code"

    Private Sub BrowseDirectories()
        Dim result As DialogResult = fbdDirectory.ShowDialog()

        ' Cancelling the dialog keeps whatever path was already in the box.
        If (result = DialogResult.OK) Then
            txtDirectory.Text = fbdDirectory.SelectedPath
        End If
    End Sub

#End Region

End Class
