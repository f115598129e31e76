''' <summary>
''' Typed list of brarimexUser objects built on CollectionBase. Remove and the default Item property
''' accept only indexes from 0 to Count - 1 and throw otherwise, so an empty collection rejects
''' every index. The two lookups scan in insertion order and return the first user whose associate
''' key or user ID equals the argument, or Nothing when none does.
''' </summary>
Public Class BrarimexUserCollection
    Inherits System.Collections.CollectionBase

    Public Sub Add(ByVal aUser As brarimexUser)
        List.Add(aUser)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            Throw New System.Exception("The index passed to the Remove method does not exist in the Collection")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As brarimexUser
        Get
            If index > Count - 1 Or index < 0 Then
                Throw New System.Exception("The index passed to the Item method does not exist in the Collection")
            Else
                Return CType(List(index), brarimexUser)
            End If
        End Get
    End Property

    Public Function GetUserByAssocId(ByVal assocIdIn As Integer) As brarimexUser
        Dim ret As brarimexUser
        Dim usr As brarimexUser

        For Each usr In List
            If usr.AssocId = assocIdIn Then
                ret = usr
                Exit For
            End If
        Next
        Return ret
    End Function

    Public Function GetUserById(ByVal userIdIn As String) As brarimexUser
        Dim ret As brarimexUser
        Dim usr As brarimexUser

        For Each usr In List
            If usr.UserId = userIdIn Then
                ret = usr
                Exit For
            End If
        Next
        Return ret
    End Function
End Class
