Imports System.Data.SqlClient
Imports quaroVio
Imports WeltaRo

' Jobs 19 to 26, against the SQL Server stand-in that tests/run starts (PASSCACHE_SQL_SERVER)
' with the rows of example/seed.sql.
Public Class DatabaseTests
    ''' <summary>
    ''' Server name taken from the environment; the constructor and every test reach the database
    ''' through it.
    ''' </summary>
    Private ReadOnly mServer As String = Environment.GetEnvironmentVariable("PASSCACHE_SQL_SERVER")
    Private ReadOnly mDb As WeltaRoMgr
    Private ReadOnly mUtil As New BrarimexUtility

    ''' <summary>
    ''' xUnit runs this constructor before each test, so every test starts with the local database
    ''' object for associate 100 in WeltaRoMgr's shared state, even after a test has replaced it.
    ''' </summary>
    Public Sub New()
        WeltaRoMgr.CreateLocalDatabaseObject(100, "jboss", mServer)
        mDb = WeltaRoMgr.GetDatabaseObject()
    End Sub

    <Fact>
    Public Sub CatalogueGivesConnectionsAndLookups()
        ' A connection can be asked for by catalogue name or by number; opening proves the name
        ' selects that database, and an unknown name throws exactly BrarimexDataException.
        Dim cn As SqlConnection = mDb.DbConnection("common")
        cn.Open()
        Assert.Equal("common", cn.Database)
        cn.Close()
        Assert.Contains("Initial Catalog=crmv2", mDb.DbConnection(3).ConnectionString)
        Assert.Equal("quaroVio", mDb.GetDatabaseName(1))
        Assert.Equal(3, mDb.GetDatabaseId("crmv2"))
        Assert.Throws(Of BrarimexDataException)(Function() mDb.DbConnection("nosuch"))
        ' The two shorter overloads fill in the missing half: from user id alone the associate id
        ' comes back as 101, and from 101 alone the user id; each call replaces the object
        ' GetDatabaseObject returns.
        WeltaRoMgr.CreateLocalDatabaseObject("bsub", mServer)
        Assert.Equal(101, WeltaRoMgr.GetDatabaseObject().AssocId)
        WeltaRoMgr.CreateLocalDatabaseObject(101, mServer)
        Assert.Equal("bsub", WeltaRoMgr.GetDatabaseObject().UserId)
        Assert.Null(GetType(WeltaRoMgr).GetProperty("StandardDbPassword"))
    End Sub

    <Fact>
    Public Sub LogExceptionWritesIntoTheExceptionLog()
        ' The GUID makes each message unique, so the filter below finds exactly these two rows
        ' even when other runs logged on the same day.
        Dim dataEx As New BrarimexDataException("data failure " & Guid.NewGuid.ToString, 77)
        Dim libEx As New BrarimexException("library failure " & Guid.NewGuid.ToString)
        libEx.ExceptionFunction = "LogTest"
        Assert.True(dataEx.LogException())
        Assert.True(libEx.LogException())
        Dim da As New SqlDataAdapter("spBrarimexSelExceptionsByDate", mDb.DbConnection("quaroVio"))
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        da.SelectCommand.Parameters.Add(New SqlParameter("@dateIn", Today))
        Dim ds As New DataSet
        da.Fill(ds)
        Dim rows = ds.Tables(0).Select("exceptionMessage = '" & dataEx.Message & "' OR exceptionMessage = '" & libEx.Message & "'")
        Assert.Equal(2, rows.Length)
        ' The data exception's code 77 and the library exception's function name come back from
        ' the log, so both LogException paths write those columns.
        Assert.Equal(77, CInt(rows.First(Function(r) CStr(r("exceptionMessage")) = dataEx.Message)("exceptionCode")))
        Assert.Equal("LogTest", CStr(rows.First(Function(r) CStr(r("exceptionMessage")) = libEx.Message)("exceptionFunction")))
    End Sub

    ' A program's first LogException before any Create* call: in a fresh application domain, as
    ' at a start, the data exception for the missing database object comes back.
    <Fact>
    Public Sub LogExceptionBeforeAnyCreateThrowsTheMissingDatabaseObject()
        ' A new domain starts with none of WeltaRoMgr's static state, as a program does at start;
        ' the result crosses back through SetData and GetData, and Unload in Finally frees the
        ' domain even when the assert fails.
        Dim fresh As AppDomain = AppDomain.CreateDomain("BeforeCreate", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            fresh.DoCallBack(AddressOf LogBeforeAnyCreate)
            Assert.Equal(CInt(WeltaRoMgr.DatabaseError.dbNotInstantiated), fresh.GetData("code"))
        Finally
            AppDomain.Unload(fresh)
        End Try
    End Sub

    ''' <summary>
    ''' Shared because DoCallBack runs it inside the other domain; if no exception comes, "code"
    ''' stays unset and the assert in the caller fails.
    ''' </summary>
    Private Shared Sub LogBeforeAnyCreate()
        Try
            Call New BrarimexException("failure before any Create").LogException()
        Catch ex As BrarimexDataException
            AppDomain.CurrentDomain.SetData("code", ex.ExceptionCode)
        End Try
    End Sub

    <Fact>
    Public Sub DbAccessInsertsUpdatesOnDuplicateReadsAndDeletes()
        ' The list is indexed by position below: 1 is @custEmail and 2 is @serialKey.
        Dim parms As New BrarimexDbParmList
        parms.Add(New BrarimexDbParm("@systemId", 1))
        parms.Add(New BrarimexDbParm("@custEmail", "access@example.com"))
        parms.Add(New BrarimexDbParm("@serialKey", "S1"))
        Dim xfer As New BrarimexDbXfer("quaroVio", parms, mDb)
        Dim db As New BrarimexDbAccess
        ' With the duplicate flag True and an update procedure named, inserting an existing key
        ' succeeds, as the second call shows; with False the same key throws, with 2627 in the
        ' message.
        Assert.True(db.Insert(xfer, "spBrarimexInsertKeyRegistration", True, "spBrarimexUpdateKeyRegistration"))
        Assert.Equal(0, CInt(db.ReturnValue))
        parms(2).ParmValue = "S2"
        Assert.True(db.Insert(xfer, "spBrarimexInsertKeyRegistration", True, "spBrarimexUpdateKeyRegistration"))
        Dim dup = Assert.Throws(Of BrarimexDataException)(Function() db.Insert(xfer, "spBrarimexInsertKeyRegistration", False))
        Assert.Contains("2627", dup.Message)

        Dim keyParms As New BrarimexDbParmList
        keyParms.Add(New BrarimexDbParm("@systemId", 1))
        keyParms.Add(New BrarimexDbParm("@custEmail", "access@example.com"))
        Dim keyXfer As New BrarimexDbXfer("quaroVio", keyParms, mDb)
        Assert.Equal("S2", CStr(db.GetRecord(keyXfer, "spBrarimexSelKeyRegistration", "keys").Tables("keys").Rows(0)("serialKey")))
        Assert.Same(parms(2), parms.GetParmByName("@serialKey"))
        Dim parmColl As New BrarimexDbParmCollection
        parmColl.Add(parms(1))
        Assert.Same(parms(1), parmColl.GetParmByName("@custEmail"))
        ' After clearing the value and setting ParmCanBeNull, the read-back shows the update
        ' stored a database NULL.
        parms.GetParmByName("@serialKey").ParmValue = Nothing
        parms.GetParmByName("@serialKey").ParmCanBeNull = True
        Assert.True(db.Update(xfer, "spBrarimexUpdateKeyRegistration"))
        Assert.True(IsDBNull(db.GetRecord(keyXfer, "spBrarimexSelKeyRegistration", "keys").Tables("keys").Rows(0)("serialKey")))
        Assert.Equal(1, CInt(db.GetValue(keyXfer, "spBrarimexSelKeyRegistration")))
        ' Once the row is gone, a second delete and an update of that key both throw
        ' BrarimexDataException.
        Assert.True(db.Delete(keyXfer, "spBrarimexDeleteKeyRegistration"))
        Assert.Throws(Of BrarimexDataException)(Function() db.Delete(keyXfer, "spBrarimexDeleteKeyRegistration"))
        Assert.Throws(Of BrarimexDataException)(Function() db.Update(xfer, "spBrarimexUpdateKeyRegistration"))
    End Sub

    <Fact>
    Public Sub UsersComeWithTheirDepartmentRolesAndSubordinates()
        ' User 100 comes back with its department, level and type names and 2 subordinates;
        ' HasRole accepts either ids or role and application names.
        Dim boss As brarimexUser = mUtil.GetUser(100)
        Assert.Equal("jboss", boss.UserId)
        Assert.Equal("Engineering", boss.DepartmentName)
        Assert.Equal("Manager", boss.OrganizationLevelName)
        Assert.Equal("Employee", boss.AssociateTypeDescription)
        Assert.Equal(2, boss.SubordinateCount)
        Assert.True(boss.HasRole(1, 1))
        Assert.True(boss.HasRole("Administrator", "PassCache"))
        Dim sub1 As brarimexUser = mUtil.GetUser("bsub")
        Assert.Equal(101, sub1.AssocId)
        Assert.Equal(100, sub1.SupervisorId)
        Assert.False(sub1.HasRole(1, 1))
        ' An unknown user id gives a user with AssocId 0 instead of an exception.
        Assert.Equal(0, mUtil.GetUser("nobody").AssocId)
        Assert.Equal(3, mUtil.GetAllUsers().Count)
        ' Pointing the shared object at the empty server makes GetAllUsers return an empty
        ' collection; the next test's constructor restores the seeded server.
        WeltaRoMgr.CreateLocalDatabaseObject(100, "jboss", Environment.GetEnvironmentVariable("PASSCACHE_SQL_SERVER_EMPTY"))
        Assert.Empty(mUtil.GetAllUsers())
    End Sub

    <Fact>
    Public Sub ApplicationsAndSystemsAreReadAndAMissingOneThrows()
        Dim app As New BrarimexApplication(1)
        Assert.Equal("PassCache", app.Name)
        Assert.Equal(New Date(2024, 1, 2), app.ReleaseDate)
        Assert.Single(mUtil.GetAllApplications())
        Dim mgr As New quaroVioManager
        Assert.Equal(1, mgr.GetSystem(1).Tables("tblSystem").Rows.Count)
        Assert.Equal(1, mgr.GetAllSystems().Tables("tblSystem").Rows.Count)
        Assert.Single(mgr.GetSystemCollection())
        Assert.Equal("SERIALGEN1", mgr.GetSystemKey(1))
        ' Assert.Throws checks the exact type, so a missing application raises BrarimexException
        ' itself, not its base.
        Assert.Throws(Of BrarimexException)(Function() New BrarimexApplication(9))
    End Sub

    <Fact>
    Public Sub RolesAndSystemRolesPersistAndLoad()
        ' Persisting the same RoleId twice succeeds, the second time storing the new description,
        ' which both the constructor and GetAllRoles then read.
        Dim role As New brarimexRole() With {.RoleId = 2, .RoleDescrip = "User", .RoleAbbrev = "USR", .RoleSynopsis = "Own records"}
        Assert.True(role.Persist())
        role.RoleDescrip = "Plain user"
        Assert.True(role.Persist())
        Assert.Equal("Plain user", New brarimexRole(2).RoleDescrip)
        Assert.Equal("USR", mUtil.GetAllRoles().GetRole(2).RoleAbbrev)
        Dim reloaded As New brarimexRole(1)
        ' Load replaces what the constructor loaded for role 1 with role 2.
        reloaded.Load(2)
        Assert.Equal(2, reloaded.RoleId)

        ' Persist succeeds twice for the same application and role pair, and loading fills in
        ' names from the related rows, including the description changed above.
        Dim sysRole As New BrarimexSystemRole() With {.ApplicationId = 1, .RoleId = 2}
        Assert.True(sysRole.Persist())
        Assert.True(sysRole.Persist())
        Dim loaded As New BrarimexSystemRole(1, 2)
        Assert.Equal("Plain user", loaded.RoleDescrip)
        Assert.Equal("PassCache", loaded.ApplicationName)
        Dim sysReloaded As New BrarimexSystemRole()
        sysReloaded.Load(1, 2)
        Assert.Equal(1, sysReloaded.ApplicationId)
        Assert.Equal(2, sysReloaded.RoleId)
        Assert.NotNull(mUtil.GetAllSystemRolesForApplication(1).GetRole(2, 1))
        ' A pair with no row throws exactly BrarimexException.
        Assert.Throws(Of BrarimexException)(Function() New BrarimexSystemRole(1, 99))
    End Sub

    <Fact>
    Public Sub RegistrationKeysAreSavedLoadedAndDeleted()
        Dim reg As New brarimexSystemRegistration(1, "cust@example.com", New brarimexSerialNumber With {.SerialNumber = "ABC-1"})
        Assert.True(reg.Persist())
        ' A second Persist for the same system and customer succeeds and keeps one row per pair
        ' carrying the newer serial number, as the count by system shows.
        Assert.True(New brarimexSystemRegistration(1, "cust@example.com", New brarimexSerialNumber With {.SerialNumber = "ABC-2"}).Persist())
        Dim loaded As New brarimexSystemRegistration() With {.SystemId = 1, .CustomerEmail = "cust@example.com"}
        Assert.True(loaded.Load())
        Assert.Equal("ABC-2", CType(loaded.SystemSerialNumber, brarimexSerialNumber).SerialNumber)
        Dim mgr As New brarimexSystemRegistrationManager
        Assert.Equal(1, mgr.GetRegistrationKeyRecordsBySystem(1).Tables(0).Rows.Count)
        ' After Delete, Load returns False and no rows remain; Validate on system 0, "bad" and an
        ' empty serial number returns 3 entries.
        Assert.True(loaded.Delete())
        Assert.False(loaded.Load())
        Assert.Equal(0, mgr.GetAllRegistrationKeyRecords().Tables(0).Rows.Count)
        Assert.Equal(3, New brarimexSystemRegistration(0, "bad", New brarimexSerialNumber()).Validate().Count)
    End Sub

    <Fact>
    Public Sub ValidationIsLoggedOnce()
        ' The first Persist of this validation returns True and the same object's second returns
        ' False.
        Dim validation As New BrarimexValidate(1001, "bad email", "fix it", 3, "Save", "wizard")
        Assert.True(validation.Persist())
        Assert.False(validation.Persist())
    End Sub
End Class
