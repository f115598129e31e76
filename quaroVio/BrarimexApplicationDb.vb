' Reads application records through stored procedures and returns them as DataSets. The
' constructor gets one SqlConnection from the WeltaRo manager, so an instance must be built before
' any read. Both query methods then run their procedure on that shared connection. A SqlException
' in either read is rethrown as a BrarimexException carrying the SQL error number and message.
Imports System.Data
Imports System.Data.SqlClient
Imports System.configuration
Imports System.Web.HttpContext
Imports WeltaRo

Friend Class BrarimexApplicationDb

#Region "Declaration Section"
    Dim objDb As WeltaRo.WeltaRoMgr
    Dim cnCommon As System.Data.SqlClient.SqlConnection
#End Region

#Region "Public Implementation"
    Public sub New()
        ' A BrarimexDataException from the manager is logged before it is rethrown; any other
        ' exception passes on unlogged, and no connection is set up.
        Try
            objDb = WeltaRo.WeltaRoMgr.GetDatabaseObject()
        Catch ex As BrarimexDataException
            ex.LogException()
            Throw ex
        Catch excp As Exception
            Throw excp
        End Try

        cnCommon = objDb.DbConnection("quaroVio")

        ' Only the connection is kept; the manager reference is released once it has handed that
        ' connection over.
        objDb = Nothing
    End sub 'New

    Public Function GetAllApplications () As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsApplications As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelAllSystems", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure

        Try
            ' Fill opens the closed connection itself and closes it again, so no Open or Close is
            ' needed; the result table gets the default name "Table".
            sqlData.Fill(dsApplications)
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetAllApplications() in BrarimexApplicationDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsApplications
    End Function

    Public Function GetApplication ( ByVal applicationId as String ) as DataSet 
        ' Creates instance of a Sql Command object

        Dim sqlData As SqlDataAdapter
        Dim dsApplication As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelSystemById", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@systemId", applicationId))

        Try
            sqlData.Fill(dsApplication)
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetApplication() in BrarimexApplicationDb. Application Id in is " & applicationId & ". Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsApplication
    End Function

#End Region

End Class
