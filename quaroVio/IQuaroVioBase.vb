''' <summary>
''' Read-only class name, version, release and description metadata, typed as Object.
''' </summary>
Public Interface IQuaroVioBase
    ReadOnly Property ClassName() As Object
    ReadOnly Property ClassVersion() As Object
    ReadOnly Property ClassRelease() As Object
    ReadOnly Property ClassDescription() As Object
End Interface
