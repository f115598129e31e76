''' <summary>
''' Entry points that build whole object lists from the database. Each list method creates its own
''' data helper, reads the rows of the first table in the result, and turns each row's key into a
''' new object through that type's constructor. Each method returns an empty collection when there
''' are no rows. The GetUser overloads wrap the brarimexUser constructor, and the metadata
''' properties mirror those on brarimexUser.
''' </summary>
Public Class BrarimexUtility
    Implements IQuaroVioBase

#Region "  Member Variables  "
    Dim mClassName As String
    Dim mClassVersion As String
    Dim mClassRelease As String
    Dim mClassDescrip As String
#End Region '  Member Variables  '

#Region "  Constructors  "
    Public Sub New()
        mClassName = "BrarimexUtility"
        mClassVersion = "1.0"
        mClassRelease = "a"
        mClassDescrip = "Utility class for use in the Fabrikam internal systems."
    End Sub
#End Region '  Constructors  '

#Region "  Utilities  "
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

#Region "  Class methods  "
    ''' <summary>
    ''' Every user is fully constructed, subordinates included, so a person who reports to someone
    ''' is loaded both as a top-level entry and again inside the supervisor's SubordinateList, as
    ''' separate objects.
    ''' </summary>
    Public Function GetAllUsers() As BrarimexUserCollection
        Dim users As New BrarimexUserCollection
        Dim userDb As New BrarimexUserDb
        Dim rowIdx As Integer = 0
        Dim userDs As DataSet


        userDs = userDb.GetAllUsers
        ' BrarimexUserDb.GetAllUsers gives Nothing for an empty table.
        If userDs Is Nothing Then Return users
        ' Reads only the first table of the result.
        While rowIdx < userDs.Tables(0).Rows.Count
            ' associateID is passed as a string; because it is numeric, it takes the constructor's
            ' integer-key lookup.
            Dim user As New brarimexUser(CStr(userDs.Tables(0).Rows(rowIdx).Item("associateID")))
            users.Add(user)
            rowIdx += 1
        End While

        Return users
    End Function

    Public Function GetAllApplications() As BrarimexApplicationCollection
        Dim appDb As New BrarimexApplicationDb
        Dim apps As New BrarimexApplicationCollection
        Dim rowIdx As Integer
        Dim appDs As DataSet
        Dim app As BrarimexApplication

        appDs = appDb.GetAllApplications
        rowIdx = 0
        While rowIdx < appDs.Tables(0).Rows.Count
            ' Only the systemId column is read from each row.
            app = New BrarimexApplication(CInt(appDs.Tables(0).Rows(rowIdx).Item("systemId")))
            If Not app Is Nothing Then
                apps.Add(app)
            End If
            rowIdx += 1
        End While

        Return apps
    End Function

    Public Function GetAllRoles() As BrarimexRoleCollection
        Dim roleDb As New BrarimexRoleDb
        Dim rowIdx As Integer
        Dim roleDs As DataSet
        Dim roles As New BrarimexRoleCollection

        roleDs = roleDb.GetAllRoles
        rowIdx = 0
        While rowIdx < roleDs.Tables(0).Rows.Count
            Dim role As New brarimexRole(CInt(roleDs.Tables(0).Rows(rowIdx).Item("roleId")))
            If Not role Is Nothing Then
                roles.Add(role)
            End If
            rowIdx += 1
        End While

        Return roles
    End Function

    ''' <summary>
    ''' appIdIn selects the rows, and each row's systemId and roleId pair becomes one
    ''' BrarimexSystemRole, so the result is empty when the application has no rows.
    ''' </summary>
    Public Function GetAllSystemRolesForApplication(ByVal appIdIn As Integer) As BrarimexSystemRoleCollection
        Dim srDb As New BrarimexSystemRoleDb
        Dim sysRoles As New BrarimexSystemRoleCollection
        Dim rowIdx As Integer
        Dim srDs As DataSet
        Dim sysRole As BrarimexSystemRole

        srDs = srDb.GetAllRolesForApplication(appIdIn)
        rowIdx = 0
        While rowIdx < srDs.Tables(0).Rows.Count
            sysRole = New BrarimexSystemRole(CInt(srDs.Tables(0).Rows(rowIdx).Item("systemId")), CInt(srDs.Tables(0).Rows(rowIdx).Item("roleId")))
            If Not sysRole Is Nothing Then
                sysRoles.Add(sysRole)
            End If
            rowIdx += 1
        End While

        Return sysRoles
    End Function

    ''' <summary>
    ''' The key is turned into a string and parsed back by the constructor, e.g. 42 becomes "42",
    ''' passes IsNumeric and reaches the integer lookup.
    ''' </summary>
    Public Function GetUser(ByVal assocId As Integer) As brarimexUser
        Return New brarimexUser(CStr(assocId))
    End Function

    ''' <summary>
    ''' A string made only of digits is treated as an associate key, not as a user ID.
    ''' </summary>
    Public Function GetUser(ByVal userIdIn As String) As brarimexUser
        Return New brarimexUser(userIdIn)
    End Function
#End Region '  Class methods  '
End Class
