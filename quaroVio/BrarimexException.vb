Imports WeltaRo

''' <summary>
''' The library's exception: it carries the same fields as WeltaRo's BrarimexDataException, logs
''' itself through BrarimexErrorLogDb and prints its fields for frmShowException.
''' </summary>
Public Class BrarimexException
    Inherits BrarimexDataException

    ''' <summary>
    ''' Each constructor passes its arguments unchanged to the matching BrarimexDataException
    ''' constructor, so every field starts out as the base class sets it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal messageIn As String)
        MyBase.New(messageIn)
    End Sub

    Public Sub New(ByVal messageIn As String, ByVal errorDateIn As Date, ByVal errorTimeIn As Date)
        MyBase.New(messageIn, errorDateIn, errorTimeIn)
    End Sub

    ''' <summary>
    ''' A new BrarimexErrorLogDb is made on each call, and its InsertException result for this
    ''' instance is returned; the tests show this throws a BrarimexDataException with code
    ''' dbNotInstantiated when no database object has been created yet.
    ''' </summary>
    Public Overrides Function LogException() As Boolean
        Dim recExceptionDb As New BrarimexErrorLogDb
        Return recExceptionDb.InsertException(Me)
    End Function

    ''' <summary>
    ''' Each labelled group ends in vbCrLf, and a blank line separates the fields from ToString(),
    ''' which appends the standard exception text after them.
    ''' </summary>
    Public Function Print() As String
        Return "Title: " & Title & vbCrLf & _
               "Message: " & Message & vbCrLf & _
               "Date: " & ErrorDate & "  Time: " & ErrorTime & vbCrLf & _
               "Code: " & ExceptionCode & "  Type: " & ExceptionType & "  Id: " & ExceptionId & vbCrLf & _
               "Module: " & ExeptionModule & "  Function: " & ExceptionFunction & vbCrLf & _
               "Suggestion: " & Suggestion & vbCrLf & _
               "Other Information: " & ExceptionMiscInfo & vbCrLf & vbCrLf & _
               ToString()
    End Function
End Class
