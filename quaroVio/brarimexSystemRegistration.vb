Imports WeltaRo

''' <summary>Custom Collection to store registration entries</summary>
''' <remarks></remarks>
Public Class brarimexSystemRegistrationList
    Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' CollectionBase refuses Nothing with an ArgumentNullException, so every stored item can
    ''' be cast back to brarimexSystemRegistration.
    ''' </summary>
    Public Sub Add(ByVal regIn As brarimexSystemRegistration)
        List.Add(regIn)
    End Sub
    ''' <summary>
    ''' Valid indexes run from 0 to Count - 1. With Count = 3, only 0, 1 and 2 are removed; any
    ''' other index raises System.Exception. On an empty list every index throws.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is a collection case to remove
        If index > Count - 1 Or index < 0 Then
            Throw New System.Exception("The index passed to the Remove method does not exist in the Collection")
        Else
            List.RemoveAt(index)
        End If
    End Sub
    ''' <summary>
    ''' Same range rule as Remove. With Count = 0 every index throws, so check Count before
    ''' looping.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As brarimexSystemRegistration
        Get
            ' The appropriate item is retrieved from the List object and
            ' explicitly cast to the brarimexSystemRegistration type, then returned to the 
            ' caller.
            If index > Count - 1 Or index < 0 Then
                Throw New System.Exception("The index passed to the Item method does not exist in the Collection")
            Else
                Return CType(List.Item(index), brarimexSystemRegistration)
            End If
        End Get
    End Property
End Class

''' <summary>
''' A registration is identified by the system id plus the customer email. The serial key is the
''' value stored against that pair.
''' </summary>
Public Class brarimexSystemRegistration
    Implements IQuaroVioBase
    Private mClassName As String = "brarimexSystemRegistration"
    Private mClassVersion As String = "1.0"
    Private mClassRelease As String = "a"
    Private mClassDescrip As String = "System Registration - Contains the information required to track a registered system"
    Private mSystemId As Long
    Private mCustEmail As String

    Private mSystemSerialNumber As brarimexSerialNumber

    ' Interface implementation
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

    Private mIsNewRecord As Boolean = Nothing
    Public Sub New()
        ' This constructor generates a new system key record
        MyBase.New()
        Initialize()
        mIsNewRecord = True
    End Sub
    ''' <summary>
    ''' The serial number object is kept by reference, not copied, so later changes through the
    ''' caller's object show up here too.
    ''' </summary>
    Public Sub New(ByVal systemIdIn As Long, ByVal custEmailIn As String, ByVal systemSerialNumberIn As brarimexSerialNumber)
        ' This constructor generates a new system key record
        MyBase.New()
        Initialize()
        ' Populate the object with the incoming data
        mSystemId = systemIdIn
        mCustEmail = custEmailIn
        mSystemSerialNumber = systemSerialNumberIn
        ' This must come after Initialize, which resets the flag to False.
        mIsNewRecord = True
    End Sub
    ''' <summary>
    ''' Resets all fields, including mIsNewRecord to False. Constructors that want a new record
    ''' have to set the flag after calling this.
    ''' </summary>
    Private Sub Initialize()
        mSystemId = 0
        mCustEmail = ""
        mSystemSerialNumber = New brarimexSerialNumber()
        mIsNewRecord = False
    End Sub
    ' Property exposure
    Public Property SystemId() As Object
        Get
            Return mSystemId
        End Get
        Set(ByVal value As Object)
            ' CLng rounds to the nearest even number, so 2.5 becomes 2 and 3.5 becomes 4. A
            ' non-numeric string throws InvalidCastException.
            mSystemId = CLng(value)
        End Set
    End Property
    Public Property CustomerEmail() As Object
        Get
            Return mCustEmail
        End Get
        Set(ByVal Value As Object)
            ' A number such as 5 is stored as "5". An object that is not a string or
            ' convertible throws InvalidCastException.
            mCustEmail = CType(Value, String)
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the brarimexSerialNumber object. The setter expects the serial string
    ''' and writes it into the existing object instead of replacing it.
    ''' </summary>
    Public Property SystemSerialNumber() As Object
        Get
            Return mSystemSerialNumber
        End Get
        Set(ByVal Value As Object)
            mSystemSerialNumber.SerialNumber = Value
        End Set
    End Property
    ''' <summary>
    ''' SaveRegistrationKeyRecord reads this flag to choose between the insert and the update
    ''' procedure.
    ''' </summary>
    Public ReadOnly Property IsNewRecord() As Object
        Get
            Return mIsNewRecord
        End Get
    End Property


    ' Business Methods
    ''' <summary>Validates the incoming data for save or load.</summary>
    ''' <remarks></remarks>
    Public Function Validate() As BrarimexValidationList
        ' All three checks always run, so one call reports every failure (codes 1001, 1002 and
        ' 1003). An empty list means the entry is valid.
        Dim myVal As BrarimexValidate
        Dim myCollection As New BrarimexValidationList()
        ' Check for the correct email syntax and not a null email
        If Not BrarimexBusinessFunctions.IsValidEmail(mCustEmail) Then
            ' Fails the test - Create the error item and add it to the collection
            myVal = New BrarimexValidate()
            With myVal
                .ErrorCode = 1001
                .ErrorDate = Today
                .ErrorDescription = "Invalid email address.  Must be in the form of name@location.extension."
                .ErrorOtherInfo = "brarimexSystemRegistration"
            End With
            myCollection.Add(myVal)
        End If
        ' Check for an incorrect system Id
        If mSystemId <= 0 Then
            ' Fails the test - Create the error item and add it to the collection
            myVal = New BrarimexValidate()
            With myVal
                .ErrorCode = 1002
                .ErrorDate = Today
                .ErrorDescription = "Invalid system code.  Must be greater than 0 as it is the key to the system table."
                .ErrorOtherInfo = "brarimexSystemRegistration"
            End With
            myCollection.Add(myVal)
        End If
        ' Make sure that the serial number is input
        If Not (mSystemSerialNumber.SerialNumber > "") Then
            ' Fails the test - Create the error item and add it to the collection
            myVal = New BrarimexValidate()
            ' VB string comparison treats Nothing as "", so only a non-empty serial passes
            ' this test. The default serial of "" fails until one is set.
            With myVal
                .ErrorCode = 1003
                .ErrorDate = Today
                .ErrorDescription = "Invalid Serial Number.  Must be provided prior to validation."
                .ErrorOtherInfo = "brarimexSystemRegistration"
            End With
            myCollection.Add(myVal)
        End If

        ' Return the collection object
        Return myCollection
    End Function

    ''' <summary>
    ''' Returns False both when validation fails and when the save fails. The reasons are not
    ''' returned, so callers must call Validate to find out which check failed.
    ''' </summary>
    Public Function Persist() As Boolean
        ' Declare the return variable
        Dim myReturn As Boolean = False

        ' Check the incoming data for validity
        Dim myValid As BrarimexValidationList
        Dim myDbMgr As brarimexSystemRegistrationManager
        myValid = Validate()
        If myValid.Count = 0 Then
            ' Data is valid - save it
            myDbMgr = New brarimexSystemRegistrationManager()
            ' The manager validates again, so calling it directly with invalid data also
            ' returns False.
            myReturn = myDbMgr.SaveRegistrationKeyRecord(Me)
        End If

        ' Return the result
        Return myReturn
    End Function

    ''' <summary>
    ''' Needs both a system id above 0 and a non-empty email. Otherwise it throws before any
    ''' database call is made.
    ''' </summary>
    Public Function Load() As Boolean

        ' Declare the return variable
        Dim myReturn As Boolean = False

        ' Declare the working variables
        Dim myDbMgr As brarimexSystemRegistrationManager
        Dim myDs As DataSet

        ' A Nothing email counts as "" here and fails this test.
        If mSystemId > 0 And mCustEmail > "" Then
            ' Data is there to retrieve the record - retrieve it
            myDbMgr = New brarimexSystemRegistrationManager()
            ' Only the serialKey column of the first row is read.
            myDs = myDbMgr.GetRegistrationKeyRecord(mSystemId, mCustEmail)
            ' When no row comes back, the serial keeps its current value, but the record is
            ' still marked not new below. A later Persist will then go through the update
            ' procedure rather than the insert.
            If myDs.Tables(0).Rows.Count > 0 Then
                ' We have data to work with...Populate the object
                mSystemSerialNumber.SerialNumber = myDs.Tables(0).Rows(0)("serialKey")
                myReturn = True
            End If

            ' Mark the new record tag for business methods
            mIsNewRecord = False
        Else
            ' Raise an error
            Throw New BrarimexException("Cannot load a SYstem Registration without the System Id and Customer Email - Contact System Support")
        End If

        ' Return the result
        Return myReturn
    End Function

    ''' <summary>
    ''' No validation happens here. The manager skips the database and returns False when the id
    ''' is 0 or less or the email is empty.
    ''' </summary>
    Public Function Delete() As Boolean
        ' Declare the return variable
        Dim myReturn As Boolean = False

        Dim myDbMgr As brarimexSystemRegistrationManager

        ' Delete the data
        myDbMgr = New brarimexSystemRegistrationManager()
        myReturn = myDbMgr.DeleteRegistrationKeyRecord(Me)

        ' Return the result
        Return myReturn
    End Function

End Class

Public Class brarimexSerialNumber
    Private mSerNum As String
    Public Property SerialNumber() As Object
        Get
            Return mSerNum
        End Get
        Set(ByVal value As Object)
            mSerNum = CType(value, String)
        End Set
    End Property
    Public Sub New()
        mSerNum = ""
    End Sub
End Class

''' <summary>Saves and retrieves the registration entries in the database</summary>
Public Class brarimexSystemRegistrationManager
    Private mDbMgr As WeltaRoMgr
    ''' <summary>
    ''' Every manager needs a database object. Construction fails with GetDatabaseObject's
    ''' BrarimexDataException when there is none.
    ''' </summary>
    Public Sub New()
        ' Instantiate the needed object variables
        mDbMgr = WeltaRo.WeltaRoMgr.GetDatabaseObject
        ' Error if the dbMgr variable is not instantiated
        If mDbMgr Is Nothing Then
            Dim myEx As New BrarimexException("Pass Cache Manager instantiated without a current WeltaRoMgr.")
            Throw myEx
        End If

    End Sub

#Region "Data Methods"
    ''' <summary>Saves the registration key to the supplied system id key</summary>
    ''' <param name="regItemIn">registration object to save</param>
    ''' <returns>True = Save went as planned</returns>
    ''' <remarks></remarks>
    Public Function SaveRegistrationKeyRecord(ByVal regItemIn As brarimexSystemRegistration) _
        As Boolean
        ' Declare the variables
        Dim myValid As BrarimexValidationList
        Dim myDa As BrarimexDbAccess
        Dim myDbm As WeltaRo.WeltaRoMgr
        Dim myPList As BrarimexDbParmList
        Dim mydbx As BrarimexDbXfer
        Dim myReturn As Boolean = False

        ' Make sure the object is valid
        myValid = regItemIn.Validate
        ' An empty validation list is the only path that reaches the database. Otherwise the
        ' method returns False.
        If myValid.Count <= 0 Then
            ' Passed validation - execute the save activity

            ' Set up the parameters for the data save
            myPList = New BrarimexDbParmList()
            myPList.Add(New BrarimexDbParm("@systemId", regItemIn.SystemId))
            myPList.Add(New BrarimexDbParm("@custEmail", regItemIn.CustomerEmail))
            ' SystemSerialNumber is typed Object, so it is cast back to reach the serial
            ' string.
            myPList.Add(New BrarimexDbParm("@serialKey", CType(regItemIn.SystemSerialNumber, brarimexSerialNumber).SerialNumber))

            ' Instantiate and Initalize the core objects
            myDbm = WeltaRo.WeltaRoMgr.GetDatabaseObject()
            myDa = New BrarimexDbAccess()
            mydbx = New BrarimexDbXfer
            mydbx.DatabaseMgr = myDbm
            mydbx.DatabaseName = "quaroVio"
            mydbx.ParmList = myPList

            ' Execute the save 
            If CType(regItemIn.IsNewRecord, Boolean) Then
                ' New records go through the insert procedure, which is also handed the name
                ' of the update procedure.
                If myDa.Insert(mydbx, "spBrarimexInsertKeyRegistration", True, "spBrarimexUpdateKeyRegistration") Then
                    ' Indicate the success of the save
                    myReturn = True
                End If
            Else
                ' Existing records only run the update procedure. The save counts as
                ' successful only when Update returns True.
                If myDa.Update(mydbx, "spBrarimexUpdateKeyRegistration") Then
                    ' Indicate the success of the save
                    myReturn = True
                End If
            End If

        End If

        ' Return the result
        Return myReturn
    End Function

    ''' <summary>Deletes the registration key to the supplied system id key</summary>
    ''' <param name="regItemIn">registration object to delete</param>
    ''' <returns>True = Delete went as planned</returns>
    ''' <remarks></remarks>
    Public Function DeleteRegistrationKeyRecord(ByVal regItemIn As brarimexSystemRegistration) _
        As Boolean
        ' Declare the variables
        Dim myDa As BrarimexDbAccess
        Dim myDbm As WeltaRo.WeltaRoMgr
        Dim myPList As BrarimexDbParmList
        Dim mydbx As BrarimexDbXfer
        Dim myReturn As Boolean = False

        ' Set up the parameters for the key deletion
        myPList = New BrarimexDbParmList()
        ' Only the system id and email identify the row, so the serial is not sent. These
        ' parameters are built before the guard below runs.
        myPList.Add(New BrarimexDbParm("@systemId", regItemIn.SystemId))
        myPList.Add(New BrarimexDbParm("@custEmail", regItemIn.CustomerEmail))

        ' Instantiate and Initalize the core objects
        myDbm = WeltaRo.WeltaRoMgr.GetDatabaseObject()
        myDa = New BrarimexDbAccess()
        mydbx = New BrarimexDbXfer
        mydbx.DatabaseMgr = myDbm
        mydbx.DatabaseName = "quaroVio"
        mydbx.ParmList = myPList

        ' Validate the data and delete if it passes
        If regItemIn.SystemId > 0 And regItemIn.CustomerEmail > "" Then
            ' Passed validation - execute the delete activity

            ' Execute the delete 
            If myDa.Update(mydbx, "spBrarimexDeleteKeyRegistration") Then
                ' Indicate the success of the delete
                myReturn = True
            Else
                ' Indicate the failure of the delete
                myReturn = False
            End If

        Else
            ' does not pass validation - nothing to delete
        End If

        ' Return the result
        Return myReturn
    End Function

    ''' <summary>Returns the registration key record given the key, then drops the value in the dataset</summary>
    ''' <param name="systemIdIn">Int32 that represents the system to be queried</param>
    ''' <returns>DataSet ( with value in rows(0)(0) )</returns>
    ''' <remarks></remarks>
    Public Function GetRegistrationKeyRecord(ByVal systemIdIn As Integer, _
        ByVal emailIdIn As String, Optional ByVal datasetTableName As String = "") As DataSet
        ' Declare the variables
        Dim myDa As BrarimexDbAccess
        Dim myPList As BrarimexDbParmList
        Dim mydbx As BrarimexDbXfer
        Dim myDs As DataSet

        ' Set up the parameters for the data retrieval
        myPList = New BrarimexDbParmList()
        ' The system id is taken as Integer here, while the registration stores it as Long.
        myPList.Add(New BrarimexDbParm("@systemId", systemIdIn))
        myPList.Add(New BrarimexDbParm("@custEmail", emailIdIn))

        ' Instantiate and Initalize the core objects
        myDa = New BrarimexDbAccess()
        mydbx = New BrarimexDbXfer
        mydbx.DatabaseMgr = mDbMgr
        mydbx.DatabaseName = "quaroVio"
        mydbx.ParmList = myPList

        ' Retrieve the data and return it
        If datasetTableName = "" Then datasetTableName = "tblRegisteredKeys"
        ' An empty table name, or Nothing (which VB compares equal to ""), falls back to
        ' tblRegisteredKeys.
        myDs = myDa.GetRecord(mydbx, "spBrarimexSelKeyRegistration", datasetTableName)

        ' Return the value
        Return myDs

    End Function

    ''' <summary>Gets all the registration keys for a given system</summary>
    ''' <param name="systemIdIn">Int32 that represents the system to be queried</param>
    ''' <returns>DataSet ( with value in rows(0)(0) )</returns>
    ''' <remarks></remarks>
    Public Function GetRegistrationKeyRecordsBySystem(ByVal systemIdIn As Integer, _
        Optional ByVal datasetTableName As String = "") As DataSet
        ' Declare the variables
        Dim myDa As BrarimexDbAccess
        Dim myPList As BrarimexDbParmList
        Dim mydbx As BrarimexDbXfer
        Dim myDs As DataSet

        ' Set up the parameters for the data retrieval
        myPList = New BrarimexDbParmList()
        ' Only the system id is sent, so the result may hold one row per registered customer
        ' email.
        myPList.Add(New BrarimexDbParm("@systemId", systemIdIn))

        ' Instantiate and Initalize the core objects
        myDa = New BrarimexDbAccess()
        mydbx = New BrarimexDbXfer
        mydbx.DatabaseMgr = mDbMgr
        mydbx.DatabaseName = "quaroVio"
        mydbx.ParmList = myPList

        ' Retrieve the data and return it
        If datasetTableName = "" Then datasetTableName = "tblRegisteredKeys"
        myDs = myDa.GetRecord(mydbx, "spBrarimexSelKeyRegistrationsBySystem", datasetTableName)

        ' Return the value
        Return myDs

    End Function
    ''' <summary>Returns all of the registration key records in a dataset</summary>
    ''' <returns>DataSet</returns>
    ''' <remarks></remarks>
    Public Function GetAllRegistrationKeyRecords() As DataSet
        ' Declare the variables
        Dim myDa As BrarimexDbAccess
        Dim myPList As BrarimexDbParmList
        Dim mydbx As BrarimexDbXfer
        Dim myDs As DataSet

        ' Set up the (empty) parameter list
        myPList = New BrarimexDbParmList()

        ' Instantiate and Initalize the core objects
        myDa = New BrarimexDbAccess()
        mydbx = New BrarimexDbXfer
        mydbx.DatabaseMgr = mDbMgr
        mydbx.DatabaseName = "quaroVio"
        ' The list stays empty because the select-all procedure takes no parameters.
        mydbx.ParmList = myPList

        ' Retrieve the data and return it
        myDs = myDa.GetRecord(mydbx, "spBrarimexSelAllKeyRegistration", "tblRegisteredKeys")

        ' Return the value
        Return myDs

    End Function
#End Region

End Class
