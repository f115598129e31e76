''' <summary>
''' One error as written to the error log by BrarimexErrorLogDb.InsertError.
''' </summary>
Public Class BrarimexError
    Public Property ErrorCode As Integer
    Public Property ErrorField As String = ""
    Public Property ErrorSuggestion As String = ""
    Public Property ErrorMessage As String = ""
End Class
