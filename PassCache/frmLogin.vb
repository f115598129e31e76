' Provides the login dialog that gates the application, plus an argument class that stamps the
' date and time of a cache update. On load, the form builds the shared global object from
' PassCacheParms.xml and creates the manager that checks credentials. A successful login stores
' the user and the registry-read application details on the global object and then closes the
' form. Three failures also close it, so the opener reads ValidUser to tell the outcomes apart.
Imports quaroVio.brarimexEventLogHelper
Imports obmeVex
Imports System.Security.Cryptography
Public Class PassCacheUpdatedArgs
    ''' <summary>
    ''' Both stamps come from field initializers, so they record when the instance was created, not
    ''' when the properties are read.
    ''' </summary>
    Private mUpdatedDate As Date = Today.ToShortDateString
    Private mUpdatedTime As String = Now.ToShortTimeString
    Public ReadOnly Property UpdatedDate()
        Get
            Return mUpdatedDate
        End Get
    End Property
    Public ReadOnly Property UpdatedTime()
        Get
            Return mUpdatedTime
        End Get
    End Property
End Class


Public Class frmLogin

    Private theGlobal As BrarimexPassCacheGlobal
    Private mPcMgr As passCacheMgr
    Private Const systemIdNumber As Integer = 1
    Private mValidUser As Boolean = False
    Private mTries As Integer = 1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'see if global object exists and if not, create one and get params
        If theGlobal Is Nothing Then
            Try
                Dim path As String = Application.StartupPath
                ' Any failure in this block, from loading the XML to building the manager, is
                ' replaced by a generic BrarimexException.
                theGlobal = obmeVex.BrarimexPassCacheGlobal.GetBrarimexGlobal(path & "/PassCacheParms.xml")
                theGlobal.ApplicationXmlDataPath = Application.StartupPath & "\Data\"
                mPcMgr = New passCacheMgr
            Catch ex As Exception
                Throw New quaroVio.BrarimexException("System Error. Cannot get the Global Object in FrmLogin.  Contact System Support.")
            End Try
        End If

    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim theReg As passCacheRegistryHelper = New passCacheRegistryHelper
        ' A string compares less than or equal to the empty string only when it is empty itself,
        ' so only a blank box is rejected and spaces pass.
        If txtUserName.Text <= "" Then
            MessageBox.Show("User name is required.", "Login Error")
            Exit Sub
        End If
        If txtPassword.Text <= "" Then
            MessageBox.Show("Password is required.", "Login Error")
            Exit Sub
        End If
        If mPcMgr.CheckUserAndPassword(txtUserName.Text, txtPassword.Text) Then
            mValidUser = True
            Dim ds As DataSet = mPcMgr.GetPassCacheUser(txtUserName.Text)
            Dim user As New passCacheUser(CType(ds.Tables(0).Rows(0).Item("userId"), Integer))
            theGlobal.BrarimexUser = user
            Dim theApp As quaroVio.BrarimexApplication = New quaroVio.BrarimexApplication
            theApp.Id = CInt(theReg.GetPassCacheRegKeyValue("SystemId"))
            theApp.Name = theReg.GetPassCacheRegKeyValue("AppName")
            theApp.Version = theReg.GetPassCacheRegKeyValue("Version")
            theApp.Release = theReg.GetPassCacheRegKeyValue("Release")
            theApp.Description = "PassCache Password management system"
            theGlobal.BrarimexSystem = theApp
            Me.Close()
        Else
            ' mTries starts at 1, so three failures report 2, 1 and 0 tries remaining and leave
            ' the counter at 4. That value trips the shutdown check below.
            MessageBox.Show("Invalid User Name and Password combination.  There are " & (3 - mTries) & " tries remaining.")
            mTries += 1
        End If

        If mTries > 3 Then
            'shut program down
            Me.Close()
        End If
    End Sub
    Public ReadOnly Property ValidUser()
        Get
            Return mValidUser
        End Get
    End Property

End Class
