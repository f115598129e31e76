''' <summary>
''' Keeps an ordered list of parameters on top of CollectionBase, where Add either stores a given
''' parameter or wraps a key and value in a new one. Remove and the default Item property accept
''' only indexes from zero to Count minus one and throw a plain Exception otherwise. GetParm scans
''' in insertion order and returns the first parameter whose key equals the one given, so a
''' duplicate key added later is never found; with no match it returns Nothing.
''' </summary>
Public Class BrarimexParameterCollection
    Inherits CollectionBase

    Public Sub Add(ByVal parmIn As BrarimexParameter)

        List.Add(parmIn)

    End Sub

    Public Sub Add(ByVal parmKey As String, ByVal parmValue As Object)

        Dim parmIn As New BrarimexParameter(parmKey, parmValue)
        List.Add(parmIn)

    End Sub

    Public Sub Remove(ByVal index As Integer)

        If index > Count - 1 Or index < 0 Then
            Dim myExcept As Exception
            myExcept = New Exception("The index passed to the Remove method does not exist in the Collection")
            Throw myExcept
        Else
            List.RemoveAt(index)
        End If

    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As BrarimexParameter

        Get

            If index > Count - 1 Or index < 0 Then
                Dim myExcept As Exception
                myExcept = New Exception("The index passed to the Item method does not exist in the Collection")
                Throw myExcept

            Else
                Return CType(List(index), BrarimexParameter)

            End If

        End Get

    End Property

    Public Function GetParm(ByVal parmKey As String) As BrarimexParameter
        Dim targetParm As BrarimexParameter = Nothing
        For Each nextParm As BrarimexParameter In List
            If nextParm.ParameterKey = parmKey Then
                targetParm = nextParm
                Exit For
            End If
        Next
        Return targetParm
    End Function
End Class
