Option Strict On

Imports System.Xml.XPath
Imports System.Security
Imports System.Security.Cryptography
Imports quaroVio

''' <summary>
''' A typed wrapper over CollectionBase holding passCacheUser items. Add does no null or duplicate
''' check, while Remove and Item reject an index outside 0 to Count - 1 with a plain Exception; for
''' a list of 3 items, index 3 or -1 throws.
''' </summary>
Public Class passCacheUserList
    Inherits CollectionBase

    Public Sub Add(ByVal userIn As passCacheUser)
        Me.List.Add(userIn)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index > Me.Count - 1 Or index < 0 Then
            Dim ex As New Exception( _
                "The index passed to the Remove method does not exist in the Collection")
            Throw ex
        Else
            ' The index exists, delete it.
            Me.List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) _
        As passCacheUser
        Get
            ' Check to see if there is an item at the supplied index.
            If index > Me.Count - 1 Or index < 0 Then
                Dim ex As New Exception( _
                    "The index passed to the Item method does not exist in the Collection")
                Throw ex
            Else
                ' The index exists, return it.
                Return CType(Me.List(index), passCacheUser)
            End If

        End Get
    End Property

End Class

''' <summary>
''' Represents one application user. Constructing with an id loads that user's row, and Persist and
''' Delete pass the whole object to a new passCacheMgr.
''' </summary>
Public Class passCacheUser


    Private mUserId As Integer
    Private mUserLogon As String
    Private mUserFullName As String
    ''' <summary>
    ''' Unlike the other fields, this is typed Object and the setter stores the value without
    ''' conversion. It holds whatever was assigned, or the string returned by SimpleCrypt in Load.
    ''' </summary>
    Private mUserPassword As Object

    Public Sub New()
        Initialize()
    End Sub

    Public Sub New(ByVal userIdIn As Integer)
        Initialize()
        mUserId = userIdIn
        Load()
    End Sub

    Private Sub Initialize()
        mUserId = 0
        mUserLogon = ""
        mUserFullName = ""
        mUserPassword = ""
    End Sub

    Public Property UserId() As Object
        Get
            Return mUserId
        End Get
        Set(ByVal Value As Object)
            mUserId = CInt(Value)
        End Set
    End Property
    Public Property UserLogon() As Object
        Get
            Return mUserLogon
        End Get
        Set(ByVal Value As Object)
            mUserLogon = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes the full-name field; the log-on name is in UserLogon.
    ''' </summary>
    Public Property UserName() As Object
        Get
            Return mUserFullName
        End Get
        Set(ByVal Value As Object)
            mUserFullName = CStr(Value)
        End Set
    End Property

    Public Property UserPassword() As Object
        Get
            Return mUserPassword
        End Get
        Set(ByVal Value As Object)
            mUserPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Any non-zero id is accepted, negative ones included, and zero throws. When no row is found,
    ''' the fields stay at their Initialize defaults and no error is raised.
    ''' </summary>
    Private Sub Load()
        Dim crypto As New brarimexCryptoSimple
        If mUserId <> 0 Then
            Dim dsTemp As DataSet
            Dim PcMgr As New passCacheMgr
            dsTemp = PcMgr.GetPassCacheUser(mUserId)
            If dsTemp.Tables(0).Rows.Count > 0 Then
                '  Row found, load it
                mUserId = CInt(dsTemp.Tables(0).Rows(0).Item("userId"))
                ' Each text column goes through SimpleCrypt before being stored. CStr of a DBNull
                ' column value throws InvalidCastException, so every column must hold a value.
                mUserLogon = crypto.SimpleCrypt(CStr(dsTemp.Tables(0).Rows(0).Item("userLogon")))
                mUserFullName = crypto.SimpleCrypt(CStr(dsTemp.Tables(0).Rows(0).Item("userFullname")))
                mUserPassword = crypto.SimpleCrypt(CStr(dsTemp.Tables(0).Rows(0).Item("userPassword")))
            End If
        Else
            Dim ex As New BrarimexException("Cannot load a User without the User Id - Contact System Support")
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Always returns an empty list, so Persist always goes on to the save.
    ''' </summary>
    Public Function Validate() As BrarimexValidationList
        Dim validateList As New BrarimexValidationList
        Return validateList
    End Function

    Public Function Persist() As Boolean
        Dim result As Boolean = False
        Dim validateResult As BrarimexValidationList = Validate()
        If validateResult.Count = 0 Then
            ' We can save
            Dim mgr As New passCacheMgr
            result = mgr.SavePassCacheUserRecord(Me)
        End If
        Return result
    End Function

    Public Function Delete() As Integer
        ' Alright, we have a 3 part system here....
        ' If the delete fails, then the return value is 2
        ' If the user is in use, then the return value is 1
        ' If it was deleted, then the return value is zero.
        Dim mgr As New passCacheMgr
        ' The DeleteResults value converts to 0, 1 or 2 in enum order, matching Deleted,
        ' NotDeletedForeignKey and NotDeletedDbError.
        Return CInt(mgr.DeletePassCacheUser(Me))
    End Function

End Class
