' Declares the data-access contract for the pass cache, covering records, categories and users,
' each of which can be saved, deleted and read. Reads come back either as DataSets or as typed
' list objects. Callers depend only on these signatures, so any storage class that implements them
' can be swapped in. Importing a file takes two calls: one reads the file into a DataSet, and the
' other saves that DataSet.
Imports System.xml

Public Interface IPassCacheDAL

#Region "Interface Definitions"

    Function CategoryIdExistsInPassCacheTable(ByVal catId As Integer) As Boolean

    Function CheckUserAndPassword(ByVal userNameIn As String, ByVal passwordIn As String) As Boolean


    Function UserIdExistsInPassCacheTable(ByVal userId As Integer) As Boolean

#Region "Pass Cache Record Interface Definitions"
    Function SavePassCacheRecord(ByVal passItemIn As passCache) As Boolean
    Function DeletePassCacheRecord(ByVal passItemIn As passCache) As Boolean
    Function GetPassCacheRecord(ByVal recordIdIn As Integer, Optional ByVal datasetTableName As String = "") As System.Data.DataSet
    Function GetAllPassCacheRecords() As System.Data.DataSet
    Function GetAllPassCacheRecordsUnencrypted() As System.Data.DataSet
    Function GetPassCacheList(ByVal userIdIn As Integer) As passCacheList

    Function SavePassCacheCategoryRecord(ByVal catIn As passCacheCategory) As Boolean

    Function ImportUnencryptedPassCacheFile(ByVal fileIn As String) As System.Data.DataSet
    Function SaveImportedPassCacheFile(ByVal dsIn As System.Data.DataSet) As Boolean
#End Region 'Pass Cache Record Interace Definitions

#Region "Pass Cache Category Interface Definitions"
    Function GetPassCacheCategoryList() As passCacheCategoryList
    Function GetAllPassCacheCategories() As System.Data.DataSet
    Function GetPassCacheCategory(ByVal catIdIn As Integer) As System.Data.DataSet
    ''' <summary>
    ''' Deleting a category returns passCacheMgr.DeleteResults rather than the Boolean that record
    ''' deletes return.
    ''' </summary>
    Function DeletePassCacheCategory(ByVal catIn As passCacheCategory) As passCacheMgr.DeleteResults


#End Region 'Pass Cache Category Interace Definitions

#Region "Pass Cache User Interface Definitions"
    Function SavePassCacheUserRecord(ByVal userIn As passCacheUser) As Boolean
    Function DeletePassCacheUser(ByVal userIn As passCacheUser) As passCacheMgr.DeleteResults

    Function GetPassCacheUserList() As passCacheUserList

    Function GetAllPassCacheUsers() As System.Data.DataSet
    Function GetPassCacheUser(ByVal userIdIn As Integer) As System.Data.DataSet
    ''' <summary>
    ''' This overload takes a String login and is told apart from the Integer id overload only by
    ''' parameter type.
    ''' </summary>
    Function GetPassCacheUser(ByVal userLoginIn As String) As System.Data.DataSet

#End Region 'Pass Cache User Interace Definitions

    'system-wide calls
    Function GetNextUserId() As Integer
    ''' <summary>
    ''' Separate generators return Integer keys for records and categories, alongside GetNextUserId
    ''' for users.
    ''' </summary>
    Function GetNextPassCacheKey() As Integer
    Function GetNextCategoryKey() As Integer


#End Region

End Interface 'IPassCacheDAL
