' Reads, adds and removes rows of an error log and an exception log through stored procedures on
' one SqlConnection obtained in the constructor. Each read builds a SqlDataAdapter, binds its key,
' date or date-range argument as parameters, and fills a new DataSet whose first table is named
' "tblErrorLog"; a SqlException becomes a BrarimexException. The insert and delete methods instead
' open the shared connection, run one non-query command and close it in Finally, turning a
' zero-row result or a SqlException into a BrarimexDataException. Because every method uses the
' same connection, calls on one instance must not overlap.
Imports System.Data
Imports System.Data.SqlClient
Imports System.configuration
Imports System.Web.HttpContext
Imports WeltaRo


Friend Class BrarimexErrorLogDb
#Region "Declaration Section"
    ''' <summary>
    ''' Held only while the constructor runs; it is set to Nothing once the connection has been
    ''' taken from it.
    ''' </summary>
    Dim objDb As WeltaRo.WeltaRoMgr
    ''' <summary>
    ''' The one connection every method uses. Reads rely on Fill to open and close it, and writes
    ''' open it themselves and close it in Finally, so it is closed between calls, which Open
    ''' requires.
    ''' </summary>
    Dim cnCommon As System.Data.SqlClient.SqlConnection
#End Region

#Region "Public Implementation"
    Public sub New()
        Try
            ' A BrarimexDataException is logged here before it is passed on. Any other failure
            ' passes on without being logged.
            objDb = WeltaRo.WeltaRoMgr.GetDatabaseObject()
        Catch ex As BrarimexDataException
            ex.LogException()
            Throw ex
        Catch excp As Exception
            Throw excp
        End Try
        ' Reached only if the manager was obtained; the connection returned for the key "quaroVio"
        ' is kept for the object's lifetime.
        cnCommon = objDb.DbConnection("quaroVio")

        objDb = Nothing
    End sub 'New

    ''' <summary>
    ''' The DataSet is created before the query, so the caller gets one back whenever no exception
    ''' is raised; whether it holds rows depends on what the procedure returns for the id.
    ''' </summary>
    Public Function GetError (ByVal errorId As integer) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsGetError As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelErrorById", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@errorId", errorId))

        Try
            ' Naming the table lets callers use Tables("tblErrorLog"); a second result set from
            ' the procedure would be added as "tblErrorLog1".
            sqlData.Fill(dsGetError, "tblErrorLog")
        Catch ex As SqlException
            ' The id is put into the message so the log shows which lookup failed; the current
            ' date, then time, are passed as short strings in the current culture.
            Dim excpt As New BrarimexException("Unable to read Database in GetError() in BrarimexErrorLogDb. Error Id in is " & errorId & ". Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        ' Returned even when empty, so callers should check the table's row count rather than test
        ' for Nothing.
        Return dsGetError
    End Function

    ''' <summary>
    ''' How the time part of dateIn is matched is left to spBrarimexSelErrorsByDate.
    ''' </summary>
    Public Function GetErrors (ByVal dateIn As DateTime) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsErrors As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelErrorsByDate", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@dateIn", dateIn))

        Try
            sqlData.Fill(dsErrors, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetErrors(dateIn) in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsErrors
    End Function

    ''' <summary>
    ''' Both bounds are passed as given; whether they are inclusive, and what happens when startDate
    ''' is after endDate, is up to spBrarimexSelErrorsByDateRange.
    ''' </summary>
    Public Function GetErrors (ByVal startDate As DateTime, ByVal endDate As DateTime) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsErrors As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelErrorsByDateRange", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@startDate", startDate))
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@endDate", endDate))

        Try
            sqlData.Fill(dsErrors, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetErrors(startDate,endDate) in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsErrors
    End Function

    Public Function GetErrorsByCode( ByVal errorCode as Integer ) as DataSet
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsErrors As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelErrorsByCode", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@errorCode", errorCode))

        Try
            sqlData.Fill(dsErrors, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetErrorsByCode() in BrarimexErrorLogDb. Error Code in is " & errorCode & ". Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsErrors
    End Function

    ''' <summary>
    ''' Exception rows are also returned under the table name "tblErrorLog", so callers reading
    ''' exceptions look up that name too.
    ''' </summary>
    Public Function GetException (ByVal exceptionKey As Integer) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsException As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelExceptionByKey", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@exceptionKey", exceptionKey))

        Try
            sqlData.Fill(dsException, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetException() in BrarimexErrorLogDb. Exception Key in is " & exceptionKey & ". Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsException
    End Function

    ''' <summary>
    ''' A DateTime carrying a time, such as 14:35, is sent unchanged; no truncation to the date is
    ''' done here.
    ''' </summary>
    Public Function GetExceptions (ByVal dateIn As DateTime) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsException As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelExceptionsByDate", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@dateIn", dateIn))

        Try
            sqlData.Fill(dsException, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetExceptions(dateIn) in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsException
    End Function

    Public Function GetExceptions (ByVal startDate As DateTime, ByVal endDate As DateTime) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsException As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelExceptionsByDateRange", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@startDate", startDate))
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@endDate", endDate))

        Try
            sqlData.Fill(dsException, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetExceptions(startDate,endDate) in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsException
    End Function

    Public Function GetExceptionsByCode( ByVal exceptionCode as Integer ) as DataSet
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsException As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelExceptionsByCode", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@exceptionCode", exceptionCode))

        Try
            sqlData.Fill(dsException, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetExceptionsByCode() in BrarimexErrorLogDb. Exception Code in is " & exceptionCode & ". Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsException
    End Function

    ''' <summary>
    ''' Looks up by the value InsertException stores from ExceptionId, a separate key from the
    ''' exceptionKey that GetException and DeleteException take.
    ''' </summary>
    Public Function GetExceptionByIdentifier (ByVal exceptionIdentifier As Integer) As DataSet 
        ' Creates instance of a Sql Command object
        Dim sqlData As SqlDataAdapter
        Dim dsException As New DataSet

        sqlData = New SqlDataAdapter("spBrarimexSelExceptionByIdentifier", cnCommon)
        sqlData.SelectCommand.CommandType = CommandType.StoredProcedure
        sqlData.SelectCommand.Parameters.Add(new SqlParameter("@exceptionIdentifier", exceptionIdentifier))

        Try
            sqlData.Fill(dsException, "tblErrorLog")
        Catch ex As SqlException
            Dim excpt As New BrarimexException("Unable to read Database in GetExceptionByIdentifier() in BrarimexErrorLogDb. Exception Identifier in is " & exceptionIdentifier & ". Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt

        Finally
            sqlData = Nothing
        End Try

        Return dsException
    End Function

    ''' <summary>
    ''' Returns True on success and otherwise throws, so a False result never reaches the caller;
    ''' the connection is closed in Finally in every case.
    ''' </summary>
    Public Function InsertError(ByVal errorIn As BrarimexError) as Boolean
        'Instantiate Return Value
        Dim success As Boolean = False

        Dim cmdInsert As New SqlCommand("spInsertError", cnCommon)
        cmdInsert.CommandType = System.Data.CommandType.StoredProcedure

        cmdInsert.Parameters.Add( New SqlParameter("@errorCode", errorIn.ErrorCode) )
        cmdInsert.Parameters.Add( New SqlParameter("@errorField", errorIn.ErrorField) )
        cmdInsert.Parameters.Add( New SqlParameter("@errorSuggestion", errorIn.ErrorSuggestion) )
        cmdInsert.Parameters.Add( New SqlParameter("@errorMessage", errorIn.ErrorMessage) )
        ' Today has no time part, so an error logged at 14:35 is stored with a midnight time; the
        ' date comes from the web server's clock.
        cmdInsert.Parameters.Add( New SqlParameter("@errorDate", Today) )

        ' Open throws InvalidOperationException if the connection is already open, for example
        ' while another call on this instance runs; that is not a SqlException and passes out
        ' unwrapped. Zero rows affected counts as failure, and a procedure that suppresses row
        ' counts makes ExecuteNonQuery return -1, which takes the same branch.
        Try
            'Open Connection
            cnCommon.Open()
            'Execute the query
            If cmdInsert.ExecuteNonQuery() > 0 Then
                success = True
            Else
                success = False
                Dim ex As New BrarimexDataException("Insert of error failed in InsertError(errorIn)")
                ' This BrarimexDataException is not caught by the SqlException handler below, so
                ' it leaves the method as is, after Finally closes the connection.
                Throw ex
            End If
        Catch ex As SqlException
            ' SQL failures become BrarimexDataException here, whereas the read methods wrap them
            ' in BrarimexException, so callers of this class must catch both kinds.
            Dim excpt As New BrarimexDataException("Unable to insert record in InsertError() in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt
        Finally
            cnCommon.Close()
            ' Setting the command to Nothing only drops the reference; the connection stays with
            ' the instance for the next call.
            cmdInsert = Nothing
        End Try

        Return success 

    End Function

    ''' <summary>
    ''' Copies thirteen values from the exception into named parameters, then runs spInsertException
    ''' with the same open, execute and close pattern as InsertError.
    ''' </summary>
    Public Function InsertException(ByVal exceptionIn As BrarimexException) as Boolean
        'Instantiate Return Value
        Dim success As Boolean = False

        Dim cmdInsert As New SqlCommand("spInsertException", cnCommon)
        cmdInsert.CommandType = System.Data.CommandType.StoredProcedure

        ' Date and time are read from the exception object rather than the current clock, unlike
        ' the @errorDate that InsertError sends.
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionDate", exceptionIn.ErrorDate) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionTime", exceptionIn.ErrorTime) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionType", exceptionIn.ExceptionType) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionModule", exceptionIn.ExeptionModule) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionFunction", exceptionIn.ExceptionFunction) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionCode", exceptionIn.ExceptionCode) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionIdentifier", exceptionIn.ExceptionId) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionMisc", exceptionIn.ExceptionMiscInfo) )
        cmdInsert.Parameters.Add( New SqlParameter("@displayTitle", exceptionIn.Title) )
        cmdInsert.Parameters.Add( New SqlParameter("@displaySuggestion", exceptionIn.Suggestion) )
        cmdInsert.Parameters.Add( New SqlParameter("@exceptionMessage", exceptionIn.Message) )
        ' StackTrace is Nothing for an exception that was never thrown, and a parameter whose
        ' Value is Nothing is not sent at all, so an empty string is passed instead.
        if exceptionIn.StackTrace is Nothing then
            cmdInsert.Parameters.Add( new sqlparameter("@exceptionTrace", "") )
        else
            cmdInsert.Parameters.Add( New SqlParameter("@exceptionTrace", exceptionIn.StackTrace) )
        end if
        ' Source is guarded the same way, since it can also be Nothing.
        if exceptionIn.Source is Nothing then
            cmdInsert.Parameters.Add( new sqlparameter("@exceptionSource", "") )
        else
            cmdInsert.Parameters.Add( New SqlParameter("@exceptionSource", exceptionIn.Source) )
        end if

        Try
            'Open Connection
            cnCommon.Open()
            'Execute the query
            If cmdInsert.ExecuteNonQuery() > 0 Then
                success = True
            Else
                success = False
                Dim ex As New BrarimexDataException("Insert of exception failed in InsertException(exceptionIn)")
                Throw ex
            End If
        Catch ex As SqlException
            Dim excpt As New BrarimexDataException("Unable to insert record in InsertException() in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt
        Finally
            cnCommon.Close()
            cmdInsert = Nothing
        End Try

        Return success 

    End Function

    Public Function DeleteError(ByVal errorKey As Integer) as Boolean
        'Instantiate Return Value
        Dim success As Boolean = False

        Dim cmdDelete As New SqlCommand("spDeleteError", cnCommon)
        cmdDelete.CommandType = System.Data.CommandType.StoredProcedure

        cmdDelete.Parameters.Add( New SqlParameter("@errorLogId", errorKey) )

        Try
            'Open Connection
            cnCommon.Open()
            'Execute the query
            If cmdDelete.ExecuteNonQuery() > 0 Then
                success = True
            Else
                success = False
                Dim ex As New BrarimexDataException("Delete of error failed in DeleteError(errorKey)")
                Throw ex
            End If
        Catch ex As SqlException
            Dim excpt As New BrarimexDataException("Unable to insert record in DeleteError() in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt
        Finally
            cnCommon.Close()
            cmdDelete = Nothing
        End Try

        Return success 

    End Function

    ''' <summary>
    ''' Takes the same key as GetException and gives the same True-or-throw result as DeleteError,
    ''' with the connection closed in Finally.
    ''' </summary>
    Public Function DeleteException(ByVal exceptionKey As Integer) as Boolean
        'Instantiate Return Value
        Dim success As Boolean = False

        Dim cmdDelete As New SqlCommand("spDeleteException", cnCommon)
        cmdDelete.CommandType = System.Data.CommandType.StoredProcedure

        cmdDelete.Parameters.Add( New SqlParameter("@exceptionKey", exceptionKey) )

        Try
            'Open Connection
            cnCommon.Open()
            'Execute the query
            If cmdDelete.ExecuteNonQuery() > 0 Then
                success = True
            Else
                success = False
                Dim ex As New BrarimexDataException("Delete of error failed in DeleteException(exceptionKey)")
                Throw ex
            End If
        Catch ex As SqlException
            Dim excpt As New BrarimexDataException("Unable to insert record in DeleteException() in BrarimexErrorLogDb. . Sql Error in is " & ex.Number & " - " & ex.Message, Today.ToShortDateString ,Now.ToShortTimeString)
            Throw excpt
        Finally
            cnCommon.Close()
            cmdDelete = Nothing
        End Try

        Return success 

    End Function
#End Region

End Class
