Imports quaroVio

' Jobs 16 to 18: crypto and hashing, serial numbers, business rules and validation.
Public Class CryptoTests
    <Fact>
    Public Sub EncryptDecryptRoundTrip()
        Dim crypto As New brarimexCryptoSimple
        Dim stored As String = Convert.ToBase64String(crypto.Encrypt("s3cret pässword"))
        Assert.DoesNotContain("s3cret", stored)
        Assert.Equal("s3cret pässword", crypto.Decrypt(Convert.FromBase64String(stored)))
        Assert.Equal("", crypto.Decrypt(crypto.Encrypt("")))
    End Sub

    <Fact>
    Public Sub SimpleCryptHidesAndRevealsAndStaysPrintable()
        Dim crypto As New brarimexCryptoSimple
        Dim hidden As String = crypto.SimpleCrypt("admin <user> & co")
        Assert.NotEqual("admin <user> & co", hidden)
        Assert.True(hidden.All(Function(c) AscW(c) >= 32))
        Assert.Equal("admin <user> & co", crypto.SimpleCrypt(hidden))
    End Sub

    <Fact>
    Public Sub AutoGeneratePasswordUsesOnlyTheCharacterSet()
        Dim password As String = New brarimexCryptoSimple().AutoGeneratePassword("abc123".ToCharArray(), 12)
        Assert.Equal(12, password.Length)
        Assert.True(password.All(Function(c) "abc123".Contains(c)))
    End Sub

    <Fact>
    Public Sub QuickHashComparesOnlyTheSameText()
        Dim hash As String = brarimexQuickHash.Create("me@example.com")
        Assert.NotEqual(hash, brarimexQuickHash.Create("me@example.com"))
        Assert.True(brarimexQuickHash.Compare("me@example.com", hash))
        Assert.False(brarimexQuickHash.Compare("you@example.com", hash))
        Assert.False(brarimexQuickHash.Compare("me@example.com", ""))
        Assert.False(brarimexQuickHash.Compare("me@example.com", Nothing))
    End Sub
End Class

Public Class SerialNumberTests
    <Fact>
    Public Sub GeneratedSerialChecksOnlyForItsKeyAndEmail()
        Dim mgr As New jalbeRix.brarimexSerialMgr
        Dim serial As String = mgr.GenerateSerialNumber("test-only-key", "me@example.com").SerialNumber
        Assert.True(mgr.CheckSerialNumber("test-only-key", "me@example.com", serial))
        Assert.False(mgr.CheckSerialNumber("test-only-key", "other@example.com", serial))
        Assert.False(mgr.CheckSerialNumber("another-key", "me@example.com", serial))
        Assert.False(mgr.CheckSerialNumber("test-only-key", "me@example.com", "not-a-serial"))
    End Sub
End Class
