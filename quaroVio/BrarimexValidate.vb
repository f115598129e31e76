' Holds one validation or error entry: its code, description, suggested solution, module, process
' and free text. Each entry is stamped with the date and time when the object is made. It can be
' shown as XML or as text, and Persist writes it once to the database by sending the fields as
' stored-procedure parameters through BrarimexDbAccess. The key returned by a successful insert is
' kept, and from then on Persist declines to write again.
Imports WeltaRo

Public Class BrarimexValidate
#Region "  Member Variables  "
    ''' <summary>
    ''' Stays 0 until Persist succeeds; any other value means the entry is already stored.
    ''' </summary>
    Private mValidationKey As Long
    Private mErrorCode As Long
    Private mErrorDescription As String
    Private mSuggestedSolution As String
    Private mModuleId As Integer
    Private mProcess As String
    Private mErrorDate As Date
    Private mErrorTime As String
    Private mErrorOtherInfo As String
#End Region '  Member Variables  '

#Region "  Constructor  "
    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Initialize runs first so the date and time stamps and the 0 key are set, then the supplied
    ''' values overwrite the rest.
    ''' </summary>
    Public Sub New(ByVal errorCodeIn As Long, ByVal errorDescrip As String, ByVal suggestedSolution As String, ByVal moduleId As Integer, ByVal process As String, ByVal otherInfo As String)
        Initialize()
        mErrorCode = errorCodeIn
        mErrorDescription = errorDescrip
        mSuggestedSolution = suggestedSolution
        mModuleId = moduleId
        mProcess = process
        mErrorOtherInfo = otherInfo
    End Sub
#End Region '  Constructor  '

#Region "  Sub to initialize member variables  "
    Private Sub Initialize()
        mValidationKey = 0
        mErrorCode = 0
        mErrorDescription = ""
        mSuggestedSolution = ""
        mModuleId = 0
        mProcess = ""
        ' Formatting to a short date and parsing it back drops the time of day, so the field holds
        ' midnight of the current day.
        mErrorDate = CDate(Today.ToShortDateString)
        ' The short time format drops seconds, e.g. 14:05:37 is stored as 14:05 or 2:05 PM
        ' depending on the current culture.
        mErrorTime = Now.ToShortTimeString
        mErrorOtherInfo = ""
    End Sub
#End Region '  Sub to initialize member variables  '

#Region "  Utilities  "
    ''' <summary>
    ''' Embedded expressions are placed as element text, so characters such as &lt; and &amp; in the
    ''' strings are escaped in the output; the XML is returned as a string typed as Object.
    ''' </summary>
    Public Function GetXml() As Object
        Dim xml = <BrarimexValidate>
                      <ValidationKey><%= mValidationKey %></ValidationKey>
                      <ErrorCode><%= mErrorCode %></ErrorCode>
                      <ErrorDescription><%= mErrorDescription %></ErrorDescription>
                      <SuggestedSolution><%= mSuggestedSolution %></SuggestedSolution>
                      <ModuleId><%= mModuleId %></ModuleId>
                      <Process><%= mProcess %></Process>
                      <ErrorDate><%= mErrorDate.ToShortDateString %></ErrorDate>
                      <ErrorTime><%= mErrorTime %></ErrorTime>
                      <ErrorOtherInfo><%= mErrorOtherInfo %></ErrorOtherInfo>
                  </BrarimexValidate>
        Return xml.ToString()
    End Function

    Public Overrides Function ToString() As String
        ' A code of 0 or below, including the value left by Initialize, yields the fixed message
        ' instead of the details.
        If mErrorCode > 0 Then
            Return mErrorCode & " " & mErrorDate & " - " & mErrorTime & " " & mErrorDescription
        Else
            Return "Validate - No Error Code found"
        End If
    End Function
#End Region '  Utilities  '

#Region "  Error Properties  "
    ''' <summary>
    ''' The code is held as Long but exposed as Integer, so a stored value outside the Integer range
    ''' makes the getter throw OverflowException.
    ''' </summary>
    Public Property ErrorCode() As Integer
        Get
            Return CInt(mErrorCode)
        End Get
        Set(ByVal Value As Integer)
            mErrorCode = Value
        End Set
    End Property

    Public Property ErrorDate() As Date
        Get
            Return mErrorDate
        End Get
        Set(ByVal Value As Date)
            mErrorDate = CDate(Value.ToShortDateString)
        End Set
    End Property

    Public Property ErrorDescription() As String
        Get
            Return mErrorDescription
        End Get
        Set(ByVal Value As String)
            mErrorDescription = Value
        End Set
    End Property

    Public Property ErrorOtherInfo() As String
        Get
            Return mErrorOtherInfo
        End Get
        Set(ByVal Value As String)
            mErrorOtherInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' Parsing the stored short time string gives a Date with that time on the default date and
    ''' with no seconds.
    ''' </summary>
    Public Property ErrorTime() As Date
        Get
            Return CDate(mErrorTime)
        End Get
        Set(ByVal Value As Date)
            mErrorTime = Value.ToShortTimeString
        End Set
    End Property

    ''' <summary>
    ''' Same text as ToString, but built whatever the code is, e.g. code 0 still gives "0 " followed
    ''' by the date, time and description.
    ''' </summary>
    Public ReadOnly Property ErrorString() As String
        Get
            Return mErrorCode & " " & mErrorDate & " - " & mErrorTime & " " & mErrorDescription
        End Get
    End Property

    ''' <summary>
    ''' Each label is followed directly by its value, e.g. code 42 gives the line "Error Code42",
    ''' and every line ends with vbCrLf.
    ''' </summary>
    Public ReadOnly Property FormattedErrorString() As String
        Get
            Dim strError As String
            strError = "Error Encountered:" & vbCrLf
            strError &= "*************************" & vbCrLf
            strError &= "Error Code" & mErrorCode & vbCrLf
            strError &= "Error Date" & mErrorDate & vbCrLf
            strError &= "Error Time" & mErrorTime & vbCrLf
            strError &= "Error Description" & mErrorDescription & vbCrLf
            Return strError
        End Get
    End Property

    Public Property ModuleId() As Integer
        Get
            Return mModuleId
        End Get
        Set(ByVal Value As Integer)
            mModuleId = Value
        End Set
    End Property

    Public Property Process() As String
        Get
            Return mProcess
        End Get
        Set(ByVal Value As String)
            mProcess = Value
        End Set
    End Property

    Public Property SuggestedSolution() As String
        Get
            Return mSuggestedSolution
        End Get
        Set(ByVal Value As String)
            mSuggestedSolution = Value
        End Set
    End Property
#End Region '  Error Properties  '

#Region "  Database Interaction  "
    Public Function Persist() As Boolean
        Dim ret As Boolean = False
        Dim db As BrarimexDbAccess
        Dim dbMgr As WeltaRoMgr

        ' Only a new entry is inserted; once a key is stored, the method returns False without
        ' touching the database.
        If mValidationKey = 0 Then
            Dim parmList As New BrarimexDbParmList
            parmList.Add(New BrarimexDbParm("@validationKey", mValidationKey))
            parmList.Add(New BrarimexDbParm("@errorCode", mErrorCode))
            parmList.Add(New BrarimexDbParm("@moduleId", mModuleId))
            parmList.Add(New BrarimexDbParm("@errorDescription", mErrorDescription))
            parmList.Add(New BrarimexDbParm("suggestedSolution", mSuggestedSolution))
            parmList.Add(New BrarimexDbParm("@process", mProcess))
            parmList.Add(New BrarimexDbParm("@errorDate", mErrorDate))
            parmList.Add(New BrarimexDbParm("@errorTime", mErrorTime))
            parmList.Add(New BrarimexDbParm("@otherInfo", mErrorOtherInfo))
            dbMgr = WeltaRoMgr.GetDatabaseObject
            db = New BrarimexDbAccess
            Dim dbXfer As New BrarimexDbXfer
            dbXfer.DatabaseMgr = dbMgr
            ' Written to the crmv2 database through spBrarimexInsertValidation; on this path the
            ' key parameter is always sent as 0.
            dbXfer.DatabaseName = "crmv2"
            dbXfer.ParmList = parmList
            ' The key is read from ReturnValue only when Insert reports success; otherwise the key
            ' stays 0 and a later call tries the insert again.
            If db.Insert(dbXfer, "spBrarimexInsertValidation", False, "") Then
                mValidationKey = CLng(db.ReturnValue)
                ret = True
            End If
        Else
            '  not configured to perform updates at this time  '
            ret = False
        End If

        Return ret
    End Function
#End Region
End Class
