Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts the record fields (AES, with a fresh IV in front of each cipher text),
''' hides the user fields of the users file and generates passwords.
''' </summary>
Public Class brarimexCryptoSimple
    Private Shared ReadOnly mKey As Byte() = New Rfc2898DeriveBytes("brarimexCryptoSimple", Encoding.UTF8.GetBytes("quaroVio.Crypto"), 1000).GetBytes(32)

    Public Function Encrypt(ByVal plainText As String) As Byte()
        Using aes As Aes = Aes.Create()
            aes.Key = mKey
            aes.GenerateIV()
            Dim plainBytes As Byte() = Encoding.UTF8.GetBytes(If(plainText, ""))
            Dim cipherBytes As Byte() = aes.CreateEncryptor().TransformFinalBlock(plainBytes, 0, plainBytes.Length)
            Dim result(aes.IV.Length + cipherBytes.Length - 1) As Byte
            aes.IV.CopyTo(result, 0)
            cipherBytes.CopyTo(result, aes.IV.Length)
            Return result
        End Using
    End Function

    Public Function Decrypt(ByVal cipherText As Byte()) As String
        Using aes As Aes = Aes.Create()
            aes.Key = mKey
            Dim iv(aes.BlockSize \ 8 - 1) As Byte
            Array.Copy(cipherText, iv, iv.Length)
            aes.IV = iv
            Dim plainBytes As Byte() = aes.CreateDecryptor().TransformFinalBlock(cipherText, iv.Length, cipherText.Length - iv.Length)
            Return Encoding.UTF8.GetString(plainBytes)
        End Using
    End Function

    ''' <summary>
    ''' Rotates the printable ASCII characters by half their range, so the same call hides and
    ''' reveals a text, and what it writes stays printable.
    ''' </summary>
    Public Function SimpleCrypt(ByVal textIn As String) As String
        Dim chars As Char() = textIn.ToCharArray()
        For i As Integer = 0 To chars.Length - 1
            Dim code As Integer = AscW(chars(i))
            If code >= 33 AndAlso code <= 126 Then chars(i) = ChrW(33 + (code - 33 + 47) Mod 94)
        Next
        Return New String(chars)
    End Function

    Public Function AutoGeneratePassword(ByVal charSet As Char(), ByVal length As Integer) As String
        Dim randomBytes(length * 4 - 1) As Byte
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(randomBytes)
        End Using
        Dim password As New StringBuilder
        For i As Integer = 0 To length - 1
            password.Append(charSet(CInt(BitConverter.ToUInt32(randomBytes, i * 4) Mod CUInt(charSet.Length))))
        Next
        Return password.ToString()
    End Function
End Class
