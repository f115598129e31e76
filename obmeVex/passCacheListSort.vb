Imports System.Xml.XPath
Imports System.Security
Imports System.Security.Cryptography
Imports quaroVio

Public Class passCacheListSort

    ''' <summary>
    ''' Reorders the list in place by the named property, compared as lower-case text. Whenever an
    ''' item is greater than the one after it, it is removed and appended to the end, and passes
    ''' repeat until one makes no move. For example, "b","a","c" becomes "a","c","b" at i = 0 and
    ''' "a","b","c" at i = 1; a second pass then changes nothing and the loop ends.
    ''' </summary>
    Public Sub SortPassCacheCollection(ByVal List As passCacheList, ByVal propName As String)
        Dim i As Integer
        Dim temp As Object
        Dim changed As Boolean = True
        Do While changed
            changed = False
            i = 0
            Do While i < List.Count - 1
                If CStr(CallByName(List(i), propName, CallType.Get)).ToLower > CStr(CallByName(List(i + 1), propName, CallType.Get)).ToLower Then
                    temp = List(i)
                    List.Remove(i)
                    List.Add(CType(temp, passCache))
                    changed = True
                End If
                i = i + 1
            Loop
        Loop
    End Sub

    Public Sub SortCategoryCollection(ByVal List As passCacheCategoryList, ByVal propName As String)
        Dim i As Integer
        Dim temp As Object
        Dim changed As Boolean = True
        Do While changed
            changed = False
            i = 0
            Do While i < List.Count - 1
                ' Both sides are Object values from CallByName, so the comparison is late bound. A
                ' numeric property such as CategoryId compares as numbers and a text property as
                ' strings, without the lower-casing used for pass cache items.
                If CallByName(List(i), propName, CallType.Get) > CallByName(List(i + 1), propName, CallType.Get) Then
                    temp = List(i)
                    List.Remove(i)
                    List.Add(CType(temp, passCacheCategory))
                    changed = True
                End If
                i = i + 1
            Loop
        Loop
    End Sub

    Public Sub SortUserCollection(ByVal List As passCacheUserList, ByVal propName As String)
        Dim i As Integer
        Dim temp As Object
        Dim changed As Boolean = True
        Do While changed
            changed = False
            i = 0
            Do While i < List.Count - 1
                If CallByName(List(i), propName, CallType.Get) > CallByName(List(i + 1), propName, CallType.Get) Then
                    temp = List(i)
                    List.Remove(i)
                    List.Add(CType(temp, passCacheUser))
                    changed = True
                End If
                i = i + 1
            Loop
        Loop
    End Sub

End Class
