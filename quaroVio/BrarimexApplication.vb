' Represents one application record (id, name, description, version, release and two dates) and
' also exposes fixed class metadata through IQuaroVioBase. The id constructor resets the fields,
' stores the id and calls Load, which reads the first row that
' BrarimexApplicationDb.GetApplication returns. Load turns DBNull columns into empty strings or
' the default Date. When no row comes back, Load throws a BrarimexException that records the date,
' time, module and a message naming the id. The parameterless constructor only resets fields; the
' setters then fill the object, and nothing here writes values back to the database.
Option Explicit On 
Option Strict On 

Imports System.Data.OleDb
Imports WeltaRo
Imports QuaroVio.BrarimexException

Public Class BrarimexApplication
    Implements QuaroVio.IQuaroVioBase

    ''' <summary>
    ''' Class metadata exposed through IQuaroVioBase. It describes this class, not the loaded
    ''' application.
    ''' </summary>
    Dim mClassName As String = "BrarimexApplication"
    Dim mClassVersion As String = "1.0"
    Dim mClassRelease As String = "a"
    Dim mClassDescrip As String = "Application (System)class for use in the Contoso Partners internal systems."

    ''' <summary>
    ''' Key used by Load for the lookup. Changing it later through the Id setter does not reload the
    ''' other fields.
    ''' </summary>
    Dim mApplicationId As Int32
    Dim mApplicationName As String
    Dim mApplicationDescrip As String
    Dim mApplicationVersion As String
    Dim mApplicationRelease As String
    ''' <summary>
    ''' Both dates hold the default Date (Date.MinValue) when unset or null in the row, so callers
    ''' cannot tell a null column from that value.
    ''' </summary>
    Dim mReleaseDate As Date
    Dim mRetireDate As Date

    ''' <summary>
    ''' Typed as Object to match IQuaroVioBase; each of these four getters returns one of the fixed
    ''' class strings above.
    ''' </summary>
    Public ReadOnly Property ClassName() As Object Implements QuaroVio.IQuaroVioBase.ClassName
        Get
            Return mClassName
        End Get
    End Property

    Public ReadOnly Property ClassVersion() As Object Implements QuaroVio.IQuaroVioBase.ClassVersion
        Get
            Return mClassVersion
        End Get
    End Property

    Public ReadOnly Property ClassRelease() As Object Implements QuaroVio.IQuaroVioBase.ClassRelease
        Get
            Return mClassRelease
        End Get
    End Property

    Public ReadOnly Property ClassDescription() As Object Implements QuaroVio.IQuaroVioBase.ClassDescription
        Get
            Return mClassDescrip
        End Get
    End Property

    Public Property Name() As String
        Get
            Name = mApplicationName
        End Get
        Set(ByVal Value As String)
            mApplicationName = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = mApplicationDescrip
        End Get
        Set(ByVal Value As String)
            mApplicationDescrip = Value
        End Set
    End Property

    Public Property Id() As Int32
        Get
            Id = mApplicationId
        End Get
        Set(ByVal Value As Int32)
            mApplicationId = Value
        End Set
    End Property

    Public Property Release() As String
        Get
            Release = mApplicationRelease
        End Get
        Set(ByVal Value As String)
            mApplicationRelease = Value
        End Set
    End Property

    Public Property Version() As String
        Get
            Version = mApplicationVersion
        End Get
        Set(ByVal Value As String)
            mApplicationVersion = Value
        End Set
    End Property

    Public Property ReleaseDate() As Date
        Get
            ReleaseDate = mReleaseDate
        End Get
        Set(ByVal Value As Date)
            mReleaseDate = Value
        End Set
    End Property

    Public Property RetireDate() As Date
        Get
            RetireDate = mRetireDate
        End Get
        Set(ByVal Value As Date)
            mRetireDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds an empty record with id 0 and no database access.
    ''' </summary>
    Sub New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Initialize runs first so any field that Load does not set keeps its default. Load throws
    ''' BrarimexException when the id has no row, so no object is returned then.
    ''' </summary>
    Sub New(ByVal applicationId As Int32)
        Initialize()
        mApplicationId = applicationId
        Load()
    End Sub

    Private Sub Initialize()
        mApplicationId = 0
        mApplicationDescrip = ""
        mApplicationVersion = ""
        mApplicationRelease = ""
        ' CType(Nothing, Date) yields the default Date, which is midnight on 1 January of year 1.
        mReleaseDate = CType(Nothing, Date)
        mRetireDate = CType(Nothing, Date)
    End Sub

    Private Sub Load()
        Dim appDb As New BrarimexApplicationDb
        ' The id is converted to text for the query, e.g. 42 becomes "42"; only the first table of
        ' the DataSet is read.
        Dim dsApp As DataSet = appDb.GetApplication(CType(mApplicationId, String))
        ' Only row 0 is used, so any extra rows for the same id are ignored.
        If dsApp.Tables(0).Rows.Count > 0 Then
            ' The DBNull test must come first because converting DBNull.Value to String with CType
            ' throws an InvalidCastException.
            If dsApp.Tables(0).Rows(0).Item("systemName") Is System.DBNull.Value Then
                mApplicationName = ""
            Else
                mApplicationName = CType(dsApp.Tables(0).Rows(0).Item("systemName"), String)
            End If
            If dsApp.Tables(0).Rows(0).Item("systemDescription") Is System.DBNull.Value Then
                mApplicationDescrip = ""
            Else
                mApplicationDescrip = CType(dsApp.Tables(0).Rows(0).Item("systemDescription"), String)
            End If
            If dsApp.Tables(0).Rows(0).Item("systemVersion") Is System.DBNull.Value Then
                mApplicationVersion = ""
            Else
                mApplicationVersion = CType(dsApp.Tables(0).Rows(0).Item("systemVersion"), String)
            End If
            If dsApp.Tables(0).Rows(0).Item("systemRelease") Is System.DBNull.Value Then
                mApplicationRelease = ""
            Else
                mApplicationRelease = CType(dsApp.Tables(0).Rows(0).Item("systemRelease"), String)
            End If
            ' The release and retire dates come from the implement and removal columns, so the
            ' property names differ from the column names.
            If dsApp.Tables(0).Rows(0).Item("systemImplementDate") Is System.DBNull.Value Then
                mReleaseDate = CType(Nothing, Date)
            Else
                ' The conversion expects the column to hold a date value and throws on anything it
                ' cannot convert.
                mReleaseDate = CType(dsApp.Tables(0).Rows(0).Item("systemImplementDate"), Date)
            End If
            If dsApp.Tables(0).Rows(0).Item("systemRemovalDate") Is System.DBNull.Value Then
                mRetireDate = CType(Nothing, Date)
            Else
                mRetireDate = CType(dsApp.Tables(0).Rows(0).Item("systemRemovalDate"), Date)
            End If
        Else
            ' Reached only when the query returns zero rows; the object is never left half-loaded
            ' in this case.
            Dim brarimexExp As New BrarimexException
            brarimexExp.ErrorDate = Today
            ' ErrorDate gets Today (date at midnight), while ErrorTime holds the full current date
            ' and time as text.
            brarimexExp.ErrorTime = CType(Now, String)
            brarimexExp.ExceptionFunction = "GetApplication"
            brarimexExp.ExeptionModule = "QuaroVio.BrarimexApplication"
            brarimexExp.Title = "Application Record Not Found"
            brarimexExp.Suggestion = "Contact Contoso IS with the provided information."
            brarimexExp.ExceptionMiscInfo = "The application id passed ( " & CType(mApplicationId, String) & " ) could not be retrieved from the systems table (tblSystem) in the Common database."
            Throw (brarimexExp)
        End If
    End Sub
End Class
