''' <summary>
''' Typed list of BrarimexApplication items, as returned by BrarimexUtility.GetAllApplications and
''' quaroVioManager.GetSystemCollection.
''' </summary>
Public Class BrarimexApplicationCollection
    Inherits System.Collections.CollectionBase

    Public Sub Add(ByVal anApplication As BrarimexApplication)
        List.Add(anApplication)
    End Sub
End Class
