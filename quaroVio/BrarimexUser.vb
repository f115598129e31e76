''' <summary>
''' Builds one user from the database. The constructor resets every field, then Load fetches the
''' user row through BrarimexUserDb, by numeric associate key or by user ID, and copies its columns
''' in. When a row is found, Load goes on to build the subordinate list, where each entry is a fully
''' loaded brarimexUser of its own, and the role list from BrarimexSystemRoleDb. The HasRole
''' overloads answer only from that role list. The department, organization level and associate type
''' name properties query the database afresh on every read.
''' </summary>
Public Class brarimexUser
    Implements IQuaroVioBase

#Region "  Member Variables  "
    Dim mClassName As String
    Dim mClassVersion As String
    Dim mClassRelease As String
    Dim mClassDescrip As String
    Dim mRecKey As Integer
    Dim mUserId As String
    Dim mUserFirstName As String
    Dim mUserLastName As String
    Dim mEmailAddr As String
    Dim mDepartmentId As Integer
    Dim mOrgLevelId As Integer
    Dim mAssocType As Integer
    Dim mAssocSupervisor As Integer
    Dim mAssocNotes As String
    Dim mSubordinateList As BrarimexUserCollection
    Dim mSystemRoleList As BrarimexSystemRoleCollection
#End Region '  Member Variables  '

#Region "  Constructors  "
    Public Sub New(ByVal userIdIn As String)
        mClassName = "BrarimexUser"
        mClassVersion = "1.0"
        mClassRelease = "a"
        mClassDescrip = "User class for use in the Fabrikam internal systems."
        ' Initialize must run before Load, since Load leaves the integer fields untouched when
        ' their column is DBNull and relies on them already being 0.
        Initialize()
        Load(userIdIn)
    End Sub
#End Region '  Constructors  '

#Region "  Sub to initialize member variables  "
    Private Sub Initialize()
        mRecKey = 0
        mUserId = ""
        mUserFirstName = ""
        mUserLastName = ""
        mEmailAddr = ""
        mDepartmentId = 0
        mOrgLevelId = 0
        mAssocType = 0
        mAssocSupervisor = 0
        mAssocNotes = ""
    End Sub

    Private Sub Load(ByVal userIdIn As String)
        Dim userDs As DataSet
        Dim userDb As New BrarimexUserDb

        ' Both collections are created before the lookup, so SubordinateCount reads 0 rather than
        ' failing when no row is found.
        mSubordinateList = New BrarimexUserCollection
        mSystemRoleList = New BrarimexSystemRoleCollection

        ' IsNumeric picks the lookup: "42" is sent to the integer overload as key 42, so a user ID
        ' made only of digits is always looked up as an associate key.
        If IsNumeric(userIdIn) Then
            userDs = userDb.GetUser(CInt(userIdIn))
        Else
            userDs = userDb.GetUser(userIdIn)
        End If

        ' Only the first row of the first table is read; any further matching rows are ignored.
        If userDs.Tables(0).Rows.Count <> 0 Then
            RecordKey = userDs.Tables(0).Rows(0).Item("associateID")
            UserId = userDs.Tables(0).Rows(0).Item("userID")
            If Not userDs.Tables(0).Rows(0).Item("firstName") Is DBNull.Value Then
                UserFirstName = userDs.Tables(0).Rows(0).Item("firstName")
            Else
                UserFirstName = ""
            End If
            If Not userDs.Tables(0).Rows(0).Item("lastName") Is DBNull.Value Then
                UserLastName = userDs.Tables(0).Rows(0).Item("lastName")
            Else
                UserLastName = ""
            End If
            If Not userDs.Tables(0).Rows(0).Item("email") Is DBNull.Value Then
                EmailAddress = CheckForNull(userDs.Tables(0).Rows(0).Item("email"))
            Else
                EmailAddress = ""
            End If
            If Not userDs.Tables(0).Rows(0).Item("notes") Is DBNull.Value Then
                mAssocNotes = CheckForNull(userDs.Tables(0).Rows(0).Item("notes"))
            Else
                mAssocNotes = ""
            End If
            ' When their column is DBNull, the four integer fields keep the 0 set by Initialize,
            ' which also makes the name properties below return an empty string.
            If Not userDs.Tables(0).Rows(0).Item("orgLevel") Is DBNull.Value Then
                mOrgLevelId = CInt(userDs.Tables(0).Rows(0).Item("orgLevel"))
            End If
            If Not userDs.Tables(0).Rows(0).Item("assocType") Is DBNull.Value Then
                mAssocType = CInt(userDs.Tables(0).Rows(0).Item("assocType"))
            End If
            If Not userDs.Tables(0).Rows(0).Item("deptId") Is DBNull.Value Then
                mDepartmentId = CInt(userDs.Tables(0).Rows(0).Item("deptId"))
            End If
            If Not userDs.Tables(0).Rows(0).Item("assocSupervisor") Is DBNull.Value Then
                mAssocSupervisor = CInt(userDs.Tables(0).Rows(0).Item("assocSupervisor"))
            End If

            ' Both loads read AssocId, so they must follow the RecordKey assignment above; the
            ' userDb already in use is reused for the subordinate query.
            GetSubordinateList(userDb)
            GetRoles()
        Else
            ' With no matching row the subordinate and role loads are skipped, leaving both
            ' collections empty and AssocId at 0.
            RecordKey = 0
            UserId = ""
            UserFirstName = ""
            UserFirstName = ""
            EmailAddress = ""
        End If

        userDb = Nothing
    End Sub
#End Region '  Sub to initialize member variables  '

#Region "  Utilities  "
    ''' <summary>
    ''' The four metadata properties return the fixed strings set in the constructor, typed as
    ''' Object to match IQuaroVioBase.
    ''' </summary>
    Public ReadOnly Property ClassName() As Object Implements IQuaroVioBase.ClassName
        Get
            Return mClassName
        End Get
    End Property

    Public ReadOnly Property ClassVersion() As Object Implements IQuaroVioBase.ClassVersion
        Get
            Return mClassVersion
        End Get
    End Property

    Public ReadOnly Property ClassRelease() As Object Implements IQuaroVioBase.ClassRelease
        Get
            Return mClassRelease
        End Get
    End Property

    Public ReadOnly Property ClassDescription() As Object Implements IQuaroVioBase.ClassDescription
        Get
            Return mClassDescrip
        End Get
    End Property
#End Region '  Utilities  '

#Region "  Class Properties  "
    ''' <summary>
    ''' Reads the same field as RecordKey, but has no setter.
    ''' </summary>
    Public ReadOnly Property AssocId() As Object
        Get
            Return mRecKey
        End Get
    End Property

    ''' <summary>
    ''' Counts direct subordinates only, since each of them holds its own reports in its own list.
    ''' </summary>
    Public ReadOnly Property SubordinateCount() As Object
        Get
            Return mSubordinateList.Count
        End Get
    End Property


    ''' <summary>
    ''' Built from the name properties, e.g. first name "A" and last name "B" give "A B" here and
    ''' "B, A" from UserListName; empty names leave just the separator.
    ''' </summary>
    Public ReadOnly Property UserFullName() As Object
        Get
            Return UserFirstName & " " & UserLastName
        End Get
    End Property

    Public ReadOnly Property UserListName() As Object
        Get
            Return UserLastName & ", " & UserFirstName
        End Get
    End Property

    Public ReadOnly Property SystemRoleList() As BrarimexSystemRoleCollection
        Get
            Return mSystemRoleList
        End Get
    End Property

    Public ReadOnly Property SubordinateList() As Object
        Get
            Return mSubordinateList
        End Get
    End Property
#End Region '  Properties  '

#Region "  Data Properties  "
    ''' <summary>
    ''' Each setter converts through CInt or CStr, so a value with no such conversion, such as a
    ''' non-numeric string for an integer property, throws InvalidCastException.
    ''' </summary>
    Public Property RecordKey() As Object
        Get
            Return mRecKey
        End Get
        Set(ByVal Value As Object)
            mRecKey = CInt(Value)
        End Set
    End Property

    Public Property UserId() As Object
        Get
            Return mUserId
        End Get
        Set(ByVal Value As Object)
            mUserId = CStr(Value)
        End Set
    End Property

    Public Property UserFirstName() As Object
        Get
            Return mUserFirstName
        End Get
        Set(ByVal Value As Object)
            mUserFirstName = CStr(Value)
        End Set
    End Property

    Public Property UserLastName() As Object
        Get
            Return mUserLastName
        End Get
        Set(ByVal Value As Object)
            mUserLastName = CStr(Value)
        End Set
    End Property

    Public Property EmailAddress() As Object
        Get
            Return mEmailAddr
        End Get
        Set(ByVal Value As Object)
            mEmailAddr = CStr(Value)
        End Set
    End Property

    Public Property DepartmentId() As Object
        Get
            Return mDepartmentId
        End Get
        Set(ByVal Value As Object)
            mDepartmentId = CInt(Value)
        End Set
    End Property

    ''' <summary>
    ''' A new BrarimexUserDb is created on each read, and an ID of 0 or below returns an empty
    ''' string without touching the database; OrganizationLevelName and AssociateTypeDescription
    ''' follow the same rule.
    ''' </summary>
    Public ReadOnly Property DepartmentName() As Object
        Get
            If mDepartmentId > 0 Then
                Dim db As New BrarimexUserDb
                Return db.GetDepartmentName(mDepartmentId)
            Else
                Return ""
            End If
        End Get

    End Property

    Public Property OrganizationLevel() As Object
        Get
            Return mOrgLevelId
        End Get
        Set(ByVal Value As Object)
            mOrgLevelId = CInt(Value)
        End Set
    End Property

    Public ReadOnly Property OrganizationLevelName() As Object
        Get
            If mOrgLevelId > 0 Then
                Dim db As New BrarimexUserDb
                Return db.GetOrgLevelName(mOrgLevelId)
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property AssociateType() As Object
        Get
            Return mAssocType
        End Get
        Set(ByVal Value As Object)
            mAssocType = CInt(Value)
        End Set
    End Property

    Public ReadOnly Property AssociateTypeDescription() As Object
        Get
            If mAssocType > 0 Then
                Dim db As New BrarimexUserDb
                Return db.GetAssocTypeDescrip(mAssocType)
            Else
                Return ""
            End If
        End Get
    End Property

    Public Property SupervisorId() As Object
        Get
            Return mAssocSupervisor
        End Get
        Set(ByVal Value As Object)
            mAssocSupervisor = CInt(Value)
        End Set
    End Property

    Public Property Notes() As Object
        Get
            Return mAssocNotes
        End Get
        Set(ByVal Value As Object)
            mAssocNotes = CStr(Value)
        End Set
    End Property
#End Region '  Data Properties  '

#Region "  Methods  "
    ''' <summary>
    ''' E.g. key 7 with first name A and last name B gives "BrarimexUser: 7 - A B".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return "BrarimexUser: " & AssocId & " - " & UserFullName
    End Function

    ''' <summary>
    ''' Each associateID is turned into a string and passed to the constructor, whose IsNumeric test
    ''' sends it back to the integer lookup. That constructor in turn loads the subordinate's own
    ''' subordinates and roles, so the whole reporting tree below this user is built here, with one
    ''' set of queries per person.
    ''' </summary>
    Private Sub GetSubordinateList(ByRef userDbIn As BrarimexUserDb)
        Dim subIdx As Integer = 0
        Dim subDs As DataSet

        subDs = userDbIn.GetSubordinateList(CInt(Me.AssocId))
        While subIdx < subDs.Tables(0).Rows.Count
            Dim subordinate As New brarimexUser(CStr(subDs.Tables(0).Rows(subIdx).Item("associateID")))
            mSubordinateList.Add(subordinate)
            subIdx += 1
        End While
    End Sub

    ''' <summary>
    ''' Roles are found in two steps: the user's role rows give systemRoleKey values, each key is
    ''' resolved through GetSystemRole, and every row returned becomes a BrarimexSystemRole built
    ''' from its systemId and roleId.
    ''' </summary>
    Private Sub GetRoles()
        Dim roleIdx As Integer = 0
        Dim roleDs As DataSet
        Dim userDb As New BrarimexUserDb
        Dim srDb As New BrarimexSystemRoleDb

        Try
            roleDs = userDb.GetUserRoles(CInt(AssocId))
            While roleIdx < roleDs.Tables(0).Rows.Count
                Dim srDs As DataSet
                Dim srIdx As Integer = 0

                srDs = srDb.GetSystemRole(CInt(roleDs.Tables(0).Rows(roleIdx).Item("systemRoleKey")))
                While srIdx < srDs.Tables(0).Rows.Count
                    Dim sysRole As New BrarimexSystemRole(CInt(srDs.Tables(0).Rows(srIdx).Item("systemId")), CInt(srDs.Tables(0).Rows(srIdx).Item("roleId")))
                    If Not sysRole Is Nothing Then
                        mSystemRoleList.Add(sysRole)
                    End If
                    srIdx += 1
                End While

                roleIdx += 1
            End While
        Catch exc As Exception
            ' A failure in either lookup is rethrown as BrarimexException, which carries only the
            ' original message text and not the original exception object.
            Throw New BrarimexException("Exception encountered in GetRoles() on BrarimexUser. Error message: " & exc.Message)
        End Try

    End Sub
#End Region

#Region "  Authorization Methods  "
    ''' <summary>
    ''' All four overloads accept the role and the application by ID or by name and defer to the
    ''' role collection loaded at construction, so roles granted after loading are not seen.
    ''' </summary>
    Public Function HasRole(ByVal roleId As Integer, ByVal applicationId As Integer) As Boolean
        Return mSystemRoleList.HasRole(roleId, applicationId)
    End Function

    Public Function HasRole(ByVal roleName As String, ByVal applicationId As Integer) As Boolean
        Return mSystemRoleList.HasRole(roleName, applicationId)
    End Function

    Public Function HasRole(ByVal roleId As Integer, ByVal applicationName As String) As Boolean
        Return mSystemRoleList.HasRole(roleId, applicationName)
    End Function

    Public Function HasRole(ByVal roleName As String, ByVal applicationName As String) As Boolean
        Return mSystemRoleList.HasRole(roleName, applicationName)
    End Function
#End Region

End Class
