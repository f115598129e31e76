Imports System.Data.SqlClient

''' <summary>
''' Holds one shared instance for the process. Callers pick the level and user through a Create*
''' call, then fetch it with GetDatabaseObject.
''' </summary>
Public Class WeltaRoMgr

#Region "Define Properties and public constants"
    'Enumerator defines the levels of databases used in this system.
    '   Local is the developer's desktop.
    '   Dev is the Development database.
    '   Prod is the Live database used with the live web site.
    Public Enum DatabaseLevel
        ''' <summary>
        ''' The constructors and Create* overloads take the level as a plain Integer and compare it
        ''' to these values, so callers must pass 1, 2 or 3.
        ''' </summary>
        Local = 1
        Development = 2
        Production = 3
    End Enum

    Public Enum DatabaseError
        dbNotInstantiated = 9001
    End Enum

    Private mClassName As String = "WeltaRoMgr"
    Private mClassVersion As String = "1.0"
    Private mClassRelease As String = "a"
    Private mClassDescrip As String = _
        "Database class for use in the WeltaRo library."

    Private mDatabaseId As Integer = 0
    Private mDatabaseName As String = ""

    Private mLocalServer As String = ""
    Private mDevServer As String = ""
    Private mProdServer As String = ""

    ''' <summary>
    ''' Only the constructors set this. A level outside 1 to 3 makes the constructor throw.
    ''' </summary>
    Private mDatabaseLevel As Integer 'Default value provided by constructor

    Private mAssocId As Integer = 0         'Assoc Id performing this operation
    Private mUserId As String = Nothing     'User Id performing this operation

    ''' <summary>
    ''' Every Create* call replaces the shared instance, so GetDatabaseObject returns whatever the
    ''' most recent call built.
    ''' </summary>
    Private Shared mIsInstantiated As Boolean
    Private Shared mWeltaRo As WeltaRoMgr


    'The following constants define the local, development, and production database access.
    'The production user password is maintaned by I.S.
    Private Const mStdUser As String = "pseudoSA"
    Private Const mStdPassword As String = "<db-password>"

    Private Const mLocalUser As String = "sa"
    Private Const mLocalPassword As String = ""

#End Region

#Region "properties"
    'Class's name
    Public ReadOnly Property ClassName As Object
        Get
            Return mClassName
        End Get
    End Property

    Public ReadOnly Property ClassVersion As Object
        Get
            Return mClassVersion
        End Get
    End Property

    Public ReadOnly Property ClassRelease As Object
        Get
            Return mClassRelease
        End Get
    End Property

    'Description of class
    Public ReadOnly Property ClassDescription As Object
        Get
            Return mClassDescrip
        End Get
    End Property
    Public ReadOnly Property Level As Object
        Get
            Return mDatabaseLevel
        End Get
    End Property
    Public ReadOnly Property AssocId As Object
        Get
            ' Zero means not yet known, so the first read looks the number up from mUserId. With a
            ' blank user id no lookup runs and this stays 0.
            If mAssocId = 0 Then
                GetAssocId()
            End If
            Return mAssocId
        End Get
    End Property

    Public ReadOnly Property UserId As Object
        Get
            ' In Visual Basic a Nothing string compares equal to "", so this also covers a user id
            ' that was never set.
            If mUserId = "" Then
                GetUserId()
            End If
            Return mUserId
        End Get
    End Property

    'Development Server Name
    Public ReadOnly Property DevServer As Object
        Get
            Return mDevServer
        End Get
    End Property

    'Production Server Name
    Public ReadOnly Property ProdServer As Object
        Get
            Return mProdServer
        End Get
    End Property

    'Local Server Name
    Public ReadOnly Property LocalServer As Object
        Get
            Return mLocalServer
        End Get
    End Property

    'Current Database Server Name
    Public ReadOnly Property CurrentDatabaseServer As Object
        Get
            ' Any level other than the three enum values falls through to Nothing.
            Select Case mDatabaseLevel
                Case DatabaseLevel.Local
                    Return mLocalServer
                Case DatabaseLevel.Development
                    Return mDevServer
                Case DatabaseLevel.Production
                    Return mProdServer
            End Select
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property StandardDbUser As Object
        Get
            Return mStdUser
        End Get
    End Property

    Private ReadOnly Property StandardDbPassword As Object
        Get
            Return mStdPassword
        End Get
    End Property
#End Region

#Region "create database object"
    'Create Database Object
    Public Shared Sub CreateDatabaseObject()
        ' The parameterless constructor sets only the level, to Production, with no user or
        ' associate number.
        mWeltaRo = New WeltaRoMgr()
        mIsInstantiated = True
    End Sub

    'Create databse object with local database name and user id
    Public Shared Sub CreateLocalDatabaseObject(ByVal assocIdIn As Integer, ByVal userIdIn As String, ByVal localDbNameIn As String)
        mWeltaRo = New WeltaRoMgr(DatabaseLevel.Local, assocIdIn, userIdIn, localDbNameIn)
        mIsInstantiated = True
    End Sub

    Public Shared Sub CreateLocalDatabaseObject(ByVal assocIdIn As Integer, ByVal localDbNameIn As String)
        mWeltaRo = New WeltaRoMgr(DatabaseLevel.Local, assocIdIn, "", localDbNameIn)
        mIsInstantiated = True
    End Sub

    Public Shared Sub CreateLocalDatabaseObject(ByVal userIdIn As String, ByVal localDbNameIn As String)
        mWeltaRo = New WeltaRoMgr(DatabaseLevel.Local, userIdIn, localDbNameIn)
        mIsInstantiated = True
    End Sub

    'Create Database Object
    Public Shared Sub CreateDatabaseObject(ByVal dbLevelIn As Integer, ByVal assocIdIn As Integer, ByVal userIdIn As String)
        mWeltaRo = New WeltaRoMgr(dbLevelIn, assocIdIn, userIdIn)
        mIsInstantiated = True
    End Sub

    Public Shared Sub CreateDatabaseObject(ByVal dbLevelIn As Integer, ByVal assocIdIn As Integer)
        ' An empty user id fails the constructor's check, so mUserId keeps its Nothing default.
        mWeltaRo = New WeltaRoMgr(dbLevelIn, assocIdIn, "", "")
        mIsInstantiated = True
    End Sub
    Public Shared Sub CreateDatabaseObject(ByVal dbLevelIn As Integer, ByVal userIdIn As String)
        mWeltaRo = New WeltaRoMgr(dbLevelIn, userIdIn, "")
        mIsInstantiated = True
    End Sub
#End Region

    'Create the Database Utility Object
    Private Sub New()


        'Set default to production databases
        mDatabaseLevel = DatabaseLevel.Production
    End Sub

    'Create Database Utility Object with a database level and User Id
    Private Sub New(ByVal dbLevel As Integer, ByVal assocId As Integer, ByVal userId As String, Optional ByVal localDbName As String = "")


        ' A string compared with > "" is True for any non-empty value, and a Nothing string counts
        ' as "".
        If localDbName > "" Then
            mLocalServer = localDbName
        End If
        'validate database level is in domain
        If dbLevel = DatabaseLevel.Local _
            Or dbLevel = DatabaseLevel.Development _
            Or dbLevel = DatabaseLevel.Production Then
            mDatabaseLevel = dbLevel
        Else
            Dim lEx As New BrarimexDataException( _
                "Invalid Database Level passed to WeltaRo.  " & _
                    "Level passed was: " & CStr(dbLevel) & ". ")
            Throw lEx
        End If

        'Validate assocId is numeric and not the default
        If IsNumeric(assocId) And assocId > 0 Then
            mAssocId = assocId
        Else
            Dim lEx As New BrarimexDataException( _
                "Invalid Assoc Id passed to WeltaRo.  " & _
                "Must be numeric.  Cannot be Zero.  " & _
                "Assoc Id passed was: " & CStr(assocId) & ". ")
        End If

        'validate user id is not blank
        If userId > "" Then
            mUserId = userId
        Else
            Dim lEx As New BrarimexDataException( _
                "Invalid User Id passed to WeltaRo.  " & _
                "Must not be blank.  User Id passed was: " & _
                userId & ". ")
        End If

    End Sub

    'Create Database Utility Object with a database level and User Id
    Private Sub New(ByVal dbLevel As Integer, ByVal userId As String, Optional ByVal localDbName As String = "")

        If localDbName > "" Then
            mLocalServer = localDbName
        End If
        'validate database level is in domain
        If dbLevel = DatabaseLevel.Local _
            Or dbLevel = DatabaseLevel.Development _
            Or dbLevel = DatabaseLevel.Production Then
            mDatabaseLevel = dbLevel
        Else
            Dim lEx As New BrarimexDataException( _
                "Invalid Database Level passed to WeltaRo.  " & _
                    "Level passed was: " & CStr(dbLevel) & ". ")
            Throw lEx
        End If


        ' Left at 0 so the AssocId property resolves it from the user id on first read.
        mAssocId = 0

        'validate user id is not blank
        If userId > "" Then
            mUserId = userId
        Else
            Dim lEx As New BrarimexDataException( _
                "Invalid User Id passed to WeltaRo.  " & _
                "Must not be blank.  User Id passed was: " & _
                userId & ". ")
        End If

    End Sub

    'Return the database utility class for use
    Public Shared Function GetDatabaseObject() As WeltaRoMgr
        If mIsInstantiated Then
            Return mWeltaRo
        Else
            Dim rPex As New BrarimexDataException( _
                "The Databse object was not instantiated prior to being used", CInt(DatabaseError.dbNotInstantiated))
            Throw rPex
        End If
        Return Nothing
    End Function

    'Return a connection reference for the passed database name
    Public Function DbConnection(ByVal dbId As Integer) As SqlConnection
        ' The other key is cleared so GetDatabaseInfo looks up by the key just given, not one left
        ' from an earlier call on the shared instance.
        mDatabaseId = dbId
        mDatabaseName = ""
        GetDatabaseInfo()
        Return BuildConnection()
    End Function

    'Return a connection reference for the passed database name
    Public Function DbConnection(ByVal dbName As String) As SqlConnection
        mDatabaseName = dbName
        mDatabaseId = 0

        GetDatabaseInfo()
        Return BuildConnection()
    End Function

    'Determine if we need to get the Id or name that was passed.  Make sure we know
    'both after this call is completed
    Private Sub GetDatabaseInfo()
        ' The id takes precedence when both are set. With neither set, no lookup runs and
        ' BuildConnection uses whatever name and servers were loaded last.
        If mDatabaseId > 0 Then
            LoadDatabaseInfoById()
        ElseIf mDatabaseName > "" Then
            LoadDatabaseInfoByName()
        End If
    End Sub

    'Load database info given a Database Id
    Private Sub LoadDatabaseInfoById()

        Dim lDs As New DataSet
        Dim lCn As SqlConnection
        Dim lDa As SqlDataAdapter

        ' Catalog lookups always go through GetConnection, which targets quaroVio. Only
        ' BuildConnection targets the requested database.
        lCn = GetConnection()

        ' Fill opens the connection if it is closed and closes it again afterwards, so it is never
        ' opened here.
        lDa = New SqlDataAdapter("spBrarimexSelDatabaseById", lCn)

        lDa.SelectCommand.CommandType = CommandType.StoredProcedure
        lDa.SelectCommand.Parameters.Add( _
            New SqlParameter("@databaseId", mDatabaseId))

        Try
            'load data set
            lDa.Fill(lDs)

            'If we found a database record, load the name and servers
            If lDs.Tables(0).Rows.Count > 0 Then
                ' Only the first row is used. The catalog supplies no local server, so the Local
                ' level relies on the database name given when the object was created.
                mDatabaseName = CStr(lDs.Tables(0).Rows(0).Item("databaseName"))
                mDevServer = CStr(lDs.Tables(0).Rows(0).Item("databaseDevServer"))
                mProdServer = CStr(lDs.Tables(0).Rows(0).Item("databaseProdServer"))
            Else
                'throw not found error
                Dim lEx As New BrarimexDataException( _
                    "Database not found in LoadDatabaseInfo ById.  " & _
                    "Database id in is: " & _
                    CStr(mDatabaseId) & ".")
                Throw lEx
            End If

        Catch ex As SqlException
            'Exception is thrown back up
            Dim lEx As New BrarimexDataException( _
                "Unable to read Database in LoadDatabaseInfoById() in NucCommon.WeltaRo. " & _
                "Database Id in is " & mDatabaseId & ". Sql Error in is " & _
                CStr(ex.Number) & " - " & ex.Message, _
                CDate(Today.ToShortDateString), _
                CDate(Now.ToShortTimeString))
            Throw lEx

        Finally
            'always destroy objects
            lDa = Nothing

        End Try

    End Sub

    'Load Database  info given a Database name
    Private Sub LoadDatabaseInfoByName()

        Dim lDs As New DataSet
        Dim lCn As SqlConnection
        Dim lDa As SqlDataAdapter

        lCn = GetConnection()

        lDa = New SqlDataAdapter("spBrarimexSelDatabaseByName", lCn)

        lDa.SelectCommand.CommandType = CommandType.StoredProcedure
        lDa.SelectCommand.Parameters.Add( _
            New SqlParameter("@databaseName", mDatabaseName))

        Try
            'load data set
            lDa.Fill(lDs)

            'If we found a database record, load the id and servers
            If lDs.Tables(0).Rows.Count > 0 Then
                ' The name is reloaded from the row, so later connections use the catalog's
                ' spelling rather than the caller's.
                mDatabaseId = CInt(lDs.Tables(0).Rows(0).Item("databaseId"))
                mDatabaseName = CStr(lDs.Tables(0).Rows(0).Item("databaseName"))
                mDevServer = CStr(lDs.Tables(0).Rows(0).Item("databaseDevServer"))
                mProdServer = CStr(lDs.Tables(0).Rows(0).Item("databaseProdServer"))
            Else
                'throw not found error
                Dim lEx As New BrarimexDataException( _
                    "Database not found in LoadDatabaseInfoByName.  " & _
                    "Database Name in is: " & _
                    mDatabaseName & ".")
                Throw lEx
            End If

        Catch ex As SqlException
            'Exception is thrown back up
            Dim lEx As New BrarimexDataException( _
                "Unable to read Database in LoadDatabaseInfoById() in NucCommon.WeltaRo. " & _
                "Database Id in is " & mDatabaseId & ". Sql Error in is " & _
                CStr(ex.Number) & " - " & ex.Message, _
                CDate(Today.ToShortDateString), _
                CDate(Now.ToShortTimeString))
            Throw lEx

        Finally
            'always destroy objects
            lDa = Nothing

        End Try

    End Sub

    'Retun the connection class for this database utility object
    Private Function GetConnection() As SqlConnection
        Dim lCn As New SqlConnection

        Dim lCnStr As String
        Dim lSource As String
        Dim lInitial As String
        Dim lUserId As String
        Dim lPwd As String

        lInitial = "quaroVio"

        'Set databse connection vars for the dbase level being used
        Select Case mDatabaseLevel
            ' Local uses the local user with an empty password. Development and Production both
            ' read the catalog from the same host, so the level only changes the target server in
            ' BuildConnection.
            Case DatabaseLevel.Local
                lSource = mLocalServer
                lUserId = mLocalUser
                lPwd = ""
            Case DatabaseLevel.Development
                lSource = "dbserver.example"
                lUserId = mStdUser
                lPwd = mStdPassword
            Case DatabaseLevel.Production
                lSource = "dbserver.example"
                lUserId = mStdUser
                lPwd = mStdPassword
            Case Else
                Dim lEx As New BrarimexDataException( _
                "Massive System Error.  Invalid DBSource in WeltaRo Object in NucCommon.  " & _
                "Contact Information Systems team.")
                Throw lEx
        End Select

        'Build the connection string for this class
        lCnStr = "Initial Catalog=" & lInitial
        lCnStr = lCnStr & ";data source=" & lSource
        lCnStr = lCnStr & ";User Id=" & lUserId
        lCnStr = lCnStr & ";PWD=" & lPwd

        'Pass back a connection object
        lCn.ConnectionString = lCnStr
        ' The connection is returned unopened.
        Return lCn

    End Function

    'Return a String Connection reference
    Private Function BuildConnection() As SqlConnection
        ' Returns an unopened connection. The caller opens it and is responsible for closing it.
        Dim lCn As New SqlConnection

        Dim lCnStr As String
        Dim lSource As String
        Dim lInitial As String
        Dim lUserId As String
        Dim lPwd As String

        lInitial = mDatabaseName

        'Assume std user only one acces.
        lUserId = mStdUser
        lPwd = mStdPassword

        'Set databse connection vars for the dbase level being used
        Select Case mDatabaseLevel
            Case DatabaseLevel.Local
                ' mLocalServer holds the local database name passed at creation, or "" if none was
                ' given.
                lSource = mLocalServer
            Case DatabaseLevel.Development
                lSource = mDevServer
            Case DatabaseLevel.Production
                lSource = mProdServer
            Case Else
                Dim lEx As New BrarimexDataException( _
                "Massive System Error.  Invalid DBSource in WeltaRo Object in NucCommon.  " & _
                "Contact Information Systems team.")
                Throw lEx
        End Select

        'Build the connection string for this class
        lCnStr = "Initial Catalog=" & lInitial
        lCnStr = lCnStr & ";data source=" & lSource
        lCnStr = lCnStr & ";User Id=" & lUserId
        lCnStr = lCnStr & ";PWD=" & lPwd

        'Pass back a connection object
        lCn.ConnectionString = lCnStr
        Return lCn


    End Function

    'Return the database name for the passed ID
    Public Function GetDatabaseName(ByVal dbIdIn As Integer) As String

        ' Reads the catalog without touching the instance's loaded name, id or servers.
        Dim lDs As New DataSet
        Dim lCn As SqlConnection
        Dim lDa As SqlDataAdapter
        Dim lDbName As String = ""

        lCn = GetConnection()

        lDa = New SqlDataAdapter("spBrarimexSelDatabaseById", lCn)

        lDa.SelectCommand.CommandType = CommandType.StoredProcedure
        lDa.SelectCommand.Parameters.Add( _
            New SqlParameter("@databaseId", dbIdIn))

        Try
            'load data set
            lDa.Fill(lDs)

            'If we found a database record, load the name
            If lDs.Tables(0).Rows.Count > 0 Then
                lDbName = CStr(lDs.Tables(0).Rows(0).Item("databaseName"))
            Else
                'throw not found error
                Dim lEx As New BrarimexDataException( _
                    "Database not found in LoadDatabaseInfo ById.  " & _
                    "Database id in is: " & _
                    CStr(mDatabaseId) & ".")
                Throw lEx
            End If

        Catch ex As SqlException
            'Exception is thrown back up
            Dim lEx As New BrarimexDataException( _
                "Unable to read Database in LoadDatabaseInfoById() in NucCommon.WeltaRo. " & _
                "Database Id in is " & mDatabaseId & ". Sql Error in is " & _
                CStr(ex.Number) & " - " & ex.Message, _
                CDate(Today.ToShortDateString), _
                CDate(Now.ToShortTimeString))
            Throw lEx

        Finally
            'always destroy objects
            lDa = Nothing

        End Try
        Return lDbName
    End Function
    Public Function GetDatabaseId(ByVal dbNameIn As String) As Integer

        ' Reads the catalog without touching the instance's loaded name, id or servers.
        Dim lDs As New DataSet
        Dim lCn As SqlConnection
        Dim lDa As SqlDataAdapter
        Dim lDbId As Integer = 0

        lCn = GetConnection()

        lDa = New SqlDataAdapter("spBrarimexSelDatabaseByName", lCn)

        lDa.SelectCommand.CommandType = CommandType.StoredProcedure
        lDa.SelectCommand.Parameters.Add( _
            New SqlParameter("@databaseName", dbNameIn))

        Try
            'load data set
            lDa.Fill(lDs)

            'If we found a database record, load the id
            If lDs.Tables(0).Rows.Count > 0 Then
                ' A NULL databaseId in the row makes CInt throw InvalidCastException, which the
                ' SqlException handler does not catch.
                lDbId = CInt(lDs.Tables(0).Rows(0).Item("databaseId"))
            Else
                'throw not found error
                Dim lEx As New BrarimexDataException( _
                    "Database not found in LoadDatabaseInfo ById.  " & _
                    "Database id in is: " & _
                    CStr(mDatabaseId) & ".")
                Throw lEx
            End If

        Catch ex As SqlException
            'Exception is thrown back up
            Dim lEx As New BrarimexDataException( _
                "Unable to read Database in LoadDatabaseInfoById() in NucCommon.WeltaRo. " & _
                "Database Id in is " & mDatabaseId & ". Sql Error in is " & _
                CStr(ex.Number) & " - " & ex.Message, _
                CDate(Today.ToShortDateString), _
                CDate(Now.ToShortTimeString))
            Throw lEx

        Finally
            'always destroy objects
            lDa = Nothing

        End Try
        Return lDbId
    End Function

    'Load Assoc Id from User Id
    Private Function GetAssocId()

        ' With a blank user id no lookup runs and mAssocId keeps its value.
        If mUserId > "" Then
            Dim lDs As New DataSet
            Dim lCn As SqlConnection
            Dim lDa As SqlDataAdapter

            lCn = GetConnection()

            lDa = New SqlDataAdapter("spBrarimexSelUserById", lCn)

            lDa.SelectCommand.CommandType = CommandType.StoredProcedure
            lDa.SelectCommand.Parameters.Add( _
                New SqlParameter("@UserId", mUserId))

            Try
                'load data set
                lDa.Fill(lDs)

                'If we found a user record, load the assoc id
                If lDs.Tables(0).Rows.Count > 0 Then
                    ' A NULL associateId makes CInt throw InvalidCastException, which the
                    ' SqlException handler does not catch.
                    mAssocId = CInt(lDs.Tables(0).Rows(0).Item("associateId"))
                Else
                    'throw not found error
                    Dim lEx As New BrarimexDataException( _
                        "Database not found in GetAssocId in WeltaRoMgr.  " & _
                        "User id in is: " & _
                        mUserId & ".")
                    Throw lEx
                End If

            Catch ex As SqlException
                'Exception is thrown back up
                Dim lEx As New BrarimexDataException( _
                    "Unable to read Database in GetAssocId() in NucCommon.WeltaRo. " & _
                    "User Id in is " & mUserId & ". Sql Error in is " & _
                    CStr(ex.Number) & " - " & ex.Message, _
                    CDate(Today.ToShortDateString), _
                    CDate(Now.ToShortTimeString))
                Throw lEx

            Finally
                'always destroy objects
                lDa = Nothing

            End Try
        End If
        ' Nothing is always returned. The result is delivered through mAssocId.
        Return Nothing
    End Function

    'Load User Id from Assoc Id
    Private Function GetUserId()

        If mAssocId > 0 Then
            Dim lDs As New DataSet
            Dim lCn As SqlConnection
            Dim lDa As SqlDataAdapter

            lCn = GetConnection()

            lDa = New SqlDataAdapter("spBrarimexSelUserByName", lCn)

            lDa.SelectCommand.CommandType = CommandType.StoredProcedure
            lDa.SelectCommand.Parameters.Add( _
                New SqlParameter("@userId", mAssocId))

            Try
                'load data set
                lDa.Fill(lDs)

                'If we found a user record, load the user id
                If lDs.Tables(0).Rows.Count > 0 Then
                    mUserId = CStr(lDs.Tables(0).Rows(0).Item("userID"))
                Else
                    'throw not found error
                    Dim lEx As New BrarimexDataException( _
                        "Database not found in GetUserId in WeltaRoMgr.  " & _
                        "Assoc id in is: " & _
                        mAssocId & ".")
                    Throw lEx
                End If

            Catch ex As SqlException
                'Exception is thrown back up
                Dim lEx As New BrarimexDataException( _
                    "Unable to read Database in GetUserId() in NucCommon.WeltaRo. " & _
                    "User Id in is " & mAssocId & ". Sql Error in is " & _
                    CStr(ex.Number) & " - " & ex.Message, _
                    CDate(Today.ToShortDateString), _
                    CDate(Now.ToShortTimeString))
                Throw lEx

            Finally
                'always destroy objects
                lDa = Nothing

            End Try
        End If
        Return Nothing
    End Function
End Class
