Option Explicit On 

Imports quaroVio

''' <summary>
''' Process-wide holder of the loaded parameters, the current user and the application record,
''' reached through GetBrarimexGlobal rather than created directly.
''' </summary>
Public Class BrarimexPassCacheGlobal

    'Local private store
    Private mClassName As String
    Private mClassVersion As String
    Private mClassRelease As String
    Private mClassDescrip As String

    'application variables
    Private mBrarimexSystemId As Integer
    Private mBrarimexSystem As BrarimexApplication
    Private mCurrentUser As passCacheUser
    Private mBrarimexParameterColl As BrarimexParameterCollection

    'log variables
    Private mLogErrors As Boolean = False
    Private mLogExceptions As Boolean = False

    Private mApplicationXmlDataPath As String

    'static (singleton) variables
    Private Shared mBrarimexGlobal As Global.obmeVex.BrarimexPassCacheGlobal
    Private Shared mIsInstantiated As Boolean = False

    'singleton implementation
    Friend Sub New()
        MyBase.New()
        mClassName = "BrarimexPassCacheGlobal"
        mClassVersion = "1.0"
        mClassRelease = "a"
        mClassDescrip = "Global singleton application class for the Pass Cache System."

        ' The flag is set here, so running this constructor is what makes later GetBrarimexGlobal
        ' calls return the stored instance; the overload with a path sets it only once it loads.
        mIsInstantiated = True
    End Sub

    Public Enum WeltaRoLevel
        XML = 0
    End Enum

    Public ReadOnly Property ClassName()
        Get
            Return mClassName
        End Get
    End Property

    Public ReadOnly Property ClassVersion()
        Get
            Return mClassVersion
        End Get
    End Property

    Public ReadOnly Property ClassRelease()
        Get
            Return mClassRelease
        End Get
    End Property

    Public ReadOnly Property ClassDescription()
        Get
            Return mClassDescrip
        End Get
    End Property

    ''' <summary>
    ''' This overload never loads parameters, so GetParameter and the Log properties need
    ''' LoadParameters to have run first.
    ''' </summary>
    Public Shared Function GetBrarimexGlobal() As Global.obmeVex.BrarimexPassCacheGlobal
        If mIsInstantiated = False Then
            mBrarimexGlobal = New BrarimexPassCacheGlobal
        End If
        Return mBrarimexGlobal
    End Function

    ''' <summary>
    ''' parmDir is read until a call loads it; once one has, any other path passed here is
    ''' ignored. A failed load leaves the flag off, so the next call loads again.
    ''' </summary>
    Public Shared Function GetBrarimexGlobal(ByVal parmDir As String) As Global.obmeVex.BrarimexPassCacheGlobal
        If mIsInstantiated = False Then
            mBrarimexGlobal = New BrarimexPassCacheGlobal
            mIsInstantiated = False
            mBrarimexGlobal.LoadParameters(parmDir)
            mIsInstantiated = True
        End If
        Return mBrarimexGlobal
    End Function

    Public Property ApplicationXmlDataPath() As Object
        Get
            Return mApplicationXmlDataPath
        End Get
        Set(ByVal Value As Object)
            mApplicationXmlDataPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Values go into a passCacheUser field, so anything of another type fails the conversion
    ''' at run time.
    ''' </summary>
    Public Property BrarimexUser() As Object
        Get
            Return mCurrentUser
        End Get
        Set(ByVal Value As Object)
            mCurrentUser = Value
        End Set
    End Property
    ''' <summary>
    ''' The user properties return Nothing while no user is set, unlike the system properties
    ''' below.
    ''' </summary>
    Public ReadOnly Property BrarimexUserId() As Object
        Get
            If mCurrentUser IsNot Nothing Then
                Return mCurrentUser.UserId
            End If
            Return Nothing
        End Get

    End Property
    Public ReadOnly Property BrarimexUserLogon() As Object
        Get
            If mCurrentUser IsNot Nothing Then
                Return mCurrentUser.UserLogon
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property BrarimexUserFullName() As Object
        Get
            If mCurrentUser IsNot Nothing Then
                Return mCurrentUser.UserName
            End If
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property BrarimexUserPassword() As Object
        Get
            If mCurrentUser IsNot Nothing Then
                Return mCurrentUser.UserPassword
            End If
            Return Nothing
        End Get
    End Property
    Public Property BrarimexSystem() As BrarimexApplication
        Get
            Return mBrarimexSystem
        End Get
        Set(ByVal Value As BrarimexApplication)
            mBrarimexSystem = Value
        End Set
    End Property
    ''' <summary>
    ''' Needs BrarimexSystem to be set; otherwise reading this throws.
    ''' </summary>
    Public ReadOnly Property BrarimexSystemId() As Object
        Get
            Return mBrarimexSystem.Id
        End Get

    End Property
    Public ReadOnly Property BrarimexSystemName() As Object
        Get
            Return mBrarimexSystem.Name
        End Get

    End Property
    Public ReadOnly Property BrarimexSystemVersion() As Object
        Get
            Return mBrarimexSystem.Version
        End Get

    End Property
    Public ReadOnly Property BrarimexSystemRelease() As Object
        Get
            Return mBrarimexSystem.Release
        End Get

    End Property

    Public ReadOnly Property BrarimexParameterCollection() As Object
        Get

            Return mBrarimexParameterColl

        End Get
    End Property

    ''' <summary>
    ''' Needs a "LogExceptions" parameter, because a missing key makes GetParameter return
    ''' Nothing and this read throws. Only the exact text "True" turns logging on, so "true" or
    ''' "1" reads as False.
    ''' </summary>
    Public ReadOnly Property LogExceptions() As Object
        Get

            If GetParameter("LogExceptions").ParameterValue = "True" Then
                mLogExceptions = True
            Else
                mLogExceptions = False
            End If

            Return mLogExceptions

        End Get
    End Property

    Public ReadOnly Property LogErrors() As Object
        Get

            If GetParameter("LogErrors").ParameterValue = "True" Then
                mLogErrors = True
            Else
                mLogErrors = False
            End If

            Return mLogErrors

        End Get
    End Property

    ''' <summary>
    ''' Replaces the whole collection, so parameters added earlier through AddParameter are
    ''' lost.
    ''' </summary>
    Public Sub LoadParameters(ByVal parmDir As String)
        'initialize parameter collection
        mBrarimexParameterColl = New BrarimexParameterCollection

        'load default info
        mBrarimexParameterColl.Add("SystemDate", Today.ToShortDateString)

        Dim parmDs As New DataSet
        ' An unreadable file, a file with no table, or a table without parmKey or parmValue
        ' columns all end in the Catch. Rows read before the failure stay in the collection.
        Try
            'load parameter data from xml
            parmDs.ReadXml(parmDir)

            'cycle through data, create parameter object,
            'and add to collection.
            Dim i As Integer
            ' Only the first table is read; any other tables in the file are ignored.
            For i = 0 To parmDs.Tables(0).Rows.Count - 1
                Dim nextParameter As New BrarimexParameter(parmDs.Tables(0).Rows(i)("parmKey"), parmDs.Tables(0).Rows(i)("parmValue"))
                AddParameter(nextParameter)
            Next

        Catch loadEx As Exception
            ' Only the message text is carried over; the original exception is not attached.
            Dim myBrarimexException As New BrarimexException("Error loading " & parmDir & " file in LoadParameters() in BrarimexGlobal - Error message: " & loadEx.Message)
            ' The exception log is a SQL Server database: it is written only when LogExceptions is True.
            If GetParameter("LogExceptions") IsNot Nothing AndAlso LogExceptions Then myBrarimexException.LogException()
            Throw myBrarimexException
        End Try
    End Sub

    Public Sub AddParameter(ByVal parmIn As BrarimexParameter)
        mBrarimexParameterColl.Add(parmIn)
    End Sub

    Public Function GetParameter(ByVal parmKeyIn As String) As BrarimexParameter
        Return mBrarimexParameterColl.GetParm(parmKeyIn)
    End Function

    Public Function GetParameterValue(ByVal parmKeyIn As String) As Object
        Return mBrarimexParameterColl.GetParm(parmKeyIn).ParameterValue
    End Function

End Class
