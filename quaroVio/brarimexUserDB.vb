Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

''' <summary>
''' Reads staff, subordinate, role and lookup data through stored procedures. Every method of an
''' instance uses the one connection taken in the constructor.
''' </summary>
Friend Class BrarimexUserDb
    Private objDb As WeltaRo.WeltaRoMgr
    Private cnCommon As SqlConnection

    '-------------------------------------------------------------------
    'boolean BrarimexUserDB.Class_Initialize()
    '
    '   Description:
    '       class constructor
    '-------------------------------------------------------------------
    Public Sub New()
        Try
            ' objDb is still Nothing here, so this call works only if GetDatabaseObject needs no
            ' instance; otherwise a NullReferenceException is raised.
            objDb = objDb.GetDatabaseObject()
        Catch ex As WeltaRo.BrarimexDataException
            ' Data-layer errors are logged before being rethrown; any other exception passes
            ' through without logging.
            ex.LogException()
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
        ' The connection is kept for the life of this object, while the manager reference is
        ' dropped right after.
        cnCommon = objDb.DbConnection("quaroVio")
        objDb = Nothing
    End Sub

    '-------------------------------------------------------------------
    'data BrarimexUserDb.GetUser()
    '
    '   Description:
    '       pulls back a dataset with one or more users for a passed 
    '       user id
    '-------------------------------------------------------------------
    Public Function GetUser(ByVal userId As String) As DataSet
        Dim dscUsr As DataSet
        Dim daUser As SqlDataAdapter

        dscUsr = New DataSet
        ' This overload and the Integer one differ only in procedure. The argument's type picks
        ' the lookup by id or by number, and both send it as @UserId.
        daUser = New SqlDataAdapter("spBrarimexSelUserById", cnCommon)
        daUser.SelectCommand.CommandType = CommandType.StoredProcedure
        daUser.SelectCommand.Parameters.Add(New SqlParameter("@UserId", userId))

        Try
            ' Fill opens the connection if it is closed and leaves it as it found it. An SQL error
            ' becomes a BrarimexException carrying the id and the SQL error number.
            daUser.Fill(dscUsr)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetUser() in brarimexUserDb. User Id in is " & userId & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            ' Clearing the reference neither disposes the adapter nor closes the shared
            ' connection.
            daUser = Nothing
        End Try

        ' A lookup with no match still returns the DataSet, not Nothing.
        GetUser = dscUsr
    End Function

    '-------------------------------------------------------------------
    'data BrarimexUserDb.GetUser()
    '
    '   Description:
    '       pulls back a dataset with one or more users for a passed 
    '       user number
    '-------------------------------------------------------------------
    Public Function GetUser(ByVal userId As Integer) As DataSet
        Dim dscUsr As DataSet
        Dim daUser As SqlDataAdapter

        dscUsr = New DataSet
        daUser = New SqlDataAdapter("spBrarimexSelUserByNumber", cnCommon)
        daUser.SelectCommand.CommandType = CommandType.StoredProcedure
        daUser.SelectCommand.Parameters.Add(New SqlParameter("@UserId", userId))

        Try
            daUser.Fill(dscUsr)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetUser() in brarimexUserDb. User Id in is " & userId & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daUser = Nothing
        End Try

        GetUser = dscUsr
    End Function


    '-------------------------------------------------------------------
    'data BrarimexUserDB.GetAllUsers()
    '-------------------------------------------------------------------
    Public Function GetAllUsers() As DataSet
        Dim dscUsers As New DataSet
        Dim daUsers As SqlDataAdapter

        daUsers = New SqlDataAdapter("spBrarimexSelAllUsers", cnCommon)
        daUsers.SelectCommand.CommandType = CommandType.StoredProcedure

        Try
            daUsers.Fill(dscUsers)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetAllUsers() in brarimexUserDb. . Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daUsers = Nothing
        End Try

        ' Tables(0) requires the procedure to return a result set even when it has no rows. Unlike
        ' GetUser, callers get Nothing instead of an empty DataSet.
        If dscUsers.Tables(0).Rows.Count > 0 Then
            Return dscUsers
        Else
            Return Nothing
        End If

    End Function


    '-------------------------------------------------------------------
    'data BrarimexUserDB.GetAllUsers(string)
    '-------------------------------------------------------------------
    Public Function GetAllUsers(ByVal assocStatus As String) As DataSet
        Dim dscUsers As New DataSet
        Dim daUsers As SqlDataAdapter

        daUsers = New SqlDataAdapter("spBrarimexSelAllUsersForStatus", cnCommon)
        daUsers.SelectCommand.CommandType = CommandType.StoredProcedure
        ' The status string is passed through unchanged; filtering on it is left to the procedure.
        daUsers.SelectCommand.Parameters.Add(New SqlParameter("@assocStatus", assocStatus))

        Try
            daUsers.Fill(dscUsers)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetAllUsers() in brarimexUserDb. . Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daUsers = Nothing
        End Try

        If dscUsers.Tables(0).Rows.Count > 0 Then
            Return dscUsers
        Else
            Return Nothing
        End If

    End Function


    '-------------------------------------------------------------------
    'data BrarimexUserDb.GetSubordinateList()
    '-------------------------------------------------------------------
    Public Function GetSubordinateList(ByVal assocId As Integer) As DataSet
        Dim dscSubordLst As DataSet
        Dim daSubordLst As SqlDataAdapter

        dscSubordLst = New DataSet
        daSubordLst = New SqlDataAdapter("spBrarimexSelSubordinates", cnCommon)
        daSubordLst.SelectCommand.CommandType = CommandType.StoredProcedure
        daSubordLst.SelectCommand.Parameters.Add(New SqlParameter("@assocID", assocId))

        Try
            daSubordLst.Fill(dscSubordLst)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetSubordinateList() in brarimexUserDb. Assoc Id in is " & assocId & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daSubordLst = Nothing
        End Try

        ' The DataSet is returned even when the person has no subordinates.
        GetSubordinateList = dscSubordLst
    End Function

    '-------------------------------------------------------------------
    'data BrarimexUserDb.GetUserRoles()
    '-------------------------------------------------------------------
    Public Function GetUserRoles(ByVal assocId As Integer) As DataSet
        Dim dscUserRoles As New DataSet
        Dim daUserRoles As SqlDataAdapter

        daUserRoles = New SqlDataAdapter("spBrarimexSelRolesForUser", cnCommon)
        daUserRoles.SelectCommand.CommandType = CommandType.StoredProcedure
        daUserRoles.SelectCommand.Parameters.Add(New SqlParameter("@assocId", assocId))

        Try
            ' Naming the table lets callers read it as tblUserSystemRoles. Any further result sets
            ' would become tblUserSystemRoles1, tblUserSystemRoles2 and so on.
            daUserRoles.Fill(dscUserRoles, "tblUserSystemRoles")
        Catch ex As Exception
            ' Any exception, not only SqlException, is wrapped here, and only its message is kept,
            ' without the SQL error number.
            Throw New BrarimexException("Exception thrown in GetUserRoles() on BrarimexUserDb. Message is: " & ex.Message)
        Finally
            daUserRoles = Nothing
        End Try

        Return dscUserRoles
    End Function



    '-------------------------------------------------------------------
    'data BrarimexUserDB.GetOrgLevelName()
    '
    '   Description:
    '       returns the name of an organization level based on the id
    '       passed in
    '-------------------------------------------------------------------
    Function GetOrgLevelName(ByVal orgIdIn As Integer) As String
        Dim cmdOrgLvl As SqlCommand
        Dim orgLvlName As String = ""

        'readied the command object
        cmdOrgLvl = New SqlCommand("spBrarimexSelOrgLevelById", cnCommon)
        cmdOrgLvl.CommandType = CommandType.StoredProcedure
        cmdOrgLvl.Parameters.Add(New SqlParameter("@levelId", orgIdIn))

        'to make the call as fast as possible, use the ExecuteScalar
        'method
        Try
            ' Unlike Fill, ExecuteScalar does not open the connection, so it is opened here and
            ' closed in Finally. With no row it returns Nothing, which replaces the default.
            cnCommon.Open()
            orgLvlName = cmdOrgLvl.ExecuteScalar

        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetOrgLevelName() in brarimexUserDb. Org Id in is " & orgIdIn & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            cmdOrgLvl = Nothing
            cnCommon.Close()
        End Try

        Return orgLvlName
    End Function


    '-------------------------------------------------------------------
    'string BrarimexUserDB.GetDepartmentName(int)
    '
    '   Description:
    '       returns the name of a department based on the id
    '       passed in
    '-------------------------------------------------------------------
    Function GetDepartmentName(ByVal deptIdIn As Integer) As String
        Dim cmdDept As SqlCommand
        Dim deptName As String = ""

        'readied the command object
        cmdDept = New SqlCommand("spBrarimexSelDeptNameById", cnCommon)
        cmdDept.CommandType = CommandType.StoredProcedure
        cmdDept.Parameters.Add(New SqlParameter("@deptID", deptIdIn))

        'to make the call as fast as possible, use the ExecuteScalar
        'method
        Try
            ' Same rules as GetOrgLevelName: the connection is opened here, and Nothing comes back
            ' when no department matches.
            cnCommon.Open()
            deptName = cmdDept.ExecuteScalar

        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetDepartmentName() in brarimexUserDb. Org Id in is " & deptIdIn & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            cmdDept = Nothing
            cnCommon.Close()
        End Try

        Return deptName
    End Function


    '-------------------------------------------------------------------
    'string BrarimexUserDB.GetAssocTypeDescrip(int)
    '
    '   Description:
    '       returns the description of an association type based on the id
    '       passed in
    '-------------------------------------------------------------------
    Function GetAssocTypeDescrip(ByVal assocTypeIn As Integer) As String
        Dim assocTypeDescrip As String = ""
        Dim cmdAssocType As SqlCommand

        'readied the command object
        cmdAssocType = New SqlCommand("spBrarimexSelAssocTypeById", cnCommon)
        cmdAssocType.CommandType = CommandType.StoredProcedure
        cmdAssocType.Parameters.Add(New SqlParameter("@deptID", assocTypeIn))

        'to make the call as fast as possible, use the ExecuteScalar
        'method
        Try
            ' The connection is opened here, and Nothing comes back when no association type
            ' matches.
            cnCommon.Open()
            assocTypeDescrip = cmdAssocType.ExecuteScalar

        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetAssocTypeDescrip() in brarimexUserDb. Org Id in is " & assocTypeIn & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            cmdAssocType = Nothing
            cnCommon.Close()
        End Try

        Return assocTypeDescrip
    End Function


End Class
