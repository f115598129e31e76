Option Strict On
Imports Microsoft.Win32

Public Class passCacheRegistryHelper

    Public Function CreatePassCacheRegKey() As Boolean
        ' We will store reg settings in the standard HKLM:Software area for PC's and services
        ' See only reason to use this is for persistent page settings (not easy in Win32, the Registry
        ' is quite easy). If need to list users, well will figure out then...
        Dim regKey As RegistryKey
        Dim result As Boolean = True

        Try
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            regKey.CreateSubKey("The Quavatix Group\PassCache").Close()
        Catch ex As Exception
            result = False
        End Try

        If regKey IsNot Nothing Then
            regKey.Close()
        End If

        Return result
    End Function

    Public Function GetPassCacheRegKeyValue(ByVal keyNameIn As String) As String
        ' Rather than worrying about whether or not exists, just send an empty string back
        ' and assume there is nothing there....
        Dim result As String
        Dim regKey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("software\The Quavatix Group\PassCache")
        If regKey Is Nothing Then
            result = ""
        Else
            result = CStr(regKey.GetValue(keyNameIn))
            regKey.Close()
        End If

        Return result
    End Function

    Public Function SetPassCacheRegKeyValue(ByVal keyNameIn As String, ByVal keyValueIn As String) As Boolean
        '  Normally, any keys that are saved or set up will use reg_sz values so as not cause problems
        '  in the app.  Therefore this function assumes a string value will be sent in.
        '  Also defaults to creating a key if we dont find one by that name, so those calling the function
        '  should ensure that is what is wanted....
        Dim regKey As RegistryKey
        Dim result As Boolean = True

        Try
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("software\The Quavatix Group\PassCache", True)
            regKey.SetValue(keyNameIn, keyValueIn)
        Catch ex As Exception
            result = False
        End Try

        If regKey IsNot Nothing Then
            regKey.Close()
        End If

        Return result
    End Function

End Class
