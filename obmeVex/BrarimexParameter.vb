''' <summary>
''' Holds one key and value pair that is fixed at construction and read-only afterwards; the key is
''' stored as a String but exposed as Object, and the value may be any object.
''' </summary>
Public Class BrarimexParameter

    'private data store
    Private mParameterKey As String
    Private mParameterValue As Object

    'constructors
    Public Sub New(ByVal parmKeyIn As String, ByVal parmValueIn As Object)
        mParameterKey = parmKeyIn
        mParameterValue = parmValueIn
    End Sub

    Public ReadOnly Property ParameterKey() As Object
        Get
            Return mParameterKey
        End Get
    End Property

    Public ReadOnly Property ParameterValue() As Object
        Get
            Return mParameterValue
        End Get
    End Property

End Class
