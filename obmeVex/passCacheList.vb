Option Strict On
Imports System.Xml.XPath
Imports System.Security
Imports System.Security.Cryptography
Imports quaroVio

Public Class passCacheList
    Inherits CollectionBase

    Public Sub Add(ByVal passItemIn As passCache)
        Me.List.Add(passItemIn)
    End Sub

    Public Sub AddAt(ByVal pcIn As passCache, ByVal indexIn As Integer)
        Me.List.Insert(indexIn, pcIn)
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
        As passCache
        Get
            ' Check to see if there is an item at the supplied index.
            If index > Me.Count - 1 Or index < 0 Then
                Dim ex As New Exception( _
                    "The index passed to the Item method does not exist in the Collection")
                Throw ex
            Else
                ' The index exists, return it.
                Return CType(Me.List(index), passCache)
            End If

        End Get
    End Property

    Public Function Find(ByVal searchStrIn As String, ByVal propName As String) As PassCacheList
        ' Function returns a list, it will contain only those items in the current object that match the filter
        ' supplied by the user.
        Dim listOut As New PassCacheList
        ' Loop the current list object and to see if it matches the filter
        For Each brarimexItem As passCache In Me.List
            If StringCompare(CStr(CallByName(brarimexItem, propName, CallType.Get)).ToLower, searchStrIn.ToLower) = True Then
                listOut.Add(brarimexItem)
            End If
        Next brarimexItem
        '- finished, return the list that was built.
        Return listOut
    End Function

    Private Function StringCompare(ByVal searchIn As String, ByVal searchFor As String) As Boolean
        ' Return False so that it can be worked backwards from if possible....
        Dim result As Boolean = False
        ' For other types, just like security systems, start with 'false' and work back...
        Dim intResult As Integer = 0
        intResult = InStr(searchIn, searchFor)
        If intResult > 0 Then
            result = True
        End If
        Return result
    End Function
End Class
