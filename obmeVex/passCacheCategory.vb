Option Strict On
Imports System.Xml.XPath
Imports System.Security
Imports System.Security.Cryptography
Imports quaroVio

Public Class passCacheCategoryList
    Inherits CollectionBase

    Public Sub Add(ByVal catIn As passCacheCategory)
        Me.List.Add(catIn)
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
        As passCacheCategory
        Get
            ' Check to see if there is an item at the supplied index.
            If index > Me.Count - 1 Or index < 0 Then
                Dim ex As New Exception( _
                    "The index passed to the Item method does not exist in the Collection")
                Throw ex
            Else
                ' The index exists, return it.
                Return CType(Me.List(index), passCacheCategory)
            End If

        End Get
    End Property
End Class

Public Class passCacheCategory
    ' Private Members and Loading Code
    Private mCategoryId As Integer
    Private mCategoryDescrip As String

    Public Sub New()
        Initialize()
    End Sub

    Public Sub New(ByVal catIdIn As Integer)
        Initialize()
        mCategoryId = catIdIn
        Load()
    End Sub

    Private Sub Initialize()
        mCategoryId = 0
        mCategoryDescrip = ""
    End Sub

    Public Property CategoryId() As Object
        Get
            Return mCategoryId
        End Get
        Set(ByVal Value As Object)
            mCategoryId = CInt(Value)
        End Set
    End Property

    Public Property Category() As Object
        Get
            Return mCategoryDescrip
        End Get
        Set(ByVal Value As Object)
            mCategoryDescrip = CStr(Value)
        End Set
    End Property

    Private Sub Load()
        If mCategoryId <> 0 Then
            Dim dsTemp As DataSet
            Dim psCacheMgr As New passCacheMgr
            dsTemp = psCacheMgr.GetPassCacheCategory(mCategoryId)
            If dsTemp.Tables(0).Rows.Count > 0 Then
                '  Row found, load it
                mCategoryId = CInt(dsTemp.Tables(0).Rows(0).Item("categoryId"))
                mCategoryDescrip = CStr(dsTemp.Tables(0).Rows(0).Item("categoryDescrip"))
            End If
        Else
            Dim ex As New BrarimexException("Cannot load a Category without the Category Id - Contact System Support")
            Throw ex
        End If
    End Sub

    ' Public Methods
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
            result = mgr.SavePassCacheCategoryRecord(Me)
        End If
        Return result
    End Function

    Public Function Delete() As Integer
        ' Alright, we have a 3 part system here....
        ' If the delete fails, then the return value is 2
        ' If the category is in use, then the return value is 1
        ' If it was deleted, then the return value is zero.
        Dim mgr As New passCacheMgr
        Return CInt(mgr.DeletePassCacheCategory(Me))
    End Function

End Class
