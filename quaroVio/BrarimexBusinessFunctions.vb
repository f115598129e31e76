' Converts database column values into .NET values and checks input strings against fixed
' regular-expression formats. The two CheckForNull overloads turn DBNull into either an empty
' string or, in the typed form, Nothing. Each validation function returns True only when its
' pattern fits the whole string, or, for web sites, just its start. No state is kept, so the
' functions can be called in any order.
Option Strict On
Option Explicit On 
Imports System.Text.RegularExpressions

Public Module BrarimexBusinessFunctions
    Public Function CheckForNull(ByVal dataValue As Object) As String
        If dataValue IsNot DBNull.Value Then
            Return CStr(dataValue).ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' dataType is compared in lower case, so "Integer" and "INTEGER" both take the CInt branch,
    ''' "date" and "datetime" both use CDate, and an unknown name returns the value unchanged; a
    ''' DBNull value skips the Select and the function returns Nothing.
    ''' </summary>
    Public Function CheckForNull(ByVal dataValue As Object, ByVal dataType As String) As Object
        If dataValue IsNot DBNull.Value Then
            Select Case dataType.ToLower
                Case "string"
                    Return CStr(dataValue).ToString
                Case "integer"
                    Return CInt(dataValue)
                Case "double"
                    Return CDbl(dataValue)
                Case "boolean"
                    Return CBool(dataValue)
                Case "date"
                    Return CDate(dataValue)
                Case "datetime"
                    Return CDate(dataValue)
                Case Else
                    Return dataValue
            End Select
        End If
    End Function

    ' **************************
    ' * Validation Functions
    ' **************************
    Public Function IsValidEmail(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
    End Function

    Public Function IsValidWebSite(ByVal strIn As String) As Boolean
        Dim bFlag As Boolean = False
        If Regex.IsMatch(strIn, "^https?://([\w-]+\.)+[\w-]+(/[\w- ./?%=]*)?") Or Regex.IsMatch(strIn, "^([\w-]+\.)+[\w-]+(/[\w- ./?%=]*)?") Then bFlag = True
        Return bFlag
    End Function

    Public Function IsValidPhoneNumber(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^((\(\d{3}\) ?)|(\d{3}-))?\d{3}-\d{4}$")
    End Function

    Public Function IsValidTaxId(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^\d{2}-\d{7}$")
    End Function

    Public Function IsValidSsn(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^\d{3}-\d{2}-\d{4}$")
    End Function

    Public Function IsValidZipCode(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^\d{5}(-\d{4})?$")
    End Function
End Module
