Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient

''' <summary>
''' This type is used by LogException to write one BrarimexDataException to the shared exception
''' table through spBrarimexInsertException.
''' </summary>
Friend Class BrarimexDataExceptionDb
	Private objDb As WeltaRoMgr
       Private cnCommon As SqlConnection
	
       Public Sub New()
           ' A BrarimexDataException from GetDatabaseObject is rethrown to the caller unlogged:
           ' logging it would come back here without a database object, again and again.
           Try
               'Try to initialize the database object
               objDb = WeltaRoMgr.GetDatabaseObject()
           Catch dataEx As BrarimexDataException
               'Rethrow the exception to be handled by parent functions
               Throw dataEx
           Catch ex As Exception
               'Throw a generic exception
               Throw ex
           End Try

           ' Only the "common" connection is kept. The manager reference is released right after.
           cnCommon = objDb.DbConnection("common")

           objDb = Nothing
       End Sub
	
	''' <summary>
	''' This returns only True. A zero row count and any SqlException both raise a
	''' BrarimexDataException instead of returning False.
	''' </summary>
	Public Function InsertException(ByVal exceptionIn As BrarimexDataException) As Boolean
		'Declare variables
           Dim bReturn As Boolean = False
           Dim cmdInsertException As SqlCommand
		
		'Initalize the sql command
           cmdInsertException = New SqlCommand("spBrarimexInsertException", cnCommon)
           cmdInsertException.CommandType = CommandType.StoredProcedure
		
		'Populate the command object
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionDate", exceptionIn.ErrorDate))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionTime", exceptionIn.ErrorTime))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionType", exceptionIn.ExceptionType))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionModule", exceptionIn.ExeptionModule))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionFunction", exceptionIn.ExceptionFunction))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionCode", exceptionIn.ExceptionCode))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionIdentifier", exceptionIn.ExceptionId))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionMisc", exceptionIn.ExceptionMiscInfo))
           cmdInsertException.Parameters.Add(New SqlParameter("@displayTitle", exceptionIn.Title))
           cmdInsertException.Parameters.Add(New SqlParameter("@displaySuggestion", exceptionIn.Suggestion))
           cmdInsertException.Parameters.Add(New SqlParameter("@exceptionMessage", exceptionIn.Message))
           'Check the stack trace
           If (exceptionIn.StackTrace Is Nothing) Then
               ' StackTrace is Nothing for an exception that was built but never thrown. A
               ' Nothing parameter value would leave @exceptionTrace unsent, so an empty string
               ' is passed instead.
               cmdInsertException.Parameters.Add(New SqlParameter("@exceptionTrace", ""))
           Else
               cmdInsertException.Parameters.Add(New SqlParameter("@exceptionTrace", exceptionIn.StackTrace))
           End If
           'Check the source
           If (exceptionIn.Source Is Nothing) Then
               ' Source can be Nothing for an exception that was never thrown, so an empty string
               ' is sent in its place.
               cmdInsertException.Parameters.Add(New SqlParameter("@exceptionSource", ""))
           Else
               cmdInsertException.Parameters.Add(New SqlParameter("@exceptionSource", exceptionIn.Source))
           End If

		
		'Execute the actual insert
           Try
               cnCommon.Open()
               ' ExecuteNonQuery returns -1 when the procedure suppresses row counts, and that
               ' also lands in the failure branch below.
               If (cmdInsertException.ExecuteNonQuery > 0) Then
                   bReturn = True
               Else
                   'If the command did not thow an exception but 
                   'no rows were affected mark the insert as failed
                   bReturn = False

                   'Throw an exception for the failed insert
                   Dim msg As String = "Insert of exception failed in InsertException(exceptionIn)"
                   Dim exc As New BrarimexDataException(msg)
                   ' This is not a SqlException, so the catch below does not handle it. It
                   ' propagates to the caller after Finally closes the connection.
                   Throw exc

               End If
           Catch sqlEx As SqlException
               'Log the failed insert
               Dim strMsg As String = "Unable to insert record in InsertException() in BrarimexDataExceptionDb. . Sql Error in is " & CStr(sqlEx.Number) & " - " & sqlEx.Message
               ' With Option Strict Off, the short date string is parsed back into a DateTime,
               ' giving today at midnight.
               Dim atError As DateTime = Today.ToShortDateString
               Dim atTime As DateTime = Now
               ' The time is passed as a short time string and converted again by the Date
               ' parameter, so it keeps only hours and minutes.
               Dim exc As New BrarimexDataException(strMsg, atError, atTime.ToShortTimeString)
               'Throw an exception to be handled by the calling procedure
               Throw exc
           Finally
               ' This always runs, so the connection is closed after both success and failure.
               ' Each call opens it fresh.
               cnCommon.Close()
               cmdInsertException = Nothing
           End Try

		Return bReturn
	End Function
End Class

''' <summary>
''' This exception carries display text, classification fields and a generated id. It can
''' persist itself through LogException().
''' </summary>
Public Class BrarimexDataException
	Inherits System.Exception
	
	'Version Information
       Private mClassName As String
       Private mClassVersion As String
       Private mClassRelease As String
       Private mClassDescrip As String
       '----------Member Variables------------
       'Date and time of exception
       'will be automatically populated
       'by constructor
       Private mErrorDate As Date
       ''' <summary>
       ''' This holds a full DateTime, but ErrorTime exposes it only as a short time string.
       ''' </summary>
       Private mErrorTime As Date
       'Title of exception for display purposes
       Private mDisplayTitle As String
       'Suggested Resolution
       Private mDisplaySuggestion As String
       'Exception Type
       Private mExceptionType As String
       'The Module of the exception
       Private mExceptionModule As String
       'Function in which exception occured
       Private mExceptionFunction As String
       'Miscellaneous information
       Private mExceptionMisc As String
       'Variable to store an indicator to the core
       'identity of the exception.
       Private mExceptionIdentifier As String
       'Variable for exception code.  No real use
       Private mExceptionCode As Integer

       'End Member Variables
       '----------------------------------------------------------------
       'Public readonly properties
       Public ReadOnly Property ClassName() As Object
           Get
               Return mClassName
           End Get
       End Property
       Public ReadOnly Property ClassVersion() As Object
           Get
               Return mClassVersion
           End Get
       End Property
       Public ReadOnly Property ClassRelease() As Object
           Get
               Return mClassRelease
           End Get
       End Property
       Public ReadOnly Property ClassDescription() As Object
           Get
               Return mClassDescrip
           End Get
       End Property


       ' End Public Readonly Properties
       '----------------------------------------------------------------
       '----------------------------------------------------------------
       ' Begin Private Methods
       '----------------------------------------------------------------
       Private Sub Initialize()
           ' This method is called by the constructor methods
           ' to initialize default variables.

           mErrorDate = Today
           ' These defaults are overwritten by every constructor. Module, Function and Misc stay
           ' empty unless set later through their properties.
           mErrorTime = Now
           mDisplayTitle = ""
           mDisplaySuggestion = ""
           mExceptionType = ""
           mExceptionFunction = ""
           mExceptionModule = ""
           mExceptionMisc = ""
           mExceptionIdentifier = ""
           mExceptionCode = 0
       End Sub
       '----------------------------------------------------------------
       ' End Private Methods
       '----------------------------------------------------------------
       '----------------------------------------------------------------
       ' Begin Constructors
       '----------------------------------------------------------------
       Public Sub New()
           ' This default message applies when no message is supplied.
           MyBase.New("Data Exception - No Specific Message Passed")

           'Assign class variables
           mClassName = "BrarimexDataException"
           mClassVersion = "1.0"
           mClassRelease = "a"
           mClassDescrip = "Exception class for use in the Quavatix Group WeltaRo Library."

           'Call method to initialize variables
           Initialize()

           'Assign default parameters
           Me.ErrorDate = Today
           ' ErrorTime takes a String, so Now is converted to text and then parsed back by CDate
           ' in the setter.
           Me.ErrorTime = Now
           Me.Title = "WeltaRo Library Data Exception"
           Me.Suggestion = "A WeltaRo Library Data Exception has been thrown.  No suggested resolution."
           Me.ExceptionType = "Unspecified"

           'Generate the Id
           GenerateId()

       End Sub

       Public Sub New(ByVal messageIn As String)
           MyBase.New(messageIn)
           'Assign class variables
           mClassName = "BrarimexDataException"
           mClassVersion = "1.0"
           mClassRelease = "a"
           mClassDescrip = "Exception class for use in the Quavatix Group WeltaRo Library."

           'Call method to initialize variables
           Initialize()

           'Assign default parameters
           Me.ErrorDate = Today
           Me.ErrorTime = Now
           Me.Title = "WeltaRo Library Data Exception"
           Me.Suggestion = "A WeltaRo Library Data Exception has been thrown.  No suggested resolution."
           Me.ExceptionType = "Unspecified"

           'Generate the Id
           GenerateId()
       End Sub

       ''' <summary>
       ''' The code must be assigned after Initialize(), because Initialize() resets mExceptionCode
       ''' to 0.
       ''' </summary>
       Public Sub New(ByVal messageIn As String, ByVal codeIn As Integer)
           MyBase.New(messageIn)
           'Assign class variables
           mClassName = "BrarimexDataException"
           mClassVersion = "1.0"
           mClassRelease = "a"
           mClassDescrip = "Exception class for use in the Quavatix Group WeltaRo Library."

           'Call method to initialize variables
           Initialize()
           'Assign Exception code
           mExceptionCode = codeIn

           'Assign default parameters
           Me.ErrorDate = Today
           Me.ErrorTime = Now
           Me.Title = "WeltaRo Library Data Exception"
           Me.Suggestion = "A WeltaRo Library Data Exception has been thrown.  No suggested resolution."
           Me.ExceptionType = "Unspecified"

           'Generate the Id
           GenerateId()
       End Sub

       ''' <summary>
       ''' InsertException uses this overload to raise its own failure with a supplied date and
       ''' time.
       ''' </summary>
       Public Sub New(ByVal messageIn As String, ByVal errorDateIn As Date, ByVal errorTimeIn As Date)
           MyBase.New(messageIn)
           'Assign class variables
           mClassName = "BrarimexDataException"
           mClassVersion = "1.0"
           mClassRelease = "a"
           mClassDescrip = "Exception class for use in the Quavatix Group WeltaRo Library."

           'Call method to initialize variables
           Initialize()

           'Assign default parameters
           Me.ErrorDate = errorDateIn
           ' errorTimeIn is a Date, but ErrorTime takes a String, so the value is converted to
           ' text and parsed back.
           Me.ErrorTime = errorTimeIn
           Me.Title = "WeltaRo Library Data Exception"
           Me.Suggestion = "A WeltaRo Library Data Exception has been thrown.  No suggested resolution."
           Me.ExceptionType = "Unspecified"

           'Generate the Id
           GenerateId()
       End Sub

       ''' <summary>
       ''' ExeptionModule, ExceptionFunction and ExceptionMiscInfo are not parameters here, so they
       ''' remain empty strings.
       ''' </summary>
       Public Sub New(ByVal messageIn As String, ByVal errorDateIn As Date, ByVal errorTimeIn As Date, ByVal titleIn As String, ByVal suggestionIn As String, ByVal excTypeIn As String)
           MyBase.New(messageIn)
           'Assign class variables
           mClassName = "BrarimexDataException"
           mClassVersion = "1.0"
           mClassRelease = "a"
           mClassDescrip = "Exception class for use in the Quavatix Group WeltaRo Library."

           'Call method to initialize variables
           Initialize()

           'Assign default parameters
           Me.ErrorDate = errorDateIn
           Me.ErrorTime = errorTimeIn
           Me.Title = titleIn
           Me.Suggestion = suggestionIn
           Me.ExceptionType = excTypeIn

           'Generate the Id
           GenerateId()
       End Sub

       Public Sub New(ByVal messageIn As String, ByVal errorDateIn As Date, ByVal errorTimeIn As Date, ByVal titleIn As String, ByVal suggestionIn As String, ByVal excTypeIn As String, ByVal codeIn As Integer)
           MyBase.New(messageIn)
           'Assign class variables
           mClassName = "BrarimexDataException"
           mClassVersion = "1.0"
           mClassRelease = "a"
           mClassDescrip = "Exception class for use in the Quavatix Group WeltaRo Library."

           'Call method to initialize variables
           Initialize()

           'Assign default parameters
           Me.ErrorDate = errorDateIn
           Me.ErrorTime = errorTimeIn
           ' This must follow Initialize(), which would otherwise reset the code to 0.
           Me.ExceptionCode = codeIn
           Me.Title = titleIn
           Me.Suggestion = suggestionIn
           Me.ExceptionType = excTypeIn

           'Generate the Id
           GenerateId()
       End Sub
       '----------------------------------------------------------------
       ' End Constructors
       '----------------------------------------------------------------

       '----------------------------------------------------------------
       ' Begin Public Properties
       '----------------------------------------------------------------
       Public Property ErrorDate() As Object
           Get
               ' This returns a culture-formatted string, not a Date, although it is typed
               ' Object.
               Return mErrorDate.ToShortDateString
           End Get
           Set(ByVal Value As Object)
               ' Any value CDate accepts can be used, including a Date or a date string.
               mErrorDate = CDate(Value)
           End Set
       End Property

       Public Property ErrorTime() As String
           Get
               ' Only the short time is exposed, so the date part and the seconds of mErrorTime
               ' are not visible to callers.
               Return mErrorTime.ToShortTimeString
           End Get
           Set(ByVal Value As String)
               ' Any string CDate can parse is accepted here. An unparsable string throws
               ' InvalidCastException.
               mErrorTime = CDate(Value)
           End Set
       End Property

       Public Property ExceptionCode() As Object
           Get
               Return mExceptionCode
           End Get
           Set(ByVal Value As Object)
               ' CInt rounds fractional values. A non-numeric value throws InvalidCastException.
               mExceptionCode = CInt(Value)
           End Set
       End Property

       Public Property Title() As String
           Get
               Return mDisplayTitle
           End Get
           Set(ByVal Value As String)
               mDisplayTitle = Value
           End Set
       End Property

       Public Property Suggestion() As String
           Get
               Return mDisplaySuggestion
           End Get
           Set(ByVal Value As String)
               mDisplaySuggestion = Value
           End Set
       End Property

       Public Property ExceptionType() As String
           Get
               Return mExceptionType
           End Get
           Set(ByVal Value As String)
               mExceptionType = Value
           End Set
       End Property

       Public Property ExeptionModule() As String
           Get
               Return mExceptionModule
           End Get
           Set(ByVal Value As String)
               mExceptionModule = Value
           End Set
       End Property

       Public Property ExceptionFunction() As String
           Get
               Return mExceptionFunction
           End Get
           Set(ByVal Value As String)
               mExceptionFunction = Value
           End Set
       End Property

       Public Property ExceptionMiscInfo() As String
           Get
               Return mExceptionMisc
           End Get
           Set(ByVal Value As String)
               mExceptionMisc = Value
           End Set
       End Property

       ''' <summary>
       ''' This is set only by GenerateId(), which every constructor calls, so a new id is made per
       ''' instance.
       ''' </summary>
       Public ReadOnly Property ExceptionId() As String
           Get
               Return mExceptionIdentifier
           End Get
       End Property
       '----------------------------------------------------------------
       ' End Public Properties
       '----------------------------------------------------------------
       '----------------------------------------------------------------
       ' Begin Public Methods
       '----------------------------------------------------------------

       Public Overridable Function LogException() As Boolean
           'Purpose:  LogException() is the method used to
           'log this instance of the exception object in
           'the exception database table.

           'Declare Variables
           Dim recExceptionDb As New BrarimexDataExceptionDb

           ' Each call builds a new BrarimexDataExceptionDb, so a failure to reach the database
           ' surfaces from that constructor as an exception.
           Return recExceptionDb.InsertException(Me)
       End Function

       '----------------------------------------------------------------
       ' End Public Methods
       '----------------------------------------------------------------
       '----------------------------------------------------------------
       ' Begin Private Methods
       '----------------------------------------------------------------
       Private Function GenerateId() As String
           'Purpose:  Generates the Exception ID.
           'The Id is a string and is generated by
           'using a random number + the sysdate + the sys time.

           'Declare Variables
           Dim intNumber As Integer

           ' This reseeds from the system timer on every call. Ids generated within the same
           ' timer tick can repeat the same number.
           Randomize()
           ' Rnd() is in [0, 1), so the result is 1 to 1000. For example, Rnd() = 0.4567 gives
           ' Int(457.7) = 457.
           intNumber = Int((1000 * Rnd()) + 1)
           ' The id is the number followed directly by the short date and short time, with no
           ' separator. Two exceptions in the same minute share an id whenever their numbers
           ' match, so uniqueness is not guaranteed.
           mExceptionIdentifier = intNumber.ToString & Today.ToShortDateString & Now.ToShortTimeString
       End Function

       '----------------------------------------------------------------
       ' End Private Methods
       '----------------------------------------------------------------
   End Class
