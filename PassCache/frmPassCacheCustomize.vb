' Lets the user edit a few settings kept as key/value rows in an XML file beside the executable.
' On load, the file is read into a DataSet and the four screen fields are filled from rows looked
' up by key. Every edit handler raises a dirty flag. Saving copies the fields back into those
' rows, adds any missing key, stamps the update date and time, and writes the whole DataSet back
' to the same file. The Closing prompt depends on the dirty flag, which load, save and cancel each
' clear.
Option Explicit On 

Imports System
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.IO
Imports quaroVio
Imports obmeVex
Imports System.Data
Imports System.Xml

Public Class frmPassCacheCustomize

       Private theGlobal As obmeVex.BrarimexPassCacheGlobal

	''' <summary>
	''' Set to True when any watched field changes after the last load, save or cancel. The Closing
	''' handler reads it to decide whether to ask about saving.
	''' </summary>
	Private mNeedsSave As Boolean = False

	''' <summary>
	''' Holds the parameter file's rows. The code relies on the first table having parmKey and
	''' parmValue as its first two columns.
	''' </summary>
	Private dsParms As System.Data.DataSet

	Private parmPath As String = ""

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Private Sub frmPassCacheCustomize_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		dsParms = New DataSet
		parmPath = Application.StartupPath + "/PassCacheParms.xml"

		Try
			LoadHelpStrings()
			dsParms.ReadXml(parmPath)
			LoadScreenFields()
			sbMessage.Text = "Configuration file loaded..."
			' Filling the fields fires their change handlers, which set the flag, so it has to be
			' cleared afterwards.
			mNeedsSave = False
		Catch exp As Exception
			Throw New BrarimexException("Exception getting Parm Values in frmCustomize. Message is: " & exp.Message)
		End Try
	End Sub

	Private Sub LoadHelpStrings()
		hpCustomize.SetHelpString(txtDefaultLogin, "Enter the Default Login to be used when creating new records.")
		hpCustomize.SetShowHelp(txtDefaultLogin, True)

		hpCustomize.SetHelpString(txtDefaultName, "Enter the Default Name to be used when creating new records.")
		hpCustomize.SetShowHelp(txtDefaultName, True)

		hpCustomize.SetHelpString(txtDefaultEmail, "Enter the Default Email Address be used when creating new records.")
		hpCustomize.SetShowHelp(txtDefaultEmail, True)

		hpCustomize.SetHelpString(cbShowPassword, "Checking this box causes the edit screen to display the password on each record.  If it is not checked, the password does not display.")
		hpCustomize.SetShowHelp(cbShowPassword, True)
	End Sub

	Private Sub LoadScreenFields()
		cbShowPassword.Checked = CBool(Me.GetParmValue("ShowPassword"))
		txtDefaultLogin.Text = GetParmValue("DefaultUserLogin")
		txtDefaultName.Text = GetParmValue("DefaultUserName")
		txtDefaultEmail.Text = GetParmValue("DefaultUserEmail")
	End Sub

	''' <summary>
	''' Scans the rows in order and returns the value of the first row whose key matches. If no row
	''' has that key, the function reaches its end without a Return and yields Nothing.
	''' </summary>
	Private Function GetParmValue(ByVal parmNameIn As String) As String
		Dim i As Integer

		For i = 0 To dsParms.Tables(0).Rows.Count - 1
			If (dsParms.Tables(0).Rows(i)("parmKey") = parmNameIn) Then
				Return CType(dsParms.Tables(0).Rows(i)("parmValue"), String)
			End If
		Next i
	End Function

	Private Sub frmPassCacheCustomize_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If (mNeedsSave = True) Then
			Select Case MessageBox.Show("Save changes before closing Customize window?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
				Case DialogResult.Yes
					' A failed save only shows a message. e.Cancel stays False, so the window
					' still closes.
					If Me.SaveConfigFile Then
						'do nothing
					Else
						MessageBox.Show("Error saving configuration file.  Please contact System Support.  Changes have NOT been saved.")
					End If
				Case DialogResult.No
					' do nothing, close without saving
				Case DialogResult.Cancel
					sbMessage.Text = "Window closing action cancelled..."
					e.Cancel = True
			End Select
		End If
	End Sub

	Private Sub cbShowPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShowPassword.CheckedChanged
		mNeedsSave = True
	End Sub

	Private Sub cbEncryptOutput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		mNeedsSave = True
	End Sub

	Private Sub txtDefaultEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefaultEmail.TextChanged
		mNeedsSave = True
	End Sub

	Private Sub txtDefaultLogin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefaultLogin.TextChanged
		mNeedsSave = True
	End Sub

	Private Sub txtDefaultName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefaultName.TextChanged
		mNeedsSave = True
	End Sub

	Private Function SaveConfigFile() As Boolean
		Dim retBool As Boolean = False

		Me.MoveScreenValuesToDataSet()

		Try
			dsParms.WriteXml(parmPath)
			mNeedsSave = False
			retBool = True
			sbMessage.Text = "Configuration file saved..."
		Catch exp As Exception
			' Reported in the status bar; the False return makes the caller show its error message.
			Dim myBrarimexException As New BrarimexException("Exception saving Parm Values in frmCustomize. Message is: " & exp.Message)
			sbMessage.Text = myBrarimexException.Message
		End Try

		Return retBool
	End Function

	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		If SaveConfigFile() Then
			' do nothing
		Else
			MessageBox.Show("Error saving configuration file.  Please contact System Support.  Changes have NOT been saved.")
		End If

	End Sub

	''' <summary>
	''' The checkbox is stored as the strings "True" or "False", which CBool turns back into a
	''' Boolean on the next load. The date and time stamps use the current culture's short formats.
	''' </summary>
	Private Sub MoveScreenValuesToDataSet()
		If Me.cbShowPassword.Checked Then
			UpdateDataSetWithValues("ShowPassword", "True")
		Else
			UpdateDataSetWithValues("ShowPassword", "False")
		End If

		UpdateDataSetWithValues("DefaultUserLogin", Me.txtDefaultLogin.Text)
		UpdateDataSetWithValues("DefaultUserName", Me.txtDefaultName.Text)
		UpdateDataSetWithValues("DefaultUserEmail", Me.txtDefaultEmail.Text)
		Me.UpdateDataSetWithValues("DateLastUpdated", Today.ToShortDateString)
		Me.UpdateDataSetWithValues("TimeLastUpdated", Now.ToShortTimeString)
	End Sub

	''' <summary>
	''' Every row whose key matches is overwritten, so duplicate keys all get the new value. A row
	''' is appended only when none match, with the key and value written by column position 0 and 1.
	''' </summary>
	Private Sub UpdateDataSetWithValues(ByVal parmNameIn As String, ByVal newValue As String)
		Dim i As Integer = 0
		Dim found As Boolean = False

		While (i < dsParms.Tables(0).Rows.Count)
			If (dsParms.Tables(0).Rows(i)("parmKey") = parmNameIn) Then
				dsParms.Tables(0).Rows(i)("parmValue") = newValue
				found = True
			End If
			i = i + 1
		End While

		If Not found Then
			Dim newRow As DataRow = dsParms.Tables(0).NewRow()
			newRow(0) = parmNameIn
			newRow(1) = newValue
			dsParms.Tables(0).Rows.Add(newRow)
		End If
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Restores the fields from the DataSet, which holds the values from the last load or save
		' rather than the file as first opened. The flag is reset afterwards because filling the
		' fields sets it again.
		LoadScreenFields()
		mNeedsSave = False
		sbMessage.Text = "Changes have been cancelled and screen fields returned to original values..."
	End Sub
End Class
