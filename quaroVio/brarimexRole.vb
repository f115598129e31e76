''' <summary>
''' Role record loaded by id. Columns holding DBNull leave the field at the value set in the
''' constructor.
''' </summary>
Public Class brarimexRole
    Implements IQuaroVioBase

#Region " Class Definition & Setup "
    Private mClassName As String = "BrarimexRole"
    Private mClassVersion As String = "1.0"
    Private mClassRelease As String = "a"
    Private mClassDescrip As String = _
        "Role (user role/security/rights) class for use in The Quavatix Group internal systems."
    Public ReadOnly Property ClassName() As Object _
        Implements IQuaroVioBase.ClassName
        Get
            Return mClassName
        End Get
    End Property
    Public ReadOnly Property ClassVersion() As Object _
        Implements IQuaroVioBase.ClassVersion
        Get
            Return mClassVersion
        End Get
    End Property
    Public ReadOnly Property ClassRelease() As Object _
        Implements IQuaroVioBase.ClassRelease
        Get
            Return mClassRelease
        End Get
    End Property
    Public ReadOnly Property ClassDescription() As Object _
        Implements IQuaroVioBase.ClassDescription
        Get
            Return mClassDescrip
        End Get
    End Property
#End Region

    ' Member variables for the role class
    Private mRoleId As Integer
    Private mRoleDescrip As String
    Private mRoleAbbrev As String
    Private mRoleSynopsis As String

    ' Exposed properites
    Public Property RoleId() As Integer
        Get
            Return mRoleId
        End Get
        Set(ByVal value As Integer)
            mRoleId = value
        End Set
    End Property
    Public Property RoleDescrip() As String
        Get
            Return mRoleDescrip
        End Get
        Set(ByVal value As String)
            mRoleDescrip = value
        End Set
    End Property
    Public Property RoleAbbrev() As String
        Get
            Return mRoleAbbrev
        End Get
        Set(ByVal value As String)
            mRoleAbbrev = value
        End Set
    End Property
    Public Property RoleSynopsis() As String
        Get
            Return mRoleSynopsis
        End Get
        Set(ByVal value As String)
            mRoleSynopsis = value
        End Set
    End Property

    ' Constructors
    Public Sub New()
        MyBase.New()
        ' Initialize the object variables
        mRoleId = 0
        mRoleDescrip = ""
        mRoleAbbrev = ""
        mRoleSynopsis = ""
    End Sub
    ''' <summary>
    ''' Loads at once, so an id with no row throws a BrarimexException from the constructor.
    ''' </summary>
    Public Sub New(ByVal roleIdIn As Integer)
        MyBase.New()
        ' Initialize the object variables
        mRoleId = roleIdIn
        mRoleDescrip = ""
        mRoleAbbrev = ""
        mRoleSynopsis = ""

        ' Load the rest of the data
        Load(roleIdIn)
    End Sub

    ''' <summary>
    ''' Only columns that are not DBNull are copied. mRoleId takes the id loaded.
    ''' </summary>
    Public Function Load(ByVal roleIdIn As Integer) As Object
        Dim myDs As DataSet
        Dim myRoleDb As BrarimexRoleDb = New BrarimexRoleDb()
        myDs = myRoleDb.GetRole(roleIdIn)

        ' Only the first row is read. Zero rows throws a BrarimexException instead of leaving
        ' the object half filled.
        If myDs.Tables(0).Rows.Count > 0 Then
            ' We have a record - populate the object
            mRoleId = roleIdIn
            If Not myDs.Tables(0).Rows(0)("roleName") Is DBNull.Value Then
                mRoleDescrip = CStr(myDs.Tables(0).Rows(0)("roleName"))
            End If
            If Not myDs.Tables(0).Rows(0)("roleAbbrev") Is DBNull.Value Then
                mRoleAbbrev = CStr(myDs.Tables(0).Rows(0)("roleAbbrev"))
            End If
            If Not myDs.Tables(0).Rows(0)("roleSynopsis") Is DBNull.Value Then
                mRoleSynopsis = CStr(myDs.Tables(0).Rows(0)("roleSynopsis"))
            End If
        Else
            ' No record - throw an exception
            Dim myEx As New BrarimexException("Role not found in database.")
            Throw myEx
        End If
    End Function

    Public Function Persist() As Boolean
        Dim myPList As New BrarimexDbParmList()
        myPList.Add(New BrarimexDbParm("@roleId", mRoleId))
        myPList.Add(New BrarimexDbParm("@roleName", mRoleDescrip))
        myPList.Add(New BrarimexDbParm("@roleAbbrev", mRoleAbbrev))
        myPList.Add(New BrarimexDbParm("@roleSynopsis", mRoleSynopsis))

        Dim mydbx As New BrarimexDbXfer
        mydbx.DatabaseMgr = WeltaRo.WeltaRoMgr.GetDatabaseObject()
        mydbx.DatabaseName = "quaroVio"
        mydbx.ParmList = myPList
        Return New BrarimexDbAccess().Insert(mydbx, "spBrarimexInsertRole", True, "spBrarimexUpdateRole")
    End Function

End Class
