Option Strict On
Imports System.Xml.XPath
Imports System.Security
Imports System.Security.Cryptography
Imports quaroVio

''' <summary>
''' Holds one stored credential entry in memory, with its text fields kept as plain strings.
''' Decryption happens only when a row is read back in LoadDataFromDataset. Saving, loading and
''' deleting each create a new passCacheMgr for that one call.
''' </summary>
Public Class passCache
    Private mRecordId As Integer
    Private mUserId As Integer
    Private mTargetDescription As String
    Private mTargetCategory As Integer
    Private mTargetLogIn As String
    Private mTargetUserName As String
    Private mTargetPassword As String
    Private mTargetEmail As String
    Private mTargetWebSite As String
    Private mTargetFtp As String
    Private mTargetNotes As String
    Private mTargetPasswordAnswer As String

    Public Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Initialize runs before the id is set, so if Load finds no row, every other field keeps its
    ''' empty default. Construction can fail two ways: CInt throws InvalidCastException for a value
    ''' such as "abc", and Load throws for an id of 0 or less.
    ''' </summary>
    Public Sub New(ByVal recordId As Object)
        Initialize()
        mRecordId = CInt(recordId)
        Load()
    End Sub

    ''' <summary>
    ''' Both constructors call this first, so a new object starts with id 0, category 0 and all text
    ''' empty. Validate then reports it as missing a user id (1001), a description (1002) and a
    ''' password (1003).
    ''' </summary>
    Private Sub Initialize()
        mRecordId = 0
        mUserId = 0
        mTargetDescription = ""
        mTargetCategory = 0
        mTargetLogIn = ""
        mTargetUserName = ""
        mTargetPassword = ""
        mTargetEmail = ""
        mTargetWebSite = ""
        mTargetFtp = ""
        mTargetNotes = ""
        mTargetPasswordAnswer = ""
    End Sub

    ''' <summary>
    ''' Every property is typed Object but stores into a strongly typed field, so the setter
    ''' converts. CInt rounds a value like 2.5 to 2 (to even) and throws InvalidCastException for
    ''' non-numeric text.
    ''' </summary>
    Public Property RecordId() As Object
        Get
            Return mRecordId
        End Get
        Set(ByVal Value As Object)
            mRecordId = CInt(Value)
        End Set
    End Property

    Public Property UserId() As Object
        Get
            Return mUserId
        End Get
        Set(ByVal Value As Object)
            mUserId = CInt(Value)
        End Set
    End Property

    ''' <summary>
    ''' Text setters convert with CStr, so a number assigned here is stored as its string form; for
    ''' example, 42 becomes "42".
    ''' </summary>
    Public Property Description() As Object
        Get
            Return mTargetDescription
        End Get
        Set(ByVal Value As Object)
            mTargetDescription = CStr(Value)
        End Set
    End Property

    Public Property Category() As Object
        Get
            Return mTargetCategory
        End Get
        Set(ByVal Value As Object)
            mTargetCategory = CInt(Value)
        End Set
    End Property

    Public Property LogIn() As Object
        Get
            Return mTargetLogIn
        End Get
        Set(ByVal Value As Object)
            mTargetLogIn = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Held as plain text in memory; only the stored form read in LoadDataFromDataset is encrypted.
    ''' </summary>
    Public Property Password() As Object
        Get
            Return mTargetPassword
        End Get
        Set(ByVal Value As Object)
            mTargetPassword = CStr(Value)
        End Set
    End Property

    Public Property PasswordQuestionAnswer() As Object
        Get
            Return mTargetPasswordAnswer
        End Get
        Set(ByVal Value As Object)
            mTargetPasswordAnswer = CStr(Value)
        End Set
    End Property

    Public Property UserName() As Object
        Get
            Return mTargetUserName
        End Get
        Set(ByVal Value As Object)
            mTargetUserName = CStr(Value)
        End Set
    End Property

    Public Property Email() As Object
        Get
            Return mTargetEmail
        End Get
        Set(ByVal Value As Object)
            mTargetEmail = CStr(Value)
        End Set
    End Property

    Public Property WebSite() As Object
        Get
            Return mTargetWebSite
        End Get
        Set(ByVal Value As Object)
            mTargetWebSite = CStr(Value)
        End Set
    End Property

    Public Property Notes() As Object
        Get
            Return mTargetNotes
        End Get
        Set(ByVal Value As Object)
            mTargetNotes = CStr(Value)
        End Set
    End Property

    Public Property Ftp() As Object
        Get
            Return mTargetFtp
        End Get
        Set(ByVal Value As Object)
            mTargetFtp = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Returns only the description; GetDisplayStringPlusUserId adds the log-in when one is set.
    ''' </summary>
    Public ReadOnly Property GetDisplayString() As Object
        Get
            Return mTargetDescription
        End Get
    End Property

    Public ReadOnly Property GetDisplayStringPlusUserId() As Object
        Get
            ' Any non-empty log-in compares greater than the empty string. For description "Bank"
            ' and log-in "abc" the result is "Bank (Id: abc)", while an empty log-in gives just
            ' "Bank".
            If mTargetLogIn > "" Then
                Return mTargetDescription & " (Id: " & mTargetLogIn & ")"
            Else
                Return mTargetDescription
            End If
        End Get
    End Property

    ''' <summary>
    ''' Checks every rule and collects one item per failure rather than stopping at the first. An
    ''' entry missing both description and password comes back with two items (codes 1002 and 1003).
    ''' An empty list means the entry may be saved, which Persist relies on.
    ''' </summary>
    Public Function Validate() As BrarimexValidationList
        Dim validateList As New BrarimexValidationList
        ' Check User Id is Valid Number Data
        If Not IsNumeric(mUserId) Then
            Dim validateItem As New BrarimexValidate
            validateItem.ErrorCode = 1000
            ' Round-tripping through the short date string drops the time of day. The short time
            ' string on the next line drops seconds, so ErrorTime holds only hours and minutes.
            validateItem.ErrorDate = CDate(Date.Today.ToShortDateString)
            validateItem.ErrorTime = CDate(Date.Now.ToShortTimeString)
            validateItem.ErrorDescription = "User Id must be numeric.  System Support Issue."
            validateItem.ErrorOtherInfo = "The user id passed into the passCache object is not numeric."
            validateItem.Process = "passCache.Validate()"
            validateItem.SuggestedSolution = "This is a system error situation and must be communicated to the system support team."
            validateList.Add(validateItem)
        ElseIf mUserId = 0 Then
            Dim validateItem As New BrarimexValidate
            validateItem.ErrorCode = 1001
            validateItem.ErrorDate = CDate(Date.Today.ToShortDateString)
            validateItem.ErrorTime = CDate(Date.Now.ToShortTimeString)
            validateItem.ErrorDescription = "User Id must be provided.  System Support Issue."
            validateItem.ErrorOtherInfo = "The user id was not provided to the passCache object."
            validateItem.Process = "passCache.Validate()"
            validateItem.SuggestedSolution = "This is a system error situation and must be communicated to the system support team."
            validateList.Add(validateItem)
        End If
        If mTargetDescription = "" Then
            Dim validateItem As New BrarimexValidate
            validateItem.ErrorCode = 1002
            validateItem.ErrorDate = CDate(Date.Today.ToShortDateString)
            validateItem.ErrorTime = CDate(Date.Now.ToShortTimeString)
            validateItem.ErrorDescription = "Description is required."
            validateItem.ErrorOtherInfo = "The Description is a required field."
            validateItem.Process = "passCache.Validate()"
            validateItem.SuggestedSolution = "Check to make sure that valid information has been entered."
            validateList.Add(validateItem)
        End If
        If mTargetPassword = "" Then
            Dim validateItem As New BrarimexValidate
            validateItem.ErrorCode = 1003
            validateItem.ErrorDate = CDate(Date.Today.ToShortDateString)
            validateItem.ErrorTime = CDate(Date.Now.ToShortTimeString)
            validateItem.ErrorDescription = "A Password is required.  If there is no password needed for the target site, then enter None or N/A."
            validateItem.ErrorOtherInfo = "The Password is a required field."
            validateItem.Process = "passCache.Validate()"
            validateItem.SuggestedSolution = "Check to make sure that valid information has been entered."
            validateList.Add(validateItem)
        End If
        ' Web site and e-mail are optional: the format checks run only when the field is
        ' non-empty, so a blank value never adds 1004 or 1005.
        If mTargetWebSite > "" Then
            If Not BrarimexBusinessFunctions.IsValidWebSite(mTargetWebSite) Then
                Dim validateItem As New BrarimexValidate
                validateItem.ErrorCode = 1004
                validateItem.ErrorDate = CDate(Date.Today.ToShortDateString)
                validateItem.ErrorTime = CDate(Date.Now.ToShortTimeString)
                validateItem.ErrorDescription = "The format of the Web Site passed to the PassCache object is invalid."
                validateItem.ErrorOtherInfo = "The string should take the form of 'www.xxx.yyy' Example: www.quavatixgroup.com"
                validateItem.Process = "passCache.Validate()"
                validateItem.SuggestedSolution = "Check to make sure that valid information has been entered."
                validateList.Add(validateItem)
            End If
        End If
        If mTargetEmail > "" Then
            If Not BrarimexBusinessFunctions.IsValidEmail(mTargetEmail) Then
                Dim validateItem As New BrarimexValidate
                validateItem.ErrorCode = 1005
                validateItem.ErrorDate = CDate(Date.Today.ToShortDateString)
                validateItem.ErrorTime = CDate(Date.Now.ToShortTimeString)
                validateItem.ErrorDescription = "The format of the Email Address passed to the PassCache object is invalid."
                validateItem.ErrorOtherInfo = "The string should take the form of 'user@company.com' Example: support@quavatixgroup.com"
                validateItem.Process = "passCache.Validate()"
                validateItem.SuggestedSolution = "Check to make sure that valid information has been entered."
                validateList.Add(validateItem)
            End If
        End If
        Return validateList
    End Function

    ''' <summary>
    ''' Runs Validate first and saves only when it returns no items. Otherwise it returns False
    ''' without saving and without passing the validation items back, so callers that need the
    ''' reasons must call Validate themselves.
    ''' </summary>
    Public Function Persist() As Boolean
        Dim result As Boolean = False
        Dim validateResult As BrarimexValidationList = Validate()
        If validateResult.Count = 0 Then
            ' We can save
            Dim mgr As New passCacheMgr
            result = mgr.SavePassCacheRecord(Me)
        End If
        Return result
    End Function

    Public Function Delete() As Boolean
        ' Deletion goes straight to the data layer with no validation, and the whole object is
        ' handed over.
        Dim mgr As New passCacheMgr
        Return mgr.DeletePassCacheRecord(Me)
    End Function

    ''' <summary>
    ''' Requires a record id above zero and throws otherwise. Returns True after copying the first
    ''' matching row into the fields, or False when no row comes back, in which case the fields keep
    ''' their current values.
    ''' </summary>
    Public Function Load() As Boolean
        Dim result As Boolean = False

        If mRecordId > 0 Then
            Dim mgr As New passCacheMgr
            Dim ds As DataSet = mgr.GetPassCacheRecord(mRecordId, "")

            ' Only row 0 of table 0 is read, so any further rows the data layer returns are
            ' ignored.
            If ds.Tables(0).Rows.Count > 0 Then
                result = True
                LoadDataFromDataset(ds)
            Else
                result = False
            End If
        Else
            Dim ex As New BrarimexException("Cannot load a PassCache object without a valid Record Id")
            Throw ex
        End If

        Return result
    End Function

    ''' <summary>
    ''' Fills every field from row 0 of table 0. The three numeric columns are read directly; each
    ''' text column is null-checked, Base64-decoded into bytes and then decrypted into its field.
    ''' </summary>
    Private Sub LoadDataFromDataset(ByVal ds As DataSet)
        Dim crypto As New brarimexCryptoSimple
        ' Load the properties from the dataset
        mRecordId = CInt(ds.Tables(0).Rows(0).Item("recKey"))
        mUserId = CInt(ds.Tables(0).Rows(0).Item("userId"))
        mTargetCategory = CInt(ds.Tables(0).Rows(0).Item("targetCategory"))
        ' And convert the db values to the class properties and decrypt them
        Dim bTargetDescription() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetDescription")))
        Dim bTargetEmail() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetEmail")))
        Dim bTargetFtp() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetFtp")))
        Dim bTargetLogIn() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetLogin")))
        ' The Notes property is filled from the column named targetComments, not targetNotes.
        Dim bTargetNotes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetComments")))
        Dim bTargetPassword() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetPassword")))
        Dim bTargetPasswordAnswer() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetPasswordAnswer")))
        Dim bTargetUserName() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetUserName")))
        Dim bTargetWebSite() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(ds.Tables(0).Rows(0).Item("targetWebSite")))
        mTargetDescription = crypto.Decrypt(bTargetDescription)
        mTargetLogIn = crypto.Decrypt(bTargetLogIn)
        mTargetPassword = crypto.Decrypt(bTargetPassword)
        mTargetUserName = crypto.Decrypt(bTargetUserName)
        mTargetEmail = crypto.Decrypt(bTargetEmail)
        mTargetWebSite = crypto.Decrypt(bTargetWebSite)
        mTargetFtp = crypto.Decrypt(bTargetFtp)
        mTargetNotes = crypto.Decrypt(bTargetNotes)
        mTargetPasswordAnswer = crypto.Decrypt(bTargetPasswordAnswer)
    End Sub

End Class
