''' <summary>
''' Imports records from an unencrypted pass cache file and saves them through the manager, after
''' the user confirms a prompt warning that all existing records will be overwritten. On load,
''' Initialize fetches the global object and creates the manager and list, and the window title then
''' shows the current user's name. The import button asks for confirmation, lets the user pick a
''' file, reads it into a DataSet and saves it only if its first table has rows. ImportWorked lets a
''' caller read whether the last attempt saved.
''' </summary>
Public Class frmPassCacheImport

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private theGlobal As obmeVex.BrarimexPassCacheGlobal
    Private theUser As quaroVio.brarimexUser
    Private mPcList As obmeVex.passCacheList
    Private mPcMgr As obmeVex.passCacheMgr
    Const systemIdNumber As Integer = 1
    Private mImportWorked As Boolean = False

#Region "form, initialization, and properties"
    Private Sub frmPassCacheImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
        ' Initialize must run first, because theGlobal is Nothing until it does.
        Me.Text = "PassCache Import - " & CType(theGlobal.BrarimexUser, obmeVex.passCacheUser).UserName
    End Sub

    Private Sub Initialize()
        ' The Nothing check means repeat calls keep the existing manager and list instead of
        ' creating new ones.
        If theGlobal Is Nothing Then
            theGlobal = obmeVex.BrarimexPassCacheGlobal.GetBrarimexGlobal
            mPcMgr = New obmeVex.passCacheMgr
            mPcList = New obmeVex.passCacheList
        End If
    End Sub

    ReadOnly Property ImportWorked() As Boolean
        Get
            Return mImportWorked
        End Get
    End Property

#End Region

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim responseDialog As Integer = 0

        responseDialog = MessageBox.Show("Are you sure you want to import and overwrite all existing records?", _
            "Import Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

        If responseDialog = DialogResult.Yes Then
            Dim ds As DataSet
            Dim fName As String = GetFile()
            ' Cancel in the file dialog ends the import with the records untouched.
            If fName = "" Then Exit Sub

            ds = mPcMgr.ImportUnencryptedPassCacheFile(fName)


            ' Only a non-empty first table is saved; with 0 rows the user sees "No records to
            ' import" and ImportWorked is False.
            If ds.Tables(0).Rows.Count > 0 Then
                If mPcMgr.SaveImportedPassCacheFile(ds) Then
                    ' The count shown is the first table's row count, so 42 rows displays "42".
                    txtRecordsIn.Text = CType(ds.Tables(0).Rows.Count, String)
                    mImportWorked = True
                    MessageBox.Show("Import has completed.", "Import Notification", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Import failed. No further information available.  Validate input file structure.", "Import Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    mImportWorked = False
                End If
            Else
                MessageBox.Show("No records to import.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                mImportWorked = False
            End If
        End If
    End Sub

    Private Function GetFile() As String
        ' Any result other than OK returns "", which btnImport_Click treats as no file chosen.
        If ofdImportFile.ShowDialog() <> DialogResult.OK Then Return ""
        Return ofdImportFile.FileName
    End Function

    ''' <summary>
    ''' Close and Cancel share this handler, and neither changes ImportWorked.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click, btnCancel.Click
        Me.Close()
    End Sub
End Class
