' Wraps stored-procedure calls against databases reached through a WeltaRoMgr. A caller fills a
' BrarimexDbParmList with named BrarimexDbParm values. It puts that list, a database name or id
' and the manager into a BrarimexDbXfer, then hands the transfer and a procedure name to a
' BrarimexDbAccess method. Each such method copies the transfer's fields into its own, gets a
' connection from the manager, turns every parm into a SqlParameter, runs the procedure and closes
' the connection in a Finally block. Insert can fall back to Update when its SQL error number
' matches a set constant. quaroVioManager builds these transfers for the database named "quaroVio"
' to read system rows and keys.
Option Explicit On

Imports System.Data.SqlClient
Imports System.Web
Imports WeltaRo


''' <summary>
''' Carries one call's database name or id, its WeltaRoMgr and its parameter list into
''' the BrarimexDbAccess methods, which read all four from it.
''' </summary>
Public Class BrarimexDbXfer
  Implements IQuaroVioBase
  '----- This class is used to pass parms (basically for stored procs)
  '----- and data sets to/from the DB where either conditionality needs to be used or
  '----- parms need to be named at run time.
  ' Used for public read-only properties (IQuaroVioBase implementation)
  Dim mClassName As String = "BrarimexDbXfer"   ' default to name of assembly
  ''' <summary>
  ''' Fixed text returned by the IQuaroVioBase properties; the name and version also appear in
  ''' ToString.
  ''' </summary>
  Dim mClassVersion As String = "1.0"      ' default to assembly version
  Dim mClassRelease As String = "a"        ' default to assembly version/release
  Dim mClassDescrip As String = "Transfer class for use in the Quavatix Group internal systems."   ' default

  ''' <summary>
  ''' Used both to translate between database name and id in the constructors and, through
  ''' DatabaseMgr, by BrarimexDbAccess to open connections.
  ''' </summary>
  Dim mDbMgr As WeltaRoMgr
  Dim mDatabaseName As String
  ''' <summary>
  ''' Stays 0 when the object is built with the empty constructor and only DatabaseName is set,
  ''' which sends GetConnection down its name path.
  ''' </summary>
  Dim mDatabaseId As Integer
  Dim mParmList As BrarimexDbParmList

#Region " Constructors "

  ''' <summary>
  ''' Leaves the manager Nothing and the id 0, so no name-id lookup happens; callers such as
  ''' quaroVioManager then set DatabaseMgr, DatabaseName and ParmList through the properties.
  ''' </summary>
  Public Sub New()

    MyBase.New()

    Initialize()

  End Sub

  Public Sub New(ByVal dbNameIn As String, ByVal parmListIn As BrarimexDbParmList, ByVal dbMgrIn As WeltaRoMgr)
    MyBase.New()

    Initialize()
    ' The manager is stored first because GetDbId on the next lines reads mDbMgr; reversing the
    ' order would call GetDatabaseId on Nothing.
    DatabaseMgr = dbMgrIn
    DatabaseName = dbNameIn
    ' The id is derived from the name, so both fields end up filled and GetConnection takes the id
    ' whenever it is positive.
    DatabaseId = GetDbId()
    ParmList = parmListIn

  End Sub

  Public Sub New(ByVal dbIdIn As Integer, ByVal parmListIn As BrarimexDbParmList, ByVal dbMgrIn As WeltaRoMgr)
    MyBase.New()

    Initialize()
    DatabaseMgr = dbMgrIn
    DatabaseId = dbIdIn
    ' Mirror of the name constructor: the name is looked up from the id through the same manager
    ' set just above.
    DatabaseName = GetDbName()
    ParmList = parmListIn

  End Sub

  ''' <summary>
  ''' Called by all three constructors before any property is set; mDatabaseId is not touched and
  ''' keeps its default of 0.
  ''' </summary>
  Private Sub Initialize()

    mDatabaseName = ""
    mParmList = Nothing

  End Sub

#End Region

#Region " Properties "

  ''' <summary>
  ''' Typed Object but stored as String: CStr turns Nothing into an empty string and a number such
  ''' as 5 into "5".
  ''' </summary>
  Public Property DatabaseName() As Object
    Get
      Return mDatabaseName
    End Get
    Set(ByVal Value As Object)
      mDatabaseName = CStr(Value)
    End Set
  End Property

  ''' <summary>
  ''' CInt in the setter accepts a string like "3" and turns Nothing into 0; a non-numeric string
  ''' raises an InvalidCastException.
  ''' </summary>
  Public Property DatabaseId() As Object
    Get
      Return mDatabaseId
    End Get
    Set(ByVal Value As Object)
      mDatabaseId = CInt(Value)
    End Set
  End Property

  Public Property ParmList() As BrarimexDbParmList
    Get
      Return mParmList
    End Get
    Set(ByVal Value As BrarimexDbParmList)
      mParmList = Value
    End Set
  End Property


  ''' <summary>
  ''' Read by every BrarimexDbAccess method to get connections, so it must be set before the
  ''' transfer is passed there.
  ''' </summary>
  Public Property DatabaseMgr() As WeltaRoMgr
    Get
      Return mDbMgr
    End Get
    Set(ByVal Value As WeltaRoMgr)
      mDbMgr = Value
    End Set
  End Property

#End Region

#Region " Methods "

  ''' <summary>
  ''' Called only by the name constructor and returns whatever the manager reports for
  ''' mDatabaseName.
  ''' </summary>
  Private Function GetDbId() As Integer

    Return mDbMgr.GetDatabaseId(mDatabaseName)

  End Function

  Private Function GetDbName() As String
    Return mDbMgr.GetDatabaseName(mDatabaseId)
  End Function

#End Region

#Region " Public Methods "

  Public Function GetXml()

    GetXml = Nothing

  End Function

  Public Overrides Function ToString() As String

    Dim sXml As String
    Dim myParm As BrarimexDbParm

    ' Any non-empty name compares greater than "". Example output: "BrarimexDbXfer v.1.0 - 3
    ' quaroVio", followed by one "Param: @systemId - 5" line for each parm.
    If mDatabaseName > "" Or mDatabaseId > 0 Then
      If Not mParmList Is Nothing AndAlso mParmList.Count > 0 Then
        sXml = mClassName & " v." & mClassVersion & " - " & mDatabaseId & " " & mDatabaseName & vbCrLf
        For Each myParm In mParmList
          sXml &= "Param: " & myParm.ParmName & " - " & myParm.ParmValue & vbCrLf
        Next
        ToString = sXml
      Else
        ToString = mClassName & " v." & mClassVersion & " - " & mDatabaseId & " " & mDatabaseName
      End If
    Else
      ToString = "BrarimexDbXfer"
    End If

  End Function

#End Region


#Region " IQuaroVioBase Implementation "

  Public ReadOnly Property ClassName() As Object Implements IQuaroVioBase.ClassName
    Get

      Return mClassName

    End Get
  End Property

  Public ReadOnly Property ClassVersion() As Object Implements IQuaroVioBase.ClassVersion
    Get

      Return mClassVersion

    End Get
  End Property

  Public ReadOnly Property ClassRelease() As Object Implements IQuaroVioBase.ClassRelease
    Get

      Return mClassRelease

    End Get
  End Property

  Public ReadOnly Property ClassDescription() As Object Implements IQuaroVioBase.ClassDescription
    Get

      Return mClassDescrip

    End Get
  End Property

#End Region

End Class

''' <summary>
''' Typed wrapper over CollectionBase that keeps BrarimexDbParm items in insertion order, which is
''' also the order BrarimexDbAccess adds them as SqlParameters.
''' </summary>
Public Class BrarimexDbParmList
  Inherits CollectionBase

  ''' <summary>
  ''' Neither duplicates nor Nothing are rejected; a second parm with the same name is appended, and
  ''' GetParmByName finds the first one.
  ''' </summary>
  Public Sub Add(ByVal parmIn As BrarimexDbParm)

    List.Add(parmIn)

  End Sub

  Public Sub Remove(ByVal index As Integer)

    'Check to see if there is a parm at the supplied index. 
    If index > Count - 1 Or index < 0 Then
      Dim myException As New Exception("The index passed to the Remove method does not exist in the Collection")
      Throw myException
    Else
      List.RemoveAt(index)
    End If

  End Sub

  'Return the parm in the List collection by index... 
  Default Public ReadOnly Property Item(ByVal index As Integer) As BrarimexDbParm
    Get
      'Check to see if there is a parm at the supplied index. 
      If index > Count - 1 Or index < 0 Then
        Dim myException As New Exception("The index passed to the Item method does not exist in the Collection")
        Throw myException
      Else
        Return CType(List.Item(index), BrarimexDbParm)
      End If
    End Get
  End Property

  'Return the parm in the List collection by name... 
  Public Function GetParmByName(ByVal parmNameIn As String) As BrarimexDbParm
    Dim item As BrarimexDbParm
    For Each item In List
      ' Uses exact string equality and returns the first match; when nothing matches, the loop
      ' ends and the function returns Nothing.
      If item.ParmName = parmNameIn Then
        Return item
      End If
    Next
  End Function


End Class

''' <summary>
''' Same members and index checks as BrarimexDbParmList.
''' </summary>
Public Class BrarimexDbParmCollection
  Inherits CollectionBase

  Public Sub Add(ByVal parmIn As BrarimexDbParm)

    List.Add(parmIn)

  End Sub

  Public Sub Remove(ByVal index As Integer)

    'Check to see if there is a parm at the supplied index. 
    If index > Count - 1 Or index < 0 Then
      Dim myException As New Exception("The index passed to the Remove method does not exist in the Collection")
      Throw myException
    Else
      List.RemoveAt(index)
    End If

  End Sub

  'Return the parm in the List collection by index... 
  Default Public ReadOnly Property Item(ByVal index As Integer) As BrarimexDbParm
    Get
      'Check to see if there is a parm at the supplied index. 
      If index > Count - 1 Or index < 0 Then
        Dim myException As New Exception("The index passed to the Item method does not exist in the Collection")
        Throw myException
      Else
        Return CType(List.Item(index), BrarimexDbParm)
      End If
    End Get
  End Property

  'Return the parm in the List collection by name... 
  Public Function GetParmByName(ByVal parmNameIn As String) As BrarimexDbParm
    Dim item As BrarimexDbParm
    For Each item In List
      ' Returns the first match in insertion order, or Nothing once the loop runs out.
      If item.ParmName = parmNameIn Then
        Return item
      End If
    Next
  End Function


End Class

''' <summary>
''' One named stored-procedure argument: the name becomes the SqlParameter name, the value its
''' value, and ParmCanBeNull decides whether a Nothing value is sent as DBNull.
''' </summary>
Public Class BrarimexDbParm
  Implements IQuaroVioBase

  ' Used for public read-only properties (IQuaroVioBase implementation)
  Dim mClassName As String = "BrarimexDbParm"   ' default to name of assembly
  Dim mClassVersion As String = "1.0"      ' default to assembly version
  Dim mClassRelease As String = "a"        ' default to assembly version/release
  Dim mClassDescrip As String = "Parm class for use in the Quavatix Group internal systems."   ' default

  Private mParmName As String
  Private mParmValue As Object
  ''' <summary>
  ''' Holds a ParameterType number and defaults to IsObject.
  ''' </summary>
  Private mParmType As Integer
  Private mParmCanBeNull As Boolean

  ''' <summary>
  ''' Numbering starts at 1, so IsString is 2 and IsDate is 3, up to IsObject at 7; 0 matches no
  ''' member.
  ''' </summary>
  Public Enum ParameterType
    IsInteger = 1
    IsString
    IsDate
    IsLong
    IsBit
    IsDouble
    IsObject
  End Enum

#Region " Constructors "

  Public Sub New()
    MyBase.New()

    Initialize()

  End Sub

  ''' <summary>
  ''' Arguments are typed Object, and ParmName = nameIn depends on implicit narrowing to String,
  ''' which compiles only with Option Strict off.
  ''' </summary>
  Public Sub New(ByVal nameIn As Object, ByVal valueIn As Object)
    MyBase.New()

    Initialize()
    ParmName = nameIn
    ParmValue = valueIn

  End Sub

  ''' <summary>
  ''' A ParameterType member or its plain number both convert to the Integer ParmType.
  ''' </summary>
  Public Sub New(ByVal nameIn As Object, ByVal valueIn As Object, ByVal typeIn As Object)
    MyBase.New()

    Initialize()
    ParmName = nameIn
    ParmValue = valueIn
    ParmType = typeIn

  End Sub

  ''' <summary>
  ''' The only constructor that sets ParmCanBeNull; with the others it stays False, so a Nothing
  ''' value reaches SqlParameter as is rather than as DBNull.
  ''' </summary>
  Public Sub New(ByVal nameIn As Object, ByVal valueIn As Object, ByVal typeIn As Object, ByVal canBeNull As Object)
    MyBase.New()

    Initialize()
    ParmName = nameIn
    ParmValue = valueIn
    ParmType = typeIn
    ParmCanBeNull = canBeNull

  End Sub

  ''' <summary>
  ''' Every parm starts with an empty name, no value, type IsObject and null not allowed, before the
  ''' constructor arguments overwrite them.
  ''' </summary>
  Private Sub Initialize()

    mParmCanBeNull = False
    mParmName = ""
    mParmValue = Nothing
    mParmType = ParameterType.IsObject

  End Sub

#End Region

#Region " Properties "

  Public Property ParmName() As String
    Get
      Return mParmName
    End Get
    Set(ByVal Value As String)
      mParmName = Value
    End Set
  End Property

  Public Property ParmValue() As Object
    Get
      Return mParmValue
    End Get
    Set(ByVal Value As Object)
      mParmValue = Value
    End Set
  End Property

  Public Property ParmType() As Integer
    Get
      Return mParmType
    End Get
    Set(ByVal Value As Integer)
      mParmType = Value
    End Set
  End Property

  ''' <summary>
  ''' Exposed as Object but stored as Boolean; CBool maps "True" and "False" strings, and numbers
  ''' where 0 is False and any other value True.
  ''' </summary>
  Public Property ParmCanBeNull() As Object
    Get
      Return mParmCanBeNull
    End Get
    Set(ByVal Value As Object)
      mParmCanBeNull = CBool(Value)
    End Set
  End Property

#End Region

#Region " Methods "

  Public Function GetXml()

    GetXml = Nothing

  End Function

  Public Overrides Function ToString() As String

    ToString = "BrarimexDbParm - " & ParmName

  End Function

#End Region

#Region " IQuaroVioBase Implementation "

  ''' <summary>
  ''' Like the transfer class, these four properties return the field initializer strings unchanged.
  ''' </summary>
  Public ReadOnly Property ClassName() As Object Implements IQuaroVioBase.ClassName
    Get

      Return mClassName

    End Get
  End Property

  Public ReadOnly Property ClassVersion() As Object Implements IQuaroVioBase.ClassVersion
    Get

      Return mClassVersion

    End Get
  End Property

  Public ReadOnly Property ClassRelease() As Object Implements IQuaroVioBase.ClassRelease
    Get

      Return mClassRelease

    End Get
  End Property

  Public ReadOnly Property ClassDescription() As Object Implements IQuaroVioBase.ClassDescription
    Get

      Return mClassDescrip

    End Get
  End Property

#End Region

End Class

#Region " Manager Classes "

''' <summary>
''' Runs one stored procedure per call. Each public method copies the transfer's manager, parm list,
''' name and id into the fields below, so afterwards they describe only the latest call.
''' </summary>
Public Class BrarimexDbAccess

  Private mDbXfer As BrarimexDbXfer = Nothing
  Private mDbMgr As WeltaRoMgr = Nothing
  Private mParmList As BrarimexDbParmList = Nothing
  Private mSprocName As String = ""
  Private mDbName As String = ""
  Private mDbId As Integer = 0
  ''' <summary>
  ''' Shared by all methods; each call replaces it with a new connection from GetConnection and
  ''' closes it in its Finally block.
  ''' </summary>
  Private cn As SqlConnection
  ''' <summary>
  ''' Set by Insert to the procedure's return code and by GetRecord to the filled DataSet; Update,
  ''' Delete and GetValue leave it unchanged.
  ''' </summary>
  Dim mReturnValue As Object = Nothing

  ''' <summary>
  ''' Compared with SqlException.Number in Insert to decide whether to retry the write as an update.
  ''' </summary>
  Private Const mRecordAlreadyExists As Integer = 2627

  Public Sub New()
    MyBase.New()

  End Sub

  Public ReadOnly Property ReturnValue() As Object
    Get
      Return mReturnValue
    End Get
  End Property

  ''' <summary>
  ''' A positive id takes precedence over the name. A BrarimexDataException is logged before it is
  ''' rethrown.
  ''' </summary>
  Private Function GetConnection() As SqlConnection

    Try

      ' A transfer made through the name constructor carries both values; one built by
      ' quaroVioManager has id 0 and uses the name.
      If mDbId > 0 Then
        Return mDbMgr.DbConnection(mDbId)
      Else
        Return mDbMgr.DbConnection(mDbName)
      End If

    Catch dataExc As BrarimexDataException

      dataExc.LogException()
      Throw dataExc

    Catch exc As Exception

      ' Other exceptions pass up unchanged and are not logged.
      Throw

    End Try

  End Function

  ''' <summary>
  ''' Returns True when the procedure reports at least one affected row, or Update's result when the
  ''' duplicate-record fallback runs; every other failure leaves as an exception rather than False.
  ''' </summary>
  Public Function Insert(ByVal dbXferIn As BrarimexDbXfer, ByVal sprocName As String, ByVal tryUpdateAfterFailFlag As Boolean, Optional ByVal updateSproc As String = "") As Boolean

    Dim command As SqlCommand
    Dim parm As BrarimexDbParm
    Dim p As SqlParameter
    Dim successfulFlag As Boolean = False
    Dim records As Integer = 0

    mDbXfer = dbXferIn
    mDbMgr = mDbXfer.DatabaseMgr
    mParmList = dbXferIn.ParmList
    mDbName = dbXferIn.DatabaseName
    mDbId = dbXferIn.DatabaseId
    mSprocName = sprocName
    cn = GetConnection()

    command = New SqlCommand(mSprocName, cn)
    command.CommandType = CommandType.StoredProcedure

    For Each parm In mParmList
      ' A parm whose value is Nothing becomes DBNull only when ParmCanBeNull is True; otherwise
      ' Nothing is handed to SqlParameter unchanged.
      command.Parameters.Add(New SqlParameter(parm.ParmName, If(parm.ParmValue Is Nothing AndAlso parm.ParmCanBeNull, DBNull.Value, parm.ParmValue)))
    Next

    ' Extra parameter that receives the procedure's RETURN code; it is read only after the command
    ' has run.
    p = New SqlParameter
    p.ParameterName = "@RETURN_VALUE"
    p.Value = 0
    p.Direction = ParameterDirection.ReturnValue
    command.Parameters.Add(p)

    Try
      cn.Open()

      records = command.ExecuteNonQuery

      ' ExecuteNonQuery gives the affected row count; 0, or -1 when the procedure does not report
      ' counts, is treated as failure.
      If records > 0 Then
        '----- True indicates successful update
        mReturnValue = command.Parameters("@RETURN_VALUE").Value
        successfulFlag = True
      Else
        ' This is not a SqlException, so the Catch below skips it and it leaves Insert after
        ' Finally closes the connection; its message always ends in False.
        Throw New BrarimexDataException("Insert failed.  Returned value was: " & CStr(successfulFlag))
      End If

    Catch sqlExc As SqlException

      ' All three conditions must hold. For error 2627 with the flag True and updateSproc "spUpd",
      ' Update runs with the same transfer and its result becomes Insert's; with an empty
      ' updateSproc the error is wrapped and thrown.
      If sqlExc.Number = mRecordAlreadyExists And tryUpdateAfterFailFlag And updateSproc > "" Then
        ' Update opens a connection of its own in cn, so Insert's is closed first.
        cn.Close()
        successfulFlag = Update(dbXferIn, updateSproc)
      Else
        ' The SQL error number and message go into the new exception's text, along with the
        ' current date and time.
        Throw New BrarimexDataException("Unable to insert record in Insert() in WeltaRo.WeltaRoAccess. . Sql Error in is " & sqlExc.Number & " - " & sqlExc.Message, Today.ToShortDateString, Now.ToShortTimeString)
      End If

    Finally
      ' After the fallback, cn refers to Update's connection, which Update has already closed;
      ' closing it again is harmless.
      cn.Close()
      command = Nothing
    End Try

    Insert = successfulFlag

  End Function

  ''' <summary>
  ''' Zero affected rows raises a BrarimexDataException rather than returning False. No
  ''' return-value parameter is added here.
  ''' </summary>
  Public Function Update(ByVal dbXferIn As BrarimexDbXfer, ByVal sprocName As String) As Boolean

    Dim command As SqlCommand
    Dim parm As BrarimexDbParm
    Dim successfulFlag As Boolean = False
    Dim records As Integer = 0

    mDbXfer = dbXferIn
    mDbMgr = mDbXfer.DatabaseMgr
    mParmList = dbXferIn.ParmList
    mDbName = dbXferIn.DatabaseName
    mDbId = dbXferIn.DatabaseId
    mSprocName = sprocName
    cn = GetConnection()

    command = New SqlCommand(mSprocName, cn)
    command.CommandType = CommandType.StoredProcedure

    ' Parameters are built exactly as in Insert; ReturnValue keeps whatever an earlier call left,
    ' since nothing here writes it.
    For Each parm In mParmList
      command.Parameters.Add(New SqlParameter(parm.ParmName, If(parm.ParmValue Is Nothing AndAlso parm.ParmCanBeNull, DBNull.Value, parm.ParmValue)))
    Next

    Try
      cn.Open()

      records = command.ExecuteNonQuery

      If records > 0 Then
        '----- True indicates successful update
        successfulFlag = True
      Else
        Throw New BrarimexDataException("Update failed.  Returned value was: " & CStr(successfulFlag))
      End If

    Catch sqlExc As SqlException

      ' Every SqlException is wrapped here, including a duplicate-record error; only Insert's
      ' fallback treats that number specially.
      Throw New BrarimexDataException("Unable to update record in Update() in WeltaRo.WeltaRoAccess. . Sql Error in is " & sqlExc.Number & " - " & sqlExc.Message, Today.ToShortDateString, Now.ToShortTimeString)

    Finally
      cn.Close()
      command = Nothing
    End Try

    Update = successfulFlag

  End Function

  ''' <summary>
  ''' Follows Update's flow with a delete procedure: True for one or more affected rows, and a
  ''' BrarimexDataException for none or for any SqlException.
  ''' </summary>
  Public Function Delete(ByVal dbXferIn As BrarimexDbXfer, ByVal sprocName As String) As Boolean

    Dim command As SqlCommand
    Dim parm As BrarimexDbParm
    Dim successfulFlag As Boolean = False
    Dim records As Integer = 0

    mDbXfer = dbXferIn
    mDbMgr = mDbXfer.DatabaseMgr
    mParmList = dbXferIn.ParmList
    mDbName = dbXferIn.DatabaseName
    mDbId = dbXferIn.DatabaseId
    mSprocName = sprocName
    cn = GetConnection()

    command = New SqlCommand(mSprocName, cn)
    command.CommandType = CommandType.StoredProcedure

    For Each parm In mParmList
      command.Parameters.Add(New SqlParameter(parm.ParmName, If(parm.ParmValue Is Nothing AndAlso parm.ParmCanBeNull, DBNull.Value, parm.ParmValue)))
    Next

    Try
      cn.Open()

      records = command.ExecuteNonQuery

      If records > 0 Then
        '----- True indicates successful delete
        successfulFlag = True
      Else
        Throw New BrarimexDataException("Delete failed.  Returned value was: " & CStr(successfulFlag))
      End If

    Catch sqlExc As SqlException

      Throw New BrarimexDataException("Unable to delete record in Delete() in WeltaRo.WeltaRoAccess. . Sql Error in is " & sqlExc.Number & " - " & sqlExc.Message, Today.ToShortDateString, Now.ToShortTimeString)

    Finally
      cn.Close()
      command = Nothing
    End Try

    Delete = successfulFlag

  End Function

  ''' <summary>
  ''' Fills a new DataSet with the procedure's result under the given table name and returns it.
  ''' Unlike Insert, Update and Delete, it accepts a Nothing parm list, meaning a call with no
  ''' arguments.
  ''' </summary>
  Public Function GetRecord(ByVal dbXferIn As BrarimexDbXfer, ByVal sprocName As String, Optional ByVal datasetTableName As String = "") As DataSet

    Dim adapter As SqlDataAdapter
    Dim parm As BrarimexDbParm
    Dim ds As New DataSet

    mDbXfer = dbXferIn
    mDbMgr = mDbXfer.DatabaseMgr
    mParmList = dbXferIn.ParmList
    mDbName = dbXferIn.DatabaseName
    mDbId = dbXferIn.DatabaseId
    mSprocName = sprocName
    cn = GetConnection()

    adapter = New SqlDataAdapter(mSprocName, cn)
    adapter.SelectCommand.CommandType = CommandType.StoredProcedure

    If Not mParmList Is Nothing Then
      For Each parm In mParmList
        adapter.SelectCommand.Parameters.Add(New SqlParameter(parm.ParmName, If(parm.ParmValue Is Nothing AndAlso parm.ParmCanBeNull, DBNull.Value, parm.ParmValue)))
      Next
    End If

    ' A blank name is replaced, so the result still lands in a named table; the caller must then
    ' look it up as "noTableNameProvided".
    If datasetTableName = "" Then
      datasetTableName = "noTableNameProvided"
    End If

    Try

      cn.Open()
      ' Fill adds one table per result set; the first takes datasetTableName, and any further ones
      ' get the same name with 1, 2 and so on appended.
      adapter.Fill(ds, datasetTableName)

      ' Stored in mReturnValue so that ReturnValue also exposes the DataSet after the call.
      mReturnValue = ds

    Catch sqlExc As SqlException

      Throw New BrarimexDataException("Unable to get record in GetRecord() in WeltaRo.WeltaRoAccess. . Sql Error in is " & sqlExc.Number & " - " & sqlExc.Message, Today.ToShortDateString, Now.ToShortTimeString)

    Finally
      cn.Close()
      adapter = Nothing
    End Try
    ' If Fill threw, the Catch rethrows and this line is never reached, so a DataSet left from an
    ' earlier call is not returned.
    Return CType(mReturnValue, DataSet)

  End Function

  Public Function GetValue(ByVal dbXferIn As BrarimexDbXfer, ByVal sprocName As String, Optional ByVal datasetTableName As String = "") As Object

    '----- Same as GetRecord above, but uses SqlCommand.executeScalar() instead of 
    '----- adapter.Fill(ds) for when you need to just return a discreet value from the DB.
    '----- Used by many routines where ids are requested from the DB in order to find 
    '----- other records.  Just returns a value, not a dataset (ds).
    Dim parm As BrarimexDbParm

    mDbXfer = dbXferIn
    mDbMgr = mDbXfer.DatabaseMgr
    mParmList = dbXferIn.ParmList
    mDbName = dbXferIn.DatabaseName
    mDbId = dbXferIn.DatabaseId
    mSprocName = sprocName

    cn = GetConnection()

    Dim command As New SqlCommand(mSprocName, cn)
    command.CommandType = CommandType.StoredProcedure

    ' As in GetRecord, a Nothing parm list is allowed and adds no parameters.
    If Not mParmList Is Nothing Then
      For Each parm In mParmList
        command.Parameters.Add(New SqlParameter(parm.ParmName, If(parm.ParmValue Is Nothing AndAlso parm.ParmCanBeNull, DBNull.Value, parm.ParmValue)))
      Next
    End If

    If datasetTableName = "" Then
      datasetTableName = "noTableNameProvided"
    End If

    Try

      ' ExecuteScalar returns the first column of the first row: Nothing when there are no rows,
      ' and DBNull.Value when that cell is null. The Finally closes the connection before the
      ' value reaches the caller.
      cn.Open()
      'Note the executeScalar() method for just returning one value.
      Return command.ExecuteScalar()

    Catch sqlExc As SqlException

      Throw New BrarimexDataException("Unable to get value in GetValue() in WeltaRo.WeltaRoAccess. . Sql Error in is " & sqlExc.Number & " - " & sqlExc.Message, Today.ToShortDateString, Now.ToShortTimeString)

    Finally
      cn.Close()
      command = Nothing
    End Try

  End Function

End Class


''' <summary>
''' Reads registered systems from the database named "quaroVio" through the current
''' WeltaRoMgr.
''' </summary>
Public Class quaroVioManager

  ''' <summary>
  ''' Captured once in the constructor and given to every transfer the queries below build.
  ''' </summary>
  Private mDbMgr As WeltaRoMgr

#Region " Constructors "

  Public Sub New()

    ' Without a manager from GetDatabaseObject, no query below could open a connection, so
    ' construction fails instead.
    mDbMgr = WeltaRoMgr.GetDatabaseObject

    If mDbMgr Is Nothing Then
      Dim myEx As New BrarimexException("BRARIMEX Common Manager instantiated without a current WeltaRoMgr.")
      Throw myEx
    End If

  End Sub

#End Region

  Public Function GetSystem(ByVal sysIdIn As Integer) As DataSet

    Dim dbAccess As New BrarimexDbAccess
    Dim parms As New BrarimexDbParmList

    ' The name must match the procedure's parameter, @ prefix included, because a stored-procedure
    ' SqlParameter binds by name.
    parms.Add(New BrarimexDbParm("@systemId", sysIdIn))

    Dim xfer As BrarimexDbXfer
    xfer = New BrarimexDbXfer
    xfer.DatabaseMgr = mDbMgr
    ' Only the name is set, so the transfer's id stays 0 and GetConnection looks the connection up
    ' by name.
    xfer.DatabaseName = "quaroVio"
    xfer.ParmList = parms

    Return dbAccess.GetRecord(xfer, _
            "spBrarimexSelSystemById", _
             "tblSystem")
  End Function


  ''' <summary>
  ''' The parm list is empty rather than Nothing, so GetRecord's loop adds no parameters.
  ''' </summary>
  Public Function GetAllSystems() As DataSet

    Dim dbAccess As New BrarimexDbAccess
    Dim parms As New BrarimexDbParmList

    Dim xfer As BrarimexDbXfer
    xfer = New BrarimexDbXfer
    xfer.DatabaseMgr = mDbMgr
    xfer.DatabaseName = "quaroVio"
    xfer.ParmList = parms

    Return dbAccess.GetRecord(xfer, _
            "spBrarimexSelAllSystems", _
             "tblSystem")

  End Function

  ''' <summary>
  ''' Builds one BrarimexApplication per row from its systemId. An empty table gives an empty
  ''' collection.
  ''' </summary>
  Public Function GetSystemCollection() As BrarimexApplicationCollection

    Dim i As Integer
    Dim d As DataSet

    Dim sysColl As New BrarimexApplicationCollection

    i = 0
    d = GetAllSystems()

    ' The table name must match the one GetAllSystems passed to GetRecord. Example: three rows
    ' give three objects, added in row order.
    While i < d.Tables("tblSystem").Rows.Count
      Dim sys As New BrarimexApplication(CInt(d.Tables("tblSystem").Rows(i)("systemId")))
      sysColl.Add(sys)
      i += 1
    End While

    Return sysColl

  End Function

  ''' <summary>
  ''' Returns the systemSerialGen column of the first matching row; when the procedure returns no
  ''' rows, the function ends without a Return and gives Nothing.
  ''' </summary>
  Public Function GetSystemKey(ByVal sysIdIn As Integer) As String

    Dim dbAccess As New BrarimexDbAccess
    Dim parms As New BrarimexDbParmList

    parms.Add(New BrarimexDbParm("@systemId", sysIdIn))

    Dim xfer As BrarimexDbXfer
    xfer = New BrarimexDbXfer
    xfer.DatabaseMgr = mDbMgr
    xfer.DatabaseName = "quaroVio"
    xfer.ParmList = parms

    Dim d As DataSet
    d = dbAccess.GetRecord(xfer, _
            "spBrarimexSelSystemById", _
             "tblSystem")

    ' Only row 0 is read; any further rows for the same id are ignored.
    If d.Tables("tblSystem").Rows.Count > 0 Then
      Return CStr(d.Tables("tblSystem").Rows(0)("systemSerialGen"))
    End If

  End Function


End Class


#End Region
