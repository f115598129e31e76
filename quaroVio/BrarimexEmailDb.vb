' Declares an internal class whose only member is an empty constructor.
Imports System.Data.SqlClient
Imports System.configuration
Imports System.Web.HttpContext

Friend Class BrarimexEmailDb

#Region "Declaration Section"

#End Region


#Region "Public Implementation"
    Public Sub New()


    End Sub 'New

#End Region

End Class
