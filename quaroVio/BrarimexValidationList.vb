''' <summary>
''' Typed list of BrarimexValidate entries built on CollectionBase; Remove and the default Item
''' property accept only indexes from 0 to Count - 1 and throw a plain Exception for any other
''' index, so an empty list rejects every index.
''' </summary>
Public Class BrarimexValidationList
    Inherits System.Collections.CollectionBase

    Public Sub Add(ByVal aValidation As BrarimexValidate)
        List.Add(aValidation)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            Throw New System.Exception("The index passed to the Remove method does not exist in the Collection")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As BrarimexValidate
        Get
            If index > Count - 1 Or index < 0 Then
                Throw New System.Exception("The index passed to the Item method does not exist in the Collection")
            Else
                Return CType(List(index), BrarimexValidate)
            End If
        End Get
    End Property

End Class
