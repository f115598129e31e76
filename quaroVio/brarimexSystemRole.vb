#Region " Role Manager Class "

''' <summary>
''' Typed list of brarimexRole items. Lookups stop at the first match, so with duplicate ids the
''' later entries are never returned.
''' </summary>
Public Class BrarimexRoleCollection
    Inherits System.Collections.CollectionBase

    ' Implement business methods specific to the roles collection

    ''' <summary>Adds the incoming item to the collection</summary>
    ''' <param name="roleIn">[BrarimexRole object]</param>
    ''' <remarks>Item is assumed to be validated and ready</remarks>
    Public Sub Add(ByVal roleIn As brarimexRole)
        ' CollectionBase refuses Nothing with an ArgumentNullException.
        List.Add(roleIn)
    End Sub

    ''' <summary>Removes the nth item from the in-memory collection</summary>
    ''' <param name="index">[nth item of collection]</param>
    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is a collection case to remove
        If index > Count - 1 Or index < 0 Then
            Throw New System.Exception("The index passed to the Remove method does not exist in the Collection")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    ''' <summary>Gets the nth item in the in-memory collection</summary>
    ''' <param name="index">(Integer)</param>
    ''' <returns>BrarimexRole object</returns>
    ''' <remarks>Used to traverse the collection list</remarks>
    Default Public ReadOnly Property Item(ByVal index As Integer) As brarimexRole
        Get
            ' The appropriate item is retrieved from the List object and
            ' explicitly cast to the brarimexRole type, then returned to the 
            ' caller.
            If index > Count - 1 Or index < 0 Then
                Throw New System.Exception("The index passed to the Item method does not exist in the Collection")
            Else
                Return CType(List.Item(index), brarimexRole)
            End If
        End Get
    End Property

    ''' <summary>Gets the role object in the collection given the id.</summary>
    ''' <returns>brarimexRole object</returns>
    ''' <remarks>Loops through the collection looking for the first hit.</remarks>
    Public Function GetRole(ByVal roleId As Integer) As brarimexRole
        ' Returns Nothing when no role matches, and also on an empty collection, so callers
        ' must check before using the result.
        Dim myReturn As brarimexRole = Nothing
        ' Loop through the collection looking for the entry
        For Each myRole As brarimexRole In List
            If myRole.RoleId = roleId Then
                myReturn = myRole
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function

    ''' <summary>Gets the role object in the collection given the id and application id.</summary>
    ''' <param name="roleId">Role id being looked for</param>
    ''' <param name="applicationId">Application Id being looked for</param>
    ''' <returns>brarimexRole object</returns>
    ''' <remarks>Loops through the collection looking for the first hit.</remarks>
    Public Function GetRole(ByVal roleId As Integer, ByVal applicationId As Integer) As brarimexRole
        Dim myReturn As brarimexRole = Nothing
        ' Loop through the collection looking for the entry
        For Each myRole As brarimexRole In List
            If myRole.RoleId = roleId And myRole.RoleId = roleId Then
                myReturn = myRole
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function

End Class

''' <summary>
''' Typed list of BrarimexSystemRole items, each pairing a role with an application. Every
''' lookup returns the first match only.
''' </summary>
Public Class BrarimexSystemRoleCollection
    Inherits System.Collections.CollectionBase

    ' Implement business methods specific to the system roles collection

    ''' <summary>Adds the incoming item to the collection</summary>
    ''' <param name="roleIn">[BrarimexSystemRole object]</param>
    ''' <remarks>Item is assumed to be validated and ready</remarks>
    Public Sub Add(ByVal roleIn As BrarimexSystemRole)
        List.Add(roleIn)
    End Sub

    ''' <summary>Removes the nth item from the in-memory collection</summary>
    ''' <param name="index">[nth item of collection]</param>
    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is a collection case to remove
        If index > Count - 1 Or index < 0 Then
            Throw New System.Exception("The index passed to the Remove method does not exist in the Collection")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    ''' <summary>Gets the nth item in the in-memory collection</summary>
    ''' <param name="index">(Integer)</param>
    ''' <returns>BrarimexSystemRole object</returns>
    ''' <remarks>Used to traverse the collection list</remarks>
    Default Public ReadOnly Property Item(ByVal index As Integer) As BrarimexSystemRole
        Get
            ' The appropriate item is retrieved from the List object and
            ' explicitly cast to the BrarimexSystemRole type, then returned to the 
            ' caller.
            If index > Count - 1 Or index < 0 Then
                Throw New System.Exception("The index passed to the Item method does not exist in the Collection")
            Else
                Return CType(List.Item(index), BrarimexSystemRole)
            End If
        End Get
    End Property

    ''' <summary>Gets the system role object in the collection given the role id.</summary>
    ''' <returns>BrarimexSystemRole object</returns>
    ''' <remarks>Loops through the collection looking for the first hit.</remarks>
    Public Function GetRole(ByVal roleId As Integer) As BrarimexSystemRole
        ' Matches on role id alone. The first match from any application wins, and Nothing is
        ' returned when there is none.
        Dim myReturn As BrarimexSystemRole = Nothing
        ' Loop through the collection looking for the entry
        For Each myRole As BrarimexSystemRole In List
            If myRole.RoleId = roleId Then
                myReturn = myRole
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function

    ''' <summary>Gets the system role object in the collection given the role id and application id.</summary>
    ''' <param name="roleId">Role id being looked for</param>
    ''' <param name="applicationId">Application Id being looked for</param>
    ''' <returns>BrarimexSystemRole object</returns>
    ''' <remarks>Loops through the collection looking for the first hit.</remarks>
    Public Function GetRole(ByVal roleId As Integer, ByVal applicationId As Integer) As BrarimexSystemRole
        ' Both the role id and the application id must match. Returns Nothing when no pair
        ' matches.
        Dim myReturn As BrarimexSystemRole = Nothing
        ' Loop through the collection looking for the entry
        For Each myRole As BrarimexSystemRole In List
            If myRole.RoleId = roleId And myRole.ApplicationId = applicationId Then
                myReturn = myRole
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function
    ''' <summary>
    ''' True as soon as one entry matches both ids. An empty collection gives False.
    ''' </summary>
    Public Overloads Function HasRole(ByVal roleId As Integer, ByVal applicationId As Integer) As Boolean
        Dim myReturn As Boolean = False

        ' Loop through the collection looking for the entry
        For Each myRole As BrarimexSystemRole In List
            If myRole.RoleId = roleId And myRole.ApplicationId = applicationId Then
                myReturn = True
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function
    ''' <summary>
    ''' Names are compared with =, and VB treats Nothing as "". So a Nothing roleName matches a
    ''' role whose description is empty.
    ''' </summary>
    Public Overloads Function HasRole(ByVal roleName As String, ByVal applicationId As Integer) As Boolean
        Dim myReturn As Boolean = False

        ' Loop through the collection looking for the entry
        For Each myRole As BrarimexSystemRole In List
            If myRole.RoleDescrip = roleName And myRole.ApplicationId = applicationId Then
                myReturn = True
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function
    ''' <summary>
    ''' Application names are compared with =, so Nothing and "" are treated as equal here.
    ''' </summary>
    Public Overloads Function HasRole(ByVal roleId As Integer, ByVal applicationName As String) As Boolean
        Dim myReturn As Boolean = False

        ' Loop through the collection looking for the entry
        For Each myRole As BrarimexSystemRole In List
            If myRole.RoleId = roleId And myRole.ApplicationName = applicationName Then
                myReturn = True
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function
    ''' <summary>
    ''' Both names are compared with =. An empty collection gives False.
    ''' </summary>
    Public Overloads Function HasRole(ByVal roleName As String, ByVal applicationName As String) As Boolean
        Dim myReturn As Boolean = False

        ' Loop through the collection looking for the entry
        For Each myRole As BrarimexSystemRole In List
            If myRole.RoleDescrip = roleName And myRole.ApplicationName = applicationName Then
                myReturn = True
                Exit For
            End If
        Next

        ' Return the result
        Return myReturn
    End Function

End Class

''' <summary>
''' One role assigned within one application. The role description and application name are
''' filled in by Load from their own tables.
''' </summary>
Public Class BrarimexSystemRole
    Implements IQuaroVioBase

#Region " Class Definition & Setup "
    Private mClassName As String = "BrarimexSystemRole"
    Private mClassVersion As String = "1.0"
    Private mClassRelease As String = "a"
    Private mClassDescrip As String = _
        "System Role Combination (user role/security/rights) class for use in The Quavatix Group internal systems."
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

    ' Member variables for the system role class
    Private mSystemRoleKey, mRoleId As Integer
    Private mRoleDescrip As String
    Private mApplicationId As Integer
    Private mApplicationName As String

    ' Exposed properites
    Public Property SystemRoleKey() As Integer
        Get
            Return mSystemRoleKey
        End Get
        Set(ByVal value As Integer)
            mSystemRoleKey = value
        End Set
    End Property
    Public Property ApplicationId() As Integer
        Get
            Return mApplicationId
        End Get
        Set(ByVal value As Integer)
            mApplicationId = value
        End Set

    End Property
    Public Property ApplicationName() As String
        Get
            Return mApplicationName
        End Get
        Set(ByVal value As String)
            mApplicationName = value
        End Set
    End Property
    Public Property RoleDescrip() As String
        Get
            Return mRoleDescrip
        End Get
        Set(ByVal Value As String)
            mRoleDescrip = Value
        End Set
    End Property
    Public Property RoleId() As Integer
        Get
            Return mRoleId
        End Get
        Set(ByVal value As Integer)
            mRoleId = value
        End Set
    End Property

    ' Constructors
    Public Sub New()
        MyBase.New()
        ' Initialize the object variables
        Initialize()
    End Sub
    ''' <summary>
    ''' The application id comes first and the role id second, the reverse of the collections'
    ''' GetRole(roleId, applicationId). Any load failure surfaces from the constructor as a
    ''' BrarimexException.
    ''' </summary>
    Public Sub New(ByVal applicationIdIn As Integer, ByVal roleIdIn As Integer)
        MyBase.New()
        ' Initialize the object variables
        Initialize()

        ' Load the data
        Load(applicationIdIn, roleIdIn)

    End Sub

    Private Sub Initialize()
        mSystemRoleKey = 0
        mRoleId = 0
        mRoleDescrip = ""
        mApplicationId = 0
        mApplicationName = ""
    End Sub

    ''' <summary>
    ''' Fills the ids, the system role key, the role description and the application name from
    ''' the first row. A missing row throws.
    ''' </summary>
    Public Function Load(ByVal applicationIdIn As Integer, ByVal roleIdIn As Integer) As Object
        Dim mySystemRoleDb As BrarimexSystemRoleDb
        Dim myDs As DataSet
        mySystemRoleDb = New BrarimexSystemRoleDb()
        ' Every failure inside, including the not-found exceptions thrown below, reaches the
        ' caller as a BrarimexException. Its message carries the inner exception's message.
        Try
            myDs = mySystemRoleDb.GetSystemRole(applicationIdIn, roleIdIn)

            ' Zero rows means the application and role pair is not stored. This ends in the
            ' wrapped exception below.
            If myDs.Tables(0).Rows.Count > 0 Then
                ' We have a record - populate the object

                mSystemRoleKey = myDs.Tables(0).Rows(0)("systemRoleKey")
                mApplicationId = applicationIdIn
                mRoleId = roleIdIn

                ' Get and assign the Role Descrip from the role object
                ' Since we aren't saving the role and application here, we have to find the role and application objects in the collection manager
                Dim myRole As brarimexRole = New brarimexRole(CInt(myDs.Tables(0).Rows(0)("roleId")))
                If Not myRole Is Nothing Then
                    ' Assign the role 
                    RoleDescrip = myRole.RoleDescrip
                Else
                    ' Fatal error state - this indicates a system issue where the role has been deleted from the database but the user 
                    '   role combo has not been deleted.
                    Throw New BrarimexException("Fatal Error - Role not Found in Database")
                End If
                myRole = Nothing
                ' The application is looked up by the row's systemId column, and only its Name
                ' is kept.
                Dim myApp As BrarimexApplication = New BrarimexApplication(CInt(myDs.Tables(0).Rows(0)("systemId")))
                If Not myApp Is Nothing Then
                    ' Assign the application 
                    mApplicationName = myApp.Name
                Else
                    ' Fatal error state - this indicates a system issue where the application has been deleted from the database but the user 
                    '   role combo has not been deleted.
                    Throw New BrarimexException("Fatal Error - Application not Found in Database")
                End If
                myApp = Nothing
            Else
                ' No record - throw an exception
                Throw New BrarimexException("Application and Role combination not found in database.")
            End If
        Catch ex As System.Exception
            ' Represents a unanticipated state - throw a BRARIMEX exception
            Throw New BrarimexException("Exception thrown in Load() on BrarimexSystemRole. Message is: " & ex.Message)
        End Try
    End Function

    Public Function Persist() As Boolean
        Dim myPList As New BrarimexDbParmList()
        myPList.Add(New BrarimexDbParm("@systemRoleKey", mSystemRoleKey))
        myPList.Add(New BrarimexDbParm("@systemId", mApplicationId))
        myPList.Add(New BrarimexDbParm("@roleId", mRoleId))

        Dim mydbx As New BrarimexDbXfer
        mydbx.DatabaseMgr = WeltaRo.WeltaRoMgr.GetDatabaseObject()
        mydbx.DatabaseName = "quaroVio"
        mydbx.ParmList = myPList
        Return New BrarimexDbAccess().Insert(mydbx, "spBrarimexInsertSystemRole", True, "spBrarimexUpdateSystemRole")
    End Function

End Class

#End Region
