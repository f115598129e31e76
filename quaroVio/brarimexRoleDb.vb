' Reads role records from the quaroVio database through stored procedures and returns them as
' DataSets. The constructor obtains one SqlConnection from the WeltaRo manager and keeps it in
' cnCommon, which both query methods share. The manager reference is dropped once the connection
' is in hand. Each query builds a SqlDataAdapter on that connection and lets Fill open and close
' it. SQL errors become a BrarimexException carrying the SQL error number, and other exceptions
' pass through unchanged.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient



Friend Class BrarimexRoleDb
    Private objDb As WeltaRo.WeltaRoMgr
    Private cnCommon As SqlConnection

    '-------------------------------------------------------------------
    'boolean BrarimexRoleDB.Class_Initialize()
    '
    '   Description:
    '       class constructor
    '-------------------------------------------------------------------
    Public Sub New()
        Try
            objDb = objDb.GetDatabaseObject()
        Catch ex As WeltaRo.BrarimexDataException
            ' Only a BrarimexDataException is logged before rethrowing; any other failure is
            ' rethrown without logging, and in both cases construction fails.
            ex.LogException()
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
        ' This runs only when the lookup succeeded, and the connection is held for the lifetime of
        ' the object.
        cnCommon = objDb.DbConnection("quaroVio")
        objDb = Nothing
    End Sub


    '-------------------------------------------------------------------
    'data BrarimexRoleDB.GetAllRoles()
    '-------------------------------------------------------------------
    Public Function GetAllRoles() As DataSet
        Dim dscRoles As New DataSet
        Dim daRoles As SqlDataAdapter
       
        daRoles = New SqlDataAdapter("spBrarimexSelAllRoles", cnCommon)
        daRoles.SelectCommand.CommandType = CommandType.StoredProcedure

        Try
            ' Fill opens cnCommon if it is closed and closes it again afterwards; with no table
            ' name given, the rows land in Tables(0).
            daRoles.Fill(dscRoles)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetAllRoles() in BrarimexRoleDb. . Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daRoles = Nothing
        End Try

        Return dscRoles

    End Function


    '-------------------------------------------------------------------
    'data BrarimexRoleDb.GetRole()
    '
    '   Description:
    '       pulls back a dataset with the role for a passed role id
    '-------------------------------------------------------------------
    Public Function GetRole(ByVal roleId As Integer) As DataSet
        Dim dscRole As DataSet
        Dim daRole As SqlDataAdapter

        dscRole = New DataSet
        daRole = New SqlDataAdapter("spBrarimexSelRole", cnCommon)
        daRole.SelectCommand.CommandType = CommandType.StoredProcedure
        ' The Integer roleId is sent as @roleIdIn, and SqlParameter infers the SQL type from the
        ' value.
        daRole.SelectCommand.Parameters.Add(New SqlParameter("@roleIdIn", roleId))

        Try
            daRole.Fill(dscRole)
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetRole() in BrarimexRoleDb. Role Id in is " & roleId & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daRole = Nothing
        End Try

        GetRole = dscRole
    End Function

End Class
