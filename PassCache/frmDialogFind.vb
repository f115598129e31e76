' Searches the current user's PassCache records for text in one chosen field and lists the matches
' in a grid. Loading the form fetches the shared global object and creates a manager and an empty
' list. Each radio button puts a field name in mSearchProperty, which both the Find call and
' CreateTableStyle read, so a search always shows the column it matched on. Clicking a grid row
' stores the record id from the grid's first column. ClickCloses then decides whether the dialog
' closes, leaving the id in SelectedRecord for the caller, or opens or refocuses a single
' frmPassCache window on that record.
Option Explicit On 

Imports System.Data.SqlClient
Imports quaroVio.ErrorManager
Imports quaroVio.Reports
Imports quaroVio.Utility
Imports quaroVio.SecurityManager
Imports quaroVio.Constants
Imports jalbeRix
Imports quaroVio
Imports obmeVex

Public Class frmDialogFind

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Set by the first LoadGlobal call and kept afterwards; later calls only rebuild the manager
    ''' and list.
    ''' </summary>
    Private theGlobal As BrarimexPassCacheGlobal
    Private theUser As brarimexUser
    ''' <summary>
    ''' Replaced on every filter by a fresh fetch, so searches see the current stored data rather
    ''' than a copy from load time.
    ''' </summary>
    Private mPcList As passCacheList
    ''' <summary>
    ''' The subset that Find returned, bound to dgFind only when it holds at least one record.
    ''' </summary>
    Private mFoundList As passCacheList
    Private mPcMgr As passCacheMgr
    ''' <summary>
    ''' Empty means no field is chosen, and btnFilter_Click refuses to search.
    ''' </summary>
    Private mSearchProperty As String = ""
    ''' <summary>
    ''' Created on the first record click and reused afterwards, so the dialog drives at most one
    ''' detail window.
    ''' </summary>
    Private mFrmPassCache As frmPassCache
    ''' <summary>
    ''' Stays 0 until a cell or row header is clicked, and keeps the last picked id after clicks
    ''' elsewhere on the grid.
    ''' </summary>
    Private mRecordId As Integer = 0
    Private mClickCloses As Boolean = False

    Private Const statusString As String = "Enter search text, select the field to search on then click the 'Filter' button."


    Private Sub frmDialogFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
        ' Initialize has already thrown if no user was loaded, so the global user can be cast here
        ' for the title.
        Me.Text = "PassCache Find- " & CType(theGlobal.BrarimexUser, passCacheUser).UserName
    End Sub

    Private Sub Initialize()
        ' A False result stops the form from loading, so no search can run without a global user
        ' that has a positive id.
        If Not LoadGlobal() Then
            Throw New BrarimexException("Error loading global within frmDialogFind.  Contact The Quavatix Group for assistance.")
        End If
        sbFindMessage.Text = statusString
        txtFindValue.Focus()
    End Sub

    ''' <summary>
    ''' Returns 0 when nothing was picked. The property has no declared type, so callers receive an
    ''' Object.
    ''' </summary>
    Public ReadOnly Property SelectedRecord()
        Get
            Return mRecordId
        End Get
    End Property

    ''' <summary>
    ''' When True, any mouse-up on the grid closes the dialog instead of opening the detail window.
    ''' The setter passes Value through CBool, so a value that cannot convert throws.
    ''' </summary>
    Public Property ClickCloses()
        Get
            Return mClickCloses
        End Get
        Set(ByVal Value)
            mClickCloses = CBool(Value)
        End Set
    End Property

    Private Function LoadGlobal() As Boolean
        Dim globalLoaded As Boolean = False
        ' Only the first call fetches the global; the Else branch reuses it and just recreates the
        ' manager and list.
        If theGlobal Is Nothing Then
            theGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal()
            ' A user id of zero or less counts as a failed load.
            If theGlobal.BrarimexUserId > 0 Then
                globalLoaded = True
                mPcMgr = New passCacheMgr
                mPcList = New passCacheList
            Else
                globalLoaded = False
            End If
        Else
            mPcMgr = New passCacheMgr
            mPcList = New passCacheList
        End If
        Return globalLoaded
    End Function

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' Comparing with "" is True for any non-empty text, so this blocks only an empty box.
        If txtFindValue.Text > "" Then
            If mSearchProperty > "" Then
                ' The list is fetched by the global user's id and searched by field name, so the
                ' names the radio buttons set must match what Find expects.
                mPcList = mPcMgr.GetPassCacheList(CInt(CType(theGlobal.BrarimexUser, passCacheUser).UserId))
                mFoundList = mPcList.Find(txtFindValue.Text, mSearchProperty)
                If mFoundList.Count > 0 Then
                    dgFind.DataSource = mFoundList
                    Call CreateTableStyle()
                    sbFindMessage.Text = "There were " & CStr(mFoundList.Count) & " PassCache records found which matched the criteria."
                Else
                    ' Unbinding clears earlier results, so a failed search never leaves stale rows
                    ' on screen.
                    dgFind.DataSource = Nothing
                    sbFindMessage.Text = "No entries with the text: " & txtFindValue.Text & " were found in the " & mSearchProperty & " field."
                End If
            Else
                sbFindMessage.Text = "You must select an area for searching prior to clicking the 'Filter' button."
                rbDescription.Focus()
            End If
        Else
            sbFindMessage.Text = "You must provide some text for searching prior to clicking the 'Filter' button."
            txtFindValue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each radio handler writes its field name when checked and clears the name when unchecked.
    ''' </summary>
    Private Sub rbDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDescription.CheckedChanged
        If rbDescription.Checked Then
            mSearchProperty = "Description"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLogin.CheckedChanged
        If rbLogin.Checked Then
            mSearchProperty = "Login"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbUserName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUserName.CheckedChanged
        If rbUserName.Checked Then
            mSearchProperty = "UserName"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEmail.CheckedChanged
        If rbEmail.Checked Then
            mSearchProperty = "Email"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbWebSite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWebSite.CheckedChanged
        If rbWebSite.Checked Then
            mSearchProperty = "WebSite"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbComments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbComments.CheckedChanged
        If rbComments.Checked Then
            ' The Comments button searches the field named Notes.
            mSearchProperty = "Notes"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbAnswer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAnswer.CheckedChanged
        ' The Answer button searches the PasswordQuestionAnswer field.
        If rbAnswer.Checked Then
            mSearchProperty = "PasswordQuestionAnswer"
        Else
            mSearchProperty = ""
        End If
    End Sub

    Private Sub rbFtp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFtp.CheckedChanged
        If rbFtp.Checked Then
            mSearchProperty = "Ftp"
        Else
            mSearchProperty = ""
        End If
    End Sub


    Private Sub CreateTableStyle()
        Dim tableStyleObject As DataGridTableStyle = New DataGridTableStyle
        ' The style only takes effect when this name matches the mapping name of the list bound to
        ' dgFind.
        tableStyleObject.MappingName = "passCacheList"

        Dim passCacheIdCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        passCacheIdCol.MappingName = "recordId"
        passCacheIdCol.HeaderText = "Record Id"
        passCacheIdCol.ReadOnly = True
        ' A width of 0 hides the id, but the column stays first, and dgFind_MouseUp reads the id
        ' from column 0.
        passCacheIdCol.Width = 0
        passCacheIdCol.Alignment = HorizontalAlignment.Left

        Dim descriptionCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        descriptionCol.MappingName = "Description"
        descriptionCol.HeaderText = "Description"
        descriptionCol.ReadOnly = True
        descriptionCol.Width = 250
        descriptionCol.Alignment = HorizontalAlignment.Left

        Dim userNameCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        userNameCol.MappingName = "UserName"
        userNameCol.HeaderText = "User Name"
        userNameCol.ReadOnly = True
        userNameCol.Width = 250
        userNameCol.Alignment = HorizontalAlignment.Left

        Dim loginCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        loginCol.MappingName = "LogIn"
        loginCol.HeaderText = "Login"
        loginCol.ReadOnly = True
        loginCol.Width = 250
        loginCol.Alignment = HorizontalAlignment.Left

        Dim emailCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        emailCol.MappingName = "Email"
        emailCol.HeaderText = "Email Address"
        emailCol.ReadOnly = True
        emailCol.Width = 250
        emailCol.Alignment = HorizontalAlignment.Left

        Dim webSiteCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        webSiteCol.MappingName = "WebSite"
        webSiteCol.HeaderText = "Web Site Address"
        webSiteCol.ReadOnly = True
        webSiteCol.Width = 250
        webSiteCol.Alignment = HorizontalAlignment.Left

        Dim passwordQuestionCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        passwordQuestionCol.MappingName = "PasswordQuestionAnswer"
        passwordQuestionCol.HeaderText = "Password Question"
        passwordQuestionCol.ReadOnly = True
        passwordQuestionCol.Width = 250
        passwordQuestionCol.Alignment = HorizontalAlignment.Left

        Dim commentsCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        commentsCol.MappingName = "Notes"
        commentsCol.HeaderText = "Comments"
        commentsCol.ReadOnly = True
        commentsCol.Width = 250
        commentsCol.Alignment = HorizontalAlignment.Left

        Dim ftpCol As DataGridTextBoxColumn = New DataGridTextBoxColumn
        ftpCol.MappingName = "Ftp"
        ftpCol.HeaderText = "Ftp Site"
        ftpCol.ReadOnly = True
        ftpCol.Width = 250
        ftpCol.Alignment = HorizontalAlignment.Left

        tableStyleObject.GridColumnStyles.Add(passCacheIdCol)
        tableStyleObject.GridColumnStyles.Add(descriptionCol)
        ' Only the id, the description and the searched field are added. For example, an Email
        ' search shows three columns: the hidden id, Description and Email Address.
        Select Case mSearchProperty
            Case "Login"
                tableStyleObject.GridColumnStyles.Add(loginCol)
            Case "Email"
                tableStyleObject.GridColumnStyles.Add(emailCol)
            Case "UserName"
                tableStyleObject.GridColumnStyles.Add(userNameCol)
            Case "WebSite"
                tableStyleObject.GridColumnStyles.Add(webSiteCol)
            Case "Notes"
                tableStyleObject.GridColumnStyles.Add(commentsCol)
            Case "PasswordQuestionAnswer"
                tableStyleObject.GridColumnStyles.Add(passwordQuestionCol)
            Case "Ftp"
                tableStyleObject.GridColumnStyles.Add(ftpCol)
            ' A Description search adds no extra column, so the grid shows only the id and
            ' Description.
            Case "Description"
                ' Description is already shown.
        End Select
        ' Clearing first is needed because the grid's style collection does not accept a second
        ' style with the same mapping name, and this method runs on every successful search.
        dgFind.TableStyles.Clear()
        dgFind.TableStyles.Add(tableStyleObject)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub dgFind_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgFind.MouseUp
        Dim dg As DataGrid = CType(sender, DataGrid)
        ' The hit test finds whether the click landed on a data cell, a row header or somewhere
        ' else on the grid.
        Dim ht As DataGrid.HitTestInfo = dg.HitTest(e.X, e.Y)

        If ht.Type = DataGrid.HitTestType.Cell Then
            ' Column 0 is the hidden record id, whatever fields are visible.
            mRecordId = CInt(dg.Item(ht.Row, 0))
        End If
        If ht.Type = DataGrid.HitTestType.RowHeader Then
            mRecordId = CInt(dg.Item(ht.Row, 0))
        End If
        ' With ClickCloses set, the dialog closes even on a click outside any row, and
        ' SelectedRecord then keeps its previous value.
        If mClickCloses Then
            Me.Close()
        Else
            ' An id of 0 means no row has been hit yet, so no detail window opens.
            If mRecordId > 0 Then
                ' A hidden detail window is shown again with the new id, and a visible one only
                ' gets the new id and focus, so no second copy is ever created.
                If mFrmPassCache Is Nothing Then
                    mFrmPassCache = New frmPassCache
                    mFrmPassCache.CurrentRecordId = mRecordId
                    mFrmPassCache.Show()
                Else
                    If Not mFrmPassCache.Visible Then
                        mFrmPassCache.CurrentRecordId = mRecordId
                        mFrmPassCache.Show()
                    Else
                        mFrmPassCache.CurrentRecordId = mRecordId
                        mFrmPassCache.Focus()
                    End If
                End If
            End If
        End If
    End Sub
End Class
