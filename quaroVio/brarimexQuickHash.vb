Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Salted SHA-256 hashes: Create returns the salt and the hash in Base64, Compare checks a text
''' against such a value.
''' </summary>
Public Class brarimexQuickHash
    ''' <summary>
    ''' Count of random salt bytes at the front of every stored value; Create and Compare both rely
    ''' on it, so a change makes values made earlier fail Compare.
    ''' </summary>
    Private Const SaltLength As Integer = 8

    ''' <summary>
    ''' A new salt is drawn on each call, so hashing the same text twice gives different strings;
    ''' the Base64 holds 8 salt bytes and then the 32-byte SHA-256 digest, 40 bytes or 56
    ''' characters.
    ''' </summary>
    Public Shared Function Create(ByVal textIn As String) As String
        Dim salt(SaltLength - 1) As Byte
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(salt)
        End Using
        Return Convert.ToBase64String(HashWithSalt(textIn, salt))
    End Function

    ''' <summary>
    ''' The first 8 decoded bytes are taken back as the salt, and textIn is rehashed with it and the
    ''' Base64 strings compared; bad Base64, or a value of 8 bytes or fewer, returns False instead
    ''' of throwing.
    ''' </summary>
    Public Shared Function Compare(ByVal textIn As String, ByVal hashIn As String) As Boolean
        Dim stored As Byte()
        Try
            stored = Convert.FromBase64String(hashIn)
        Catch ex As Exception
            Return False
        End Try
        If stored.Length <= SaltLength Then Return False
        Dim salt(SaltLength - 1) As Byte
        Array.Copy(stored, salt, SaltLength)
        Return Convert.ToBase64String(HashWithSalt(textIn, salt)) = hashIn
    End Function

    ''' <summary>
    ''' A null text is hashed as empty; the salt goes before the digest in the output so that
    ''' Compare can recover it.
    ''' </summary>
    Private Shared Function HashWithSalt(ByVal textIn As String, ByVal salt As Byte()) As Byte()
        Dim textBytes As Byte() = Encoding.UTF8.GetBytes(If(textIn, ""))
        Dim salted(salt.Length + textBytes.Length - 1) As Byte
        salt.CopyTo(salted, 0)
        textBytes.CopyTo(salted, salt.Length)
        Dim hash As Byte()
        Using sha As SHA256 = SHA256.Create()
            hash = sha.ComputeHash(salted)
        End Using
        Dim result(salt.Length + hash.Length - 1) As Byte
        salt.CopyTo(result, 0)
        hash.CopyTo(result, salt.Length)
        Return result
    End Function
End Class
