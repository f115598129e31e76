Imports quaroVio

''' <summary>
''' Every business object creates its own instance for each load, save or delete, so the data store
''' choice is re-read from the global parameters each time. Apart from the constructor, every method
''' forwards unchanged to the IPassCacheDAL implementation chosen there.
''' </summary>
Public Class passCacheMgr
    Private mPassCacheGlobal As BrarimexPassCacheGlobal
    Private mDataAccessManager As IPassCacheDAL

    ''' <summary>
    ''' These values match the DataStoreMethod parameter read in the constructor; only XmlFile leads
    ''' to a usable instance.
    ''' </summary>
    Public Enum DataStore As Integer
        XmlFile = 1
        SqlServer = 2
    End Enum

    ''' <summary>
    ''' Only a DataStoreMethod parameter equal to 1 (DataStore.XmlFile) is accepted, which builds a
    ''' passCacheXmlMgr on the application's XML data path. Any other value, including 2 for
    ''' SqlServer, throws BrarimexException, so no instance exists unless the XML store is
    ''' configured.
    ''' </summary>
    Public Sub New()
        mPassCacheGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal
        Dim dataStoreMethod As Object = mPassCacheGlobal.GetParameterValue("DataStoreMethod")
        ' The parameter is an Object compared with enum values, so the match is late bound and a
        ' value that converts to 1 also selects the XML store.
        Select Case dataStoreMethod
            Case DataStore.XmlFile
                mDataAccessManager = New passCacheXmlMgr(CType(mPassCacheGlobal.ApplicationXmlDataPath, String))
            Case Else
                '  All else would be a multiuser version, which is not supported.
                Dim ex As New BrarimexException("Multiuser version not supported.")
                Throw ex
        End Select
    End Sub

    Public Function SavePassCacheRecord(ByVal passItemIn As passCache) As Boolean
        Return mDataAccessManager.SavePassCacheRecord(passItemIn)
    End Function

    Public Function DeletePassCacheRecord(ByVal passItemIn As passCache) As Boolean
        Return mDataAccessManager.DeletePassCacheRecord(passItemIn)
    End Function

    ''' <summary>
    ''' Returns whatever DataSet the data layer builds; passCache.Load reads only row 0 of table 0
    ''' from it.
    ''' </summary>
    Public Function GetPassCacheRecord(ByVal recordIdIn As Integer, Optional ByVal datasetTableName As String = "") As DataSet
        Return mDataAccessManager.GetPassCacheRecord(recordIdIn, datasetTableName)
    End Function

    Public Function GetAllPassCacheRecords() As DataSet
        Return mDataAccessManager.GetAllPassCacheRecords
    End Function

    Public Function GetAllPassCacheRecordsUnencrypted() As DataSet
        Return mDataAccessManager.GetAllPassCacheRecordsUnencrypted
    End Function

    Public Function GetPassCacheList(ByVal userIdIn As Integer) As PassCacheList
        Return mDataAccessManager.GetPassCacheList(userIdIn)
    End Function

    Public Function SavePassCacheCategoryRecord(ByVal catIn As passCacheCategory) As Boolean
        Return mDataAccessManager.SavePassCacheCategoryRecord(catIn)
    End Function


    Public Function ImportUnencryptedPassCacheFile(ByVal fileIn As String) As DataSet
        Return mDataAccessManager.ImportUnencryptedPassCacheFile(fileIn)
    End Function
    Public Function SaveImportedPassCacheFile(ByVal dsIn As DataSet) As Boolean
        Return mDataAccessManager.SaveImportedPassCacheFile(dsIn)
    End Function

    Public Function GetPassCacheCategoryList() As PassCacheCategoryList
        Return mDataAccessManager.GetPassCacheCategoryList()
    End Function

    Public Function GetAllPassCacheCategories() As DataSet
        Return mDataAccessManager.GetAllPassCacheCategories()
    End Function
    Public Function GetPassCacheCategory(ByVal catIdIn As Integer) As DataSet
        Return mDataAccessManager.GetPassCacheCategory(catIdIn)
    End Function
    ''' <summary>
    ''' The members take the default values 0, 1 and 2, which passCacheCategory.Delete and
    ''' passCacheUser.Delete return after CInt: 0 deleted, 1 not deleted because of a foreign key, 2
    ''' failed.
    ''' </summary>
    Public Enum DeleteResults
        Deleted
        NotDeletedForeignKey
        NotDeletedDbError
    End Enum
    ''' <summary>
    ''' Category and user deletes return a three-way DeleteResults rather than the Boolean used for
    ''' pass cache records.
    ''' </summary>
    Public Function DeletePassCacheCategory(ByVal catIn As passCacheCategory) As DeleteResults
        Return mDataAccessManager.DeletePassCacheCategory(catIn)
    End Function

    Public Function CategoryIdExistsInPassCacheTable(ByVal catId As Integer) As Boolean
        Return mDataAccessManager.CategoryIdExistsInPassCacheTable(catId)
    End Function

    Public Function SavePassCacheUserRecord(ByVal userIn As passCacheUser) As Boolean
        Return mDataAccessManager.SavePassCacheUserRecord(userIn)
    End Function
    Public Function DeletePassCacheUser(ByVal userIn As passCacheUser) As DeleteResults
        Return mDataAccessManager.DeletePassCacheUser(userIn)
    End Function
    Public Function UserIdExistsInPassCacheTable(ByVal userId As Integer) As Boolean
        Return mDataAccessManager.UserIdExistsInPassCacheTable(userId)
    End Function
    Public Function GetPassCacheUserList() As PassCacheUserList
        Return mDataAccessManager.GetPassCacheUserList()
    End Function

    Public Function GetAllPassCacheUsers() As DataSet
        Return mDataAccessManager.GetAllPassCacheUsers()
    End Function

    Public Function GetPassCacheUser(ByVal userIdIn As Integer) As DataSet
        Return mDataAccessManager.GetPassCacheUser(userIdIn)
    End Function
    Public Function GetPassCacheUser(ByVal userLoginIn As String) As DataSet
        Return mDataAccessManager.GetPassCacheUser(userLoginIn)
    End Function


    ''' <summary>
    ''' The three GetNext methods take no arguments and rely entirely on the data layer for the next
    ''' key value.
    ''' </summary>
    Public Function GetNextUserId() As Integer
        Return mDataAccessManager.GetNextUserId()
    End Function

    Public Function GetNextPassCacheKey() As Integer
        Return mDataAccessManager.GetNextPassCacheKey()
    End Function

    Public Function GetNextCategoryKey() As Integer
        Return mDataAccessManager.GetNextCategoryKey()
    End Function

    ''' <summary>
    ''' Passes the user name and password through unchanged; this class adds no checking of its own.
    ''' </summary>
    Public Function CheckUserAndPassword(ByVal userNameIn As String, ByVal passwordIn As String) As Boolean
        Return mDataAccessManager.CheckUserAndPassword(userNameIn, passwordIn)
    End Function

End Class
