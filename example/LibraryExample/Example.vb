Imports quaroVio
Imports WeltaRo

' The libraries' public calls, once each (jobs 16 to 26), against the SQL Server stand-in in
' stubs/ started with example/seed.sql. Argument: the server, e.g. 127.0.0.1,14330
Module Example
    ''' <summary>
    ''' Runs each step in order, and args(0) is first read by the database step, so without an
    ''' argument the crypto and validation output still appears before an IndexOutOfRangeException.
    ''' </summary>
    Sub Main(ByVal args As String())
        ' Crypto, hashing and serial numbers
        Dim crypto As New brarimexCryptoSimple
        Console.WriteLine("Decrypt(Encrypt): " & crypto.Decrypt(crypto.Encrypt("my secret")))
        ' Prints the text after one SimpleCrypt and after two, so the second value can be compared
        ' with "admin".
        Console.WriteLine("SimpleCrypt: " & crypto.SimpleCrypt("admin") & " -> " & crypto.SimpleCrypt(crypto.SimpleCrypt("admin")))
        ' The characters to draw from go in as a char array, and 12 is the length asked for.
        Console.WriteLine("AutoGeneratePassword: " & crypto.AutoGeneratePassword("abcdef0123456789".ToCharArray(), 12))
        ' Compare gets the text together with the hash that Create made from that same text.
        Console.WriteLine("QuickHash Compare: " & brarimexQuickHash.Compare("text", brarimexQuickHash.Create("text")))
        Dim serialMgr As New jalbeRix.brarimexSerialMgr
        Dim serial = serialMgr.GenerateSerialNumber("example-key", "me@example.com")
        ' The key and address must match the ones given to GenerateSerialNumber for the check to
        ' be about the same serial.
        Console.WriteLine("CheckSerialNumber: " & serialMgr.CheckSerialNumber("example-key", "me@example.com", serial.SerialNumber))

        ' Business rules and validation
        Console.WriteLine("IsValidEmail: " & IsValidEmail("me@example.com") & ", CheckForNull: '" & CheckForNull(DBNull.Value) & "'")
        Dim validation As New BrarimexValidate(1001, "Invalid email address.", "Check the address.", 1, "Example", "")
        Console.WriteLine(validation.FormattedErrorString & validation.GetXml())

        ' The database catalogue and connections
        WeltaRoMgr.CreateLocalDatabaseObject(100, "jboss", args(0))
        ' The object is fetched only after CreateLocalDatabaseObject has been given the server
        ' from args(0).
        Dim db As WeltaRoMgr = WeltaRoMgr.GetDatabaseObject()
        Console.WriteLine("common: " & db.DbConnection("common").ConnectionString & "; database 3: " & db.GetDatabaseName(3) & "; AssocId " & db.AssocId)

        ' Exceptions written into the exception log
        Dim failure As New BrarimexException("Example failure")
        Console.WriteLine("LogException: " & failure.LogException() & vbCrLf & failure.Print())

        ' Generic stored-procedure access: an insert, then the update on the duplicate key
        Dim parms As New BrarimexDbParmList
        ' These names must match the parameters of the stored procedures named below, and the
        ' serial generated above is reused as the key.
        parms.Add(New BrarimexDbParm("@systemId", 1))
        parms.Add(New BrarimexDbParm("@custEmail", "me@example.com"))
        parms.Add(New BrarimexDbParm("@serialKey", serial.SerialNumber))
        Dim access As New BrarimexDbAccess
        ' One transfer object serves both Insert calls, so the second sends exactly the same
        ' parameters.
        Dim xfer As New BrarimexDbXfer("quaroVio", parms, db)
        Console.WriteLine("Insert: " & access.Insert(xfer, "spBrarimexInsertKeyRegistration", True, "spBrarimexUpdateKeyRegistration") & _
                          ", again: " & access.Insert(xfer, "spBrarimexInsertKeyRegistration", True, "spBrarimexUpdateKeyRegistration"))

        ' Users, applications, roles
        Dim util As New BrarimexUtility
        Dim boss As brarimexUser = util.GetUser("jboss")
        Console.WriteLine("User " & boss.UserId & ": " & boss.DepartmentName & ", " & boss.SubordinateCount & " subordinates, administrator: " & boss.HasRole("Administrator", "PassCache"))
        Console.WriteLine("Applications: " & util.GetAllApplications().Count & ", system key: " & New quaroVioManager().GetSystemKey(1))
        Dim role As New brarimexRole() With {.RoleId = 2, .RoleDescrip = "User", .RoleAbbrev = "USR", .RoleSynopsis = "Own records"}
        Dim sysRole As New BrarimexSystemRole() With {.ApplicationId = 1, .RoleId = 2}
        ' Operands of & are evaluated left to right, so GetAllRoles is called after both Persist
        ' calls.
        Console.WriteLine("Role Persist: " & role.Persist() & ", system role Persist: " & sysRole.Persist() & ", roles: " & util.GetAllRoles().Count)

        ' Registration keys and the validation log
        Dim reg As New brarimexSystemRegistration(1, "other@example.com", New brarimexSerialNumber With {.SerialNumber = "KEY-1"})
        ' Left-to-right evaluation makes the key count run after Persist and before Delete.
        Console.WriteLine("Registration Persist: " & reg.Persist() & ", keys for system 1: " & _
                          New brarimexSystemRegistrationManager().GetRegistrationKeyRecordsBySystem(1).Tables(0).Rows.Count & ", Delete: " & reg.Delete())
        Console.WriteLine("Validation Persist: " & validation.Persist())
    End Sub
End Module
