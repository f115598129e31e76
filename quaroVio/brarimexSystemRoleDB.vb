' Reads the roles tied to a system or application from the quaroVio database and returns each
' result as a DataSet whose rows sit in a table named tblSystemRoles. The constructor takes one
' SqlConnection from the WeltaRo manager and stores it in cnCommon, shared by all three query
' methods, and Fill opens and closes it around each call. GetSystemRole has two overloads: one
' looks a role up by its system role key, the other by an application id paired with a role id.
' GetAllRolesForApplication wraps only SQL errors, while both GetSystemRole overloads wrap any
' exception and keep just its message.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient

Friend Class BrarimexSystemRoleDb
    Private objDb As WeltaRo.WeltaRoMgr
    Private cnCommon As SqlConnection

    '-------------------------------------------------------------------
    'boolean BrarimexSystemRoleDb.Class_Initialize()
    '
    '   Description:
    '       class constructor
    '-------------------------------------------------------------------
    Public Sub New()
        Try
            objDb = objDb.GetDatabaseObject()
        Catch ex As WeltaRo.BrarimexDataException
            ' Logging happens only for BrarimexDataException, and either branch rethrows, so a
            ' failed lookup means no instance is created.
            ex.LogException()
            Throw ex
        Catch ex As Exception
            Throw ex
        End Try
        ' objDb is cleared right after this line, so the manager is used only inside the
        ' constructor.
        cnCommon = objDb.DbConnection("quaroVio")
        objDb = Nothing
    End Sub


    '------------------------------------------------------------------------------------
    'DataSet BrarimexSystemRoleDb.GetAllRolesForApplication(applicationIdIn As integer) As DataSet
    '------------------------------------------------------------------------------------
    Public Function GetAllRolesForApplication(ByVal applicationIdIn As Integer) As DataSet
        Dim dscRoles As New DataSet
        Dim daRoles As SqlDataAdapter

        daRoles = New SqlDataAdapter("spBrarimexSelRolesForSystem", cnCommon)
        daRoles.SelectCommand.CommandType = CommandType.StoredProcedure
        ' The application id is sent as the procedure's @systemIdIn parameter, so within this
        ' class an application id and a system id are the same value.
        daRoles.SelectCommand.Parameters.Add(New SqlParameter("@systemIdIn", applicationIdIn))

        Try
            ' Naming the table tblSystemRoles lets callers read the rows by that name instead of
            ' by index, and every method in this class fills a table with the same name.
            daRoles.Fill(dscRoles, "tblSystemRoles")
        Catch e As SqlException
            Throw New BrarimexException("Unable to read Database in GetAllRolesForApplication() in BrarimexApplicationDb. Application Id in is " & applicationIdIn & ". Sql Error in is " & e.Number & " - " & e.Message, Today.ToShortDateString, Now.ToShortTimeString)
        Finally
            daRoles = Nothing
        End Try

        Return dscRoles

    End Function


    '-------------------------------------------------------------------
    'data GetSystemRole()
    '
    '   Description:
    '       pulls back a dataset with the system role for a passed 
    '       system role key
    '-------------------------------------------------------------------
    Public Function GetSystemRole(ByVal sysRoleKey As Integer) As DataSet
        Dim dscRole As DataSet
        Dim daRole As SqlDataAdapter

        dscRole = New DataSet
        daRole = New SqlDataAdapter("spBrarimexSelSystemRole", cnCommon)
        daRole.SelectCommand.CommandType = CommandType.StoredProcedure
        daRole.SelectCommand.Parameters.Add(New SqlParameter("@sysRoleKey", sysRoleKey))

        Try
            daRole.Fill(dscRole, "tblSystemRoles")
        Catch ex As Exception
            ' Any failure, not only a SqlException, is wrapped here; the SQL error number and the
            ' key are not carried, only the original message.
            Throw New BrarimexException("Exception thrown in GetSystemRole() on BrarimexSystemRoleDb. Message is: " & ex.Message)
        Finally
            daRole = Nothing
        End Try

        GetSystemRole = dscRole
    End Function

    '-------------------------------------------------------------------
    'data GetSystemRole()
    '
    '   Description:
    '       pulls back a dataset with the system role for a passed 
    '       application id and role id
    '-------------------------------------------------------------------
    Public Function GetSystemRole(ByVal applicationIdIn As Integer, _
                                  ByVal roleId As Integer) As DataSet
        Dim dscRole As DataSet
        Dim daRole As SqlDataAdapter

        dscRole = New DataSet
        daRole = New SqlDataAdapter("spBrarimexSelRoleForSystem", cnCommon)
        daRole.SelectCommand.CommandType = CommandType.StoredProcedure
        ' applicationIdIn is sent as @systemIdIn, as in GetAllRolesForApplication, together with
        ' the role id as @roleIdIn.
        daRole.SelectCommand.Parameters.Add(New SqlParameter("@systemIdIn", applicationIdIn))
        daRole.SelectCommand.Parameters.Add(New SqlParameter("@roleIdIn", roleId))

        Try
            daRole.Fill(dscRole, "tblSystemRoles")
        Catch ex As Exception
            Throw New BrarimexException("Exception thrown in GetSystemRole() on BrarimexSystemRoleDb. Message is: " & ex.Message)
        Finally
            daRole = Nothing
        End Try

        GetSystemRole = dscRole
    End Function

End Class
