Option Explicit On 

Imports obmeVex
Imports quaroVio
Imports System.ComponentModel

Public Class frmCategories

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private theGlobal As ObmeVex.BrarimexPassCacheGlobal
    Private theUser As QuaroVio.brarimexUser
    Private mCatList As passCacheCategoryList
    Private mPcMgr As passCacheMgr
    Private Const systemIdNumber As Integer = 1
    Private mNewRecord As Boolean = False
    Private mSystemClosing As Boolean = False

    ''' <summary>
    ''' Initialize must run first, because the status bar lines below read theGlobal.
    ''' </summary>
    Private Sub frmCategories_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
        LoadHelpStrings()
        pnlBarLeft.Text = theGlobal.BrarimexSystemName & " - " & theGlobal.BrarimexSystemVersion & " - " & theGlobal.BrarimexSystemRelease
        pnlBarToday.Text = Today.ToShortDateString
        pnlBarUser.Text = theGlobal.BrarimexUserFullName & " - (" & theGlobal.BrarimexUserLogon & ")"
        ' Fails with an invalid cast if the global user is not a passCacheUser.
        Me.Text = "PassCache Categories - " & CType(theGlobal.BrarimexUser, passCacheUser).UserName
        LoadListBox()

    End Sub

    Private Sub LoadHelpStrings()

        hpCatEdit.SetHelpString(txtCategoryId, "Category Code: Identifies the category selected.")
        hpCatEdit.SetShowHelp(txtCategoryId, True)
        hpCatEdit.SetHelpString(txtCategory, "Description of the category.")
        hpCatEdit.SetShowHelp(txtCategory, True)
        hpCatEdit.SetHelpString(lbCategories, "Select a category to display and edit.")
        hpCatEdit.SetShowHelp(lbCategories, True)
    End Sub

    ''' <summary>
    ''' Runs its body only once, while theGlobal is Nothing. Any failure is rethrown as a
    ''' BrarimexException, which stops the form loading.
    ''' </summary>
    Private Sub Initialize()
        'Sets global variables to working state if needed
        'And maps globals for this form.
        If theGlobal Is Nothing Then
            Try
                theGlobal = ObmeVex.BrarimexPassCacheGlobal.GetBrarimexGlobal
                mPcMgr = New passCacheMgr()
                ' This empty list is replaced as soon as LoadListBox fetches from mPcMgr.
                mCatList = New passCacheCategoryList()
            Catch
                Throw New QuaroVio.BrarimexException("Whoops!  Cannot get the Global Object!")
            End Try
        End If
    End Sub

    Private Sub LoadPassCacheCatList()
        mCatList = mPcMgr.GetPassCacheCategoryList()
    End Sub

    Private Sub LoadListBox()

        ' Fetches a fresh list, so item objects held from an earlier load are no longer the ones
        ' in the list box.
        LoadPassCacheCatList()
        ' These strings must match property names on passCacheCategory, or the list shows and
        ' returns the wrong values. They are set before the data source, since setting them after it
        ' rebinds the items and drops the selection.
        lbCategories.DisplayMember = "Category"
        lbCategories.ValueMember = "CategoryId"
        'Loads ListBox with the categories
        lbCategories.DataSource = mCatList
    End Sub

    Private Sub lbCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbCategories.SelectedIndexChanged
        ' A category picked in the list is edited, so a pending new record is left.
        mNewRecord = False
        LoadScreenFields()
    End Sub

    Private Sub LoadScreenFields()
        'Loads/Refreshes the fields on the screen
        ' An empty list has no item to load.
        If lbCategories.SelectedItem Is Nothing Then Exit Sub
        txtCategoryId.Text = CType(lbCategories.SelectedItem, passCacheCategory).CategoryId
        txtCategory.Text = CType(lbCategories.SelectedItem, passCacheCategory).Category
        pnlBarLeft.Text = "Record Loaded..."
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveChanges()
    End Sub

    Private Sub SaveChanges()

        ' A new record is saved without checking for changes, because there is no stored value to
        ' compare against.
        If mNewRecord Then
            'no negotiating here
            Dim catitem As New passCacheCategory
            UnloadScreen(catitem)
            SavePassCacheCatRecord(catitem)
            catitem = Nothing
        Else
            'routine save
            If ScreenHasChanges() Then
                'save any changes
                ' The text goes into a copy of the selected item, so a failed save leaves the item
                ' as stored and the screen still counts as changed.
                Dim catitem As New passCacheCategory(CInt(CType(lbCategories.SelectedItem, passCacheCategory).CategoryId))
                UnloadScreen(catitem)
                SavePassCacheCatRecord(catitem)
            Else
                'skip and do nothing.
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False when nothing is selected, so the screen then never counts as changed.
    ''' </summary>
    Private Function ScreenHasChanges() As Boolean
        Dim result As Boolean = False

        If Not lbCategories.SelectedItem Is Nothing Then
            ' Only the description is compared, since the id box is read-only.
            If Not txtCategory.Text = CType(lbCategories.SelectedItem, passCacheCategory).Category Then result = True
        End If

        Return result
    End Function

    Private Sub UnloadScreen(ByVal passCacheCatItem As passCacheCategory)
        'Get fields from screen to passed PassCache object
        passCacheCatItem.Category = txtCategory.Text
    End Sub

    Private Sub SavePassCacheCatRecord(ByVal passCacheCatItem As passCacheCategory)
        ' process any saving necessary
        Dim errorList As BrarimexValidationList = passCacheCatItem.Validate
        Dim sx As String
        ' sx starts as Nothing, which VB joins as empty. Two errors give "err1" & vbNewLine &
        ' "err2" & vbNewLine.
        If errorList.Count > 0 Then
            'data validation error
            Dim thisItem As BrarimexValidate
            For Each thisItem In errorList
                sx = sx & thisItem.FormattedErrorString & vbNewLine
            Next
            MessageBox.Show(sx, "Errors in PassCache Category Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'Save the record
            If passCacheCatItem.Persist() Then
                ' The list is reloaded only after a successful Persist, and only then does a new
                ' record stop being new, so a failed save keeps the screen's record as it was.
                pnlBarLeft.Text = "Saved completed..."
                mNewRecord = False
                'Refresh List
                LoadListBox()
            Else
                'database error
                MessageBox.Show("Save failed.", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' 1. Check for current record changes
        If ScreenHasChanges() Then
            ' 2. There are changes on the screen, response = handle old changes first
            Select Case MessageBox.Show("Save existing changes before New record?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Case DialogResult.Yes
                    ' 3. Save screen changes for ciurrent item
                    SaveChanges()
                    ' 4. Clear screen for  new data
                    EmptyScreenFields()
                    mNewRecord = True
                    txtCategory.Focus()
                Case DialogResult.No
                    ' 4. Clear screen for new data
                    EmptyScreenFields()
                    mNewRecord = True
                    txtCategory.Focus()
                Case DialogResult.Cancel
                    pnlBarLeft.Text = "New record activity cancelled..."
                    ' Cancel leaves the screen showing the current record, and it stays in normal
                    ' edit mode.
                    mNewRecord = False
            End Select
        Else
            ' 4. Clear screen for new data
            EmptyScreenFields()
            mNewRecord = True
            txtCategory.Focus()
        End If

    End Sub

    Private Sub EmptyScreenFields()
        'as title says.
        txtCategory.Text = ""
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancels the current screen information.
        ' EITHER: A)New record, B)Refresh current record
        If mNewRecord Then
            '1. empty fields
            EmptyScreenFields()
            '2. Reset listbox item, when there is one
            If lbCategories.Items.Count > 0 Then lbCategories.SelectedIndex = 0
            ' 3.Load current record info
            LoadScreenFields()
            ' Back to editing an existing record, so the next Save only writes when there are
            ' changes.
            mNewRecord = False
        Else
            LoadScreenFields()
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'deletes current record, when one is selected
        If lbCategories.SelectedItem Is Nothing Then Exit Sub
        Select Case MessageBox.Show("Are you sure you want to delete this record?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case DialogResult.Yes
                ' Delete returns 0 when deleted, 1 when the category is in use and 2 on a database
                ' error. Any other value shows nothing.
                Select Case CType(lbCategories.SelectedItem, passCacheCategory).Delete()
                    Case passCacheMgr.DeleteResults.Deleted
                        pnlBarLeft.Text = "Record deleted..."
                        EmptyScreenFields()
                        'Refresh List
                        LoadListBox()
                        mNewRecord = False
                    Case passCacheMgr.DeleteResults.NotDeletedForeignKey
                        MessageBox.Show("Cannot Delete a category that is bing used in a Pass Cache record.", "Category In Use", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Case passCacheMgr.DeleteResults.NotDeletedDbError
                        MessageBox.Show("Category deletion caused a database error.  Contact System Support.", "Category Deletion Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Select
            Case DialogResult.No
                pnlBarLeft.Text = "Delete cancelled..."
        End Select
    End Sub

    Private Sub pbBrarimex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbBrarimex.Click
        Dim fc As New frmBrarimexAbout
        fc.ShowDialog()
        fc = Nothing
    End Sub

    ''' <summary>
    ''' Unless CloseForm(True) set mSystemClosing, a close only hides the form so it can be shown
    ''' again. Yes saves and then hides, Cancel keeps the form open, and No lets the close go
    ''' through.
    ''' </summary>
    Private Sub frmCategories_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'check to see if user is trying to leave form with unsaved changes
        ' 1. Check for current record changes
        If mSystemClosing = False Then
            ' A pending new record counts as unsaved even when its text box is empty.
            If mNewRecord Or ScreenHasChanges() Then
                ' 2. There are changes on the screen, response = handle old changes first
                Select Case MessageBox.Show("Save existing changes before closing application?", "Save Changes?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    Case DialogResult.Yes
                        ' 3. Save screen changes for current item
                        SaveChanges()
                        e.Cancel = True
                        Me.Hide()
                    Case DialogResult.No

                    Case DialogResult.Cancel
                        e.Cancel = True
                End Select
            Else
                e.Cancel = True
                Me.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The flag is set before Close so the Closing handler skips the unsaved-changes prompt and
    ''' lets the form really close.
    ''' </summary>
    Public Sub CloseForm(ByVal systemClosing As Boolean)

        mSystemClosing = systemClosing
        Me.Close()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

End Class
