Imports quaroVio

' Jobs 16 to 18: crypto and hashing, serial numbers, business rules and validation.
Public Class CryptoTests
    <Fact>
    Public Sub EncryptDecryptRoundTrip()
        ' Encrypt gives bytes, so they are kept as Base64 text to check that the plain word never
        ' shows in the stored form. Decoding and decrypting must give the text back with its ä
        ' intact, and an empty string must come back empty rather than fail.
        Dim crypto As New brarimexCryptoSimple
        Dim stored As String = Convert.ToBase64String(crypto.Encrypt("s3cret pässword"))
        Assert.DoesNotContain("s3cret", stored)
        Assert.Equal("s3cret pässword", crypto.Decrypt(Convert.FromBase64String(stored)))
        Assert.Equal("", crypto.Decrypt(crypto.Encrypt("")))
    End Sub

    <Fact>
    Public Sub SimpleCryptHidesAndRevealsAndStaysPrintable()
        Dim crypto As New brarimexCryptoSimple
        ' Running SimpleCrypt on its own output restores the input, so the same call both hides
        ' and reveals. Every hidden character must be at code 32 or above, so no control
        ' characters appear even when the input holds <, > and &.
        Dim hidden As String = crypto.SimpleCrypt("admin <user> & co")
        Assert.NotEqual("admin <user> & co", hidden)
        Assert.True(hidden.All(Function(c) AscW(c) >= 32))
        Assert.Equal("admin <user> & co", crypto.SimpleCrypt(hidden))
    End Sub

    <Fact>
    Public Sub AutoGeneratePasswordUsesOnlyTheCharacterSet()
        ' A six-character set and a length of 12 mean characters must repeat; only the length and
        ' each character's membership in the set are checked, not how they are spread.
        Dim password As String = New brarimexCryptoSimple().AutoGeneratePassword("abc123".ToCharArray(), 12)
        Assert.Equal(12, password.Length)
        Assert.True(password.All(Function(c) "abc123".Contains(c)))
    End Sub

    <Fact>
    Public Sub QuickHashComparesOnlyTheSameText()
        ' Two hashes of the same text differ, so hashes can't be matched by string equality and
        ' must go through Compare. Compare also answers False for an empty or Nothing hash instead
        ' of failing.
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
        ' The serial is bound to both the key and the email: changing either one, or giving text
        ' that is no serial at all, makes the check fail.
        Dim serial As String = mgr.GenerateSerialNumber("test-only-key", "me@example.com").SerialNumber
        Assert.True(mgr.CheckSerialNumber("test-only-key", "me@example.com", serial))
        Assert.False(mgr.CheckSerialNumber("test-only-key", "other@example.com", serial))
        Assert.False(mgr.CheckSerialNumber("another-key", "me@example.com", serial))
        Assert.False(mgr.CheckSerialNumber("test-only-key", "me@example.com", "not-a-serial"))
    End Sub
End Class

Public Class BusinessRuleTests
    <Fact>
    Public Sub CheckForNullTurnsDbNullIntoEmptyOrNothing()
        ' Without a type name, DBNull gives "" and other values give their text. With one,
        ' "Integer" gives 12, the upper-case "DATE" still gives a date, an unknown name such as
        ' "other" gives a number equal to 2.5, and DBNull gives Nothing.
        Assert.Equal("", CheckForNull(DBNull.Value))
        Assert.Equal("12", CheckForNull(12))
        Assert.Equal(12, CheckForNull("12", "Integer"))
        Assert.Equal(#1/2/2020#, CheckForNull("2020-01-02", "DATE"))
        Assert.Equal(2.5, CheckForNull("2.5", "other"))
        Assert.Null(CheckForNull(DBNull.Value, "string"))
    End Sub

    <Fact>
    Public Sub ValidChecksAcceptAndRefuse()
        ' Each check needs the whole text to fit: a trailing letter, missing dashes, a phone
        ' number inside a sentence, four or six zip digits, and a dot that is not part of a host
        ' name are all refused.
        Assert.True(IsValidEmail("joe.public@example.com"))
        Assert.False(IsValidEmail("joe.public@"))
        Assert.True(IsValidTaxId("12-3456789"))
        Assert.False(IsValidTaxId("12-3456789x"))
        Assert.True(IsValidSsn("123-45-6789"))
        Assert.False(IsValidSsn("123456789"))
        Assert.True(IsValidPhoneNumber("(555) 123-4567"))
        Assert.False(IsValidPhoneNumber("5551234"))
        Assert.False(IsValidPhoneNumber("call 555-123-4567 today"))
        Assert.True(IsValidZipCode("12345-6789"))
        Assert.False(IsValidZipCode("1234"))
        Assert.False(IsValidZipCode("123456"))
        Assert.True(IsValidWebSite("www.example.com"))
        Assert.True(IsValidWebSite("https://www.example.com/login"))
        Assert.False(IsValidWebSite("example"))
        Assert.False(IsValidWebSite("Meet at 5.30"))
    End Sub

    <Fact>
    Public Sub ValidationListCarriesFormattedErrorsAndXml()
        Dim list As New BrarimexValidationList
        list.Add(New BrarimexValidate(1001, "Invalid email address.", "Check it", 3, "Save", "wizard"))
        ' "Error Code" is followed straight by the number with no space between them.
        Assert.Contains("Error Code1001", list(0).FormattedErrorString)
        Assert.Contains("Invalid email address.", list(0).FormattedErrorString)
        ' GetXml gives XML text with ErrorCode and SuggestedSolution elements that carry the
        ' constructor's values.
        Dim xml = XElement.Parse(CStr(list(0).GetXml()))
        Assert.Equal("1001", xml.<ErrorCode>.Value)
        Assert.Equal("Check it", xml.<SuggestedSolution>.Value)
        ' xUnit's Throws wants that exact type, so reading past the single entry raises a plain
        ' Exception, not an index exception.
        Assert.Throws(Of Exception)(Function() list(1))
        Assert.Equal("Validate - No Error Code found", New BrarimexValidate().ToString())
    End Sub
End Class
