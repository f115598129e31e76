Imports System.Xml
Imports quaroVio

Public Class passCacheXmlMgr
    Implements IPassCacheDAL
    'Class vars
    Private mPassCacheGlobal As BrarimexPassCacheGlobal
    Private mXmlFileLocation As String

    'Supporting objects
    Private dsPC As DataSet
    ''' <summary>
    ''' The dsPC, dsCat and dsUser fields are scratch space. Every method that reads one first loads
    ''' it fresh from disk, so nothing read in one call carries into the next. An edit that is not
    ''' written back before the method ends is lost.
    ''' </summary>
    Private dsCat As DataSet
    Private dsUser As DataSet

    ''' <summary>
    ''' Selects which of the three files LoadDatasetFromXML and LoadDatasetSchemaFromXML open; each
    ''' member maps to one configured file-name parameter read through mPassCacheGlobal.
    ''' </summary>
    Private Enum XML_FILE
        PASSCACHE
        CATEGORY
        USER
    End Enum

    ''' <summary>
    ''' appDataPath is stored as given. File paths are later built by plain concatenation with the
    ''' configured file name, so no separator is inserted and the value must already end with one.
    ''' </summary>
    Public Sub New(ByVal appDataPath As String)
        mXmlFileLocation = appDataPath
        ' The global settings object fetched here supplies every data-file name through
        ' GetParameterValue and the LogExceptions switch used by the write paths.
        mPassCacheGlobal = BrarimexPassCacheGlobal.GetBrarimexGlobal()
    End Sub

#Region "Pass Cache Table Processing"
    ''' <summary>
    ''' Inserts or updates one record and returns True only when the file write succeeded. The
    ''' caller's passCache receives the assigned key when a new record is created.
    ''' </summary>
    Public Function SavePassCacheRecord(ByVal passItemIn As passCache) As Boolean Implements IPassCacheDAL.SavePassCacheRecord
        Dim isSaved As Boolean = False
        Dim i As Integer = 0
        Dim dr As DataRow
        Dim eng As brarimexCryptoSimple = New brarimexCryptoSimple

        ' Exit Function returns the function's default value, False, so a record that fails
        ' Validate cannot be told apart from a failed write, and the file is not touched.
        If passItemIn.Validate().Count > 0 Then
            Exit Function
        End If

        'Get the existing record from the XML files
        dsPC = LoadDatasetFromXML(XML_FILE.PASSCACHE)

        ' A positive RecordId means update. The loop leaves i at the matching row, or at
        ' Rows.Count when nothing matched, because a For loop that runs to completion ends one
        ' past its last index.
        If passItemIn.RecordId > 0 Then
            For i = 0 To dsPC.Tables(0).Rows.Count - 1
                If dsPC.Tables(0).Rows(i)("recKey") = passItemIn.recordId Then
                    Exit For
                End If
            Next i
            ' An id no longer in the file gets a new row under that id.
            If i = dsPC.Tables(0).Rows.Count Then
                dsPC.Tables(0).Rows.Add(dsPC.Tables(0).NewRow())
                dsPC.Tables(0).Rows(i)("recKey") = passItemIn.RecordId
            End If
        Else
            ' New records get a row first and a key second. GetNextPassCacheKey reads the file on
            ' disk, not dsPC, so the unsaved row does not affect the key: with keys 3 and 7 on
            ' disk the new key is 8.
            dr = dsPC.Tables(0).NewRow()
            dsPC.Tables(0).Rows.Add(dr)

            i = dsPC.Tables(0).Rows.Count - 1
            passItemIn.RecordId = Me.GetNextPassCacheKey()
            dsPC.Tables(0).Rows(i)("recKey") = passItemIn.RecordId
        End If


        ' userId and targetCategory are stored as given. Each of the nine text fields is encrypted
        ' with brarimexCryptoSimple.Encrypt and then Base64-encoded so the bytes fit in an XML
        ' text node. GetAllPassCacheRecordsUnencrypted reverses exactly these nine columns.
        dsPC.Tables(0).Rows(i)("userId") = passItemIn.userId
        dsPC.Tables(0).Rows(i)("targetDescription") = Convert.ToBase64String(eng.Encrypt((passItemIn.Description)))
        dsPC.Tables(0).Rows(i)("targetCategory") = passItemIn.category
        dsPC.Tables(0).Rows(i)("targetLogIn") = Convert.ToBase64String(eng.Encrypt((passItemIn.Login)))
        dsPC.Tables(0).Rows(i)("targetPassword") = Convert.ToBase64String(eng.Encrypt((passItemIn.Password)))
        dsPC.Tables(0).Rows(i)("targetUserName") = Convert.ToBase64String(eng.Encrypt((passItemIn.UserName)))
        dsPC.Tables(0).Rows(i)("targetEmail") = Convert.ToBase64String(eng.Encrypt((passItemIn.Email)))
        dsPC.Tables(0).Rows(i)("targetWebSite") = Convert.ToBase64String(eng.Encrypt((passItemIn.WebSite)))
        dsPC.Tables(0).Rows(i)("targetFtp") = Convert.ToBase64String(eng.Encrypt((passItemIn.Ftp)))
        dsPC.Tables(0).Rows(i)("targetComments") = Convert.ToBase64String(eng.Encrypt((passItemIn.Notes)))
        ' DateTime.Today holds the current date with a midnight time of day.
        dsPC.Tables(0).Rows(i)("lastUpdatedDate") = System.DateTime.Today
        dsPC.Tables(0).Rows(i)("targetPasswordAnswer") = Convert.ToBase64String(eng.Encrypt((passItemIn.PasswordQuestionAnswer)))

        'Now write the updated data back to the XML file
        Try
            ' WriteSchema puts the schema inline in the data file. LoadDatasetSchemaFromXML
            ' depends on that to rebuild an empty table with the same columns.
            dsPC.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("PassCacheXMLDataFile"), XmlWriteMode.WriteSchema)
            isSaved = True
        Catch ex As Exception
            ' Write errors are caught rather than thrown: the caller only sees False, and the
            ' exception is logged only when LogExceptions is set.
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Pass Cache XML File in SavePassCacheRecord.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try

        Return isSaved
    End Function

    ''' <summary>
    ''' Removes the row whose recKey matches and rewrites the file. If no row matches, the unchanged
    ''' data is still written and True is returned.
    ''' </summary>
    Public Function DeletePassCacheRecord(ByVal passItemIn As passCache) As Boolean Implements IPassCacheDAL.DeletePassCacheRecord
        Dim isDeleted As Boolean = False
        Dim dsSchema As New DataSet
        Dim i As Integer = 0

        'Get the existing record from the XML files
        dsPC = LoadDatasetFromXML(XML_FILE.PASSCACHE)

        dsSchema = LoadDatasetSchemaFromXML(XML_FILE.PASSCACHE)
        dsSchema.Tables(0).TableName = "tblPassCache"

        For i = 0 To dsPC.Tables(0).Rows.Count - 1
            If dsPC.Tables(0).Rows(i)("recKey") = passItemIn.recordId Then
                ' Delete only marks the row as deleted. WriteXml writes current rows, so the
                ' marked row is left out of the file. Exit For stops after the first match.
                dsPC.Tables(0).Rows(i).Delete()
                Exit For
            End If
        Next i

        'Now write the updated data back to the XML file
        Try
            dsPC.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("PassCacheXMLDataFile"), XmlWriteMode.WriteSchema)
            isDeleted = True
        Catch ex As Exception
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Pass Cache XML File in DeletePassCacheRecord.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try

        Return isDeleted

    End Function
    ''' <summary>
    ''' Returns a one-row DataSet holding the stored record, with its text fields still encrypted,
    ''' or Nothing when recordIdIn is not in the file. The table is named datasetTableName, or
    ''' tblPassCache when that argument is empty.
    ''' </summary>
    Public Function GetPassCacheRecord(ByVal recordIdIn As Integer, Optional ByVal datasetTableName As String = "") As DataSet Implements IPassCacheDAL.GetPassCacheRecord
        Dim dsReturn As New DataSet
        Dim dr As DataRow
        Dim i As Integer = 0
        Dim x As Integer

        'Retrieve the dataset from an XML file
        dsPC = LoadDatasetFromXML(XML_FILE.PASSCACHE)

        'Setup our BrarimexPassCache return dataset format
        dsReturn = LoadDatasetSchemaFromXML(XML_FILE.PASSCACHE)
        If datasetTableName = "" Then
            datasetTableName = "tblPassCache"
        End If
        dsReturn.Tables(0).TableName = datasetTableName

        'Insert the rows in our dataset from the data in our dataset
        dr = dsReturn.Tables(0).NewRow()
        ' The single row object made before the loop is added at most once, since the loop stops
        ' at the first recKey match.
        For i = 0 To dsPC.Tables(0).Rows.Count - 1
            If dsPC.Tables(0).Rows(i)("recKey") = recordIdIn Then
                ' Columns are copied by position. This works because dsReturn's schema and dsPC's
                ' data come from the same file and so share their column order.
                For x = 0 To dsPC.Tables(0).Columns.Count - 1
                    dr(x) = dsPC.Tables(0).Rows(i)(x)
                Next x
                dsReturn.Tables(0).Rows.Add(dr)
                Exit For
            End If
        Next i
        If dsReturn.Tables(0).Rows.Count = 0 Then
            Return Nothing
        End If

        Return dsReturn
    End Function
    ''' <summary>
    ''' Returns the whole table as stored, with every text field still in its encrypted Base64 form.
    ''' </summary>
    Public Function GetAllPassCacheRecords() As DataSet Implements IPassCacheDAL.GetAllPassCacheRecords
        Try
            Return LoadDatasetFromXML(XML_FILE.PASSCACHE)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Loads every record and replaces the nine encrypted text columns with decrypted text in the
    ''' returned DataSet only; the file itself is not rewritten. A value that is not valid Base64
    ''' raises FormatException, which is rethrown to the caller.
    ''' </summary>
    Public Function GetAllPassCacheRecordsUnencrypted() As DataSet Implements IPassCacheDAL.GetAllPassCacheRecordsUnencrypted
        Try
            GetAllPassCacheRecordsUnencrypted = LoadDatasetFromXML(XML_FILE.PASSCACHE)
            ' An empty file yields the empty table unchanged, with no crypto object created.
            If GetAllPassCacheRecordsUnencrypted.Tables(0).Rows.Count > 0 Then
                Dim i As Integer
                Dim eng As brarimexCryptoSimple = New brarimexCryptoSimple
                For i = 0 To GetAllPassCacheRecordsUnencrypted.Tables(0).Rows.Count - 1
                    ' Each stored value goes through CheckForNull and is then Base64-decoded. This
                    ' mirrors the Encrypt-then-ToBase64String order used by SavePassCacheRecord
                    ' and SaveImportedPassCacheFile.
                    Dim ciphertextDescriptionBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull((GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetDescription"))))
                    Dim ciphertextLoginBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull((GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetLogin"))))
                    Dim ciphertextPassBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull((GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetPassword"))))
                    Dim ciphertextUserNameBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetUserName")))
                    Dim ciphertextEmailBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetEmail")))
                    Dim ciphertextWebSiteBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetWebSite")))
                    Dim ciphertextFTPBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetFtp")))
                    Dim ciphertextCommentsBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetComments")))
                    Dim ciphertextQBytes() As Byte = Convert.FromBase64String(BrarimexBusinessFunctions.CheckForNull(GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetPasswordAnswer")))

                    ' The decrypted strings overwrite the same columns, so the returned rows keep
                    ' the stored schema, recKey, userId and targetCategory values.
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetDescription") = eng.Decrypt((ciphertextDescriptionBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetLogIn") = eng.Decrypt((ciphertextLoginBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetPassword") = eng.Decrypt((ciphertextPassBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetUserName") = eng.Decrypt(ciphertextUserNameBytes)
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetEmail") = eng.Decrypt((ciphertextEmailBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetWebSite") = eng.Decrypt((ciphertextWebSiteBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetFtp") = eng.Decrypt((ciphertextFTPBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetComments") = eng.Decrypt((ciphertextCommentsBytes))
                    GetAllPassCacheRecordsUnencrypted.Tables(0).Rows(i)("targetPasswordAnswer") = eng.Decrypt((ciphertextQBytes))

                Next i

            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds the list of records owned by userIdIn, one passCache per matching recKey, then sorts
    ''' it by Description. A user with no records gets an empty list.
    ''' </summary>
    Public Function GetPassCacheList(ByVal userIdIn As Integer) As passCacheList Implements IPassCacheDAL.GetPassCacheList
        Dim i As Integer = 0
        Dim ColReturn As New passCacheList

        dsPC = LoadDatasetFromXML(XML_FILE.PASSCACHE)
        For i = 0 To dsPC.Tables(0).Rows.Count - 1
            If dsPC.Tables(0).Rows(i)("userId") = userIdIn Then
                ' Only recKey is taken from the row; no other column is passed to the passCache
                ' constructor.
                Dim p As New passCache(dsPC.Tables(0).Rows(i)("recKey"))
                ColReturn.Add(p)
            End If
        Next i
        Dim sort As New passCacheListSort
        sort.SortPassCacheCollection(ColReturn, "Description")

        Return ColReturn
    End Function

#End Region

#Region "Import Pass Cache"
    ''' <summary>
    ''' Reads a caller-chosen XML file into a new DataSet. Its tables and columns come from the
    ''' file's own schema or are inferred from its content. Nothing is decrypted or stored here;
    ''' SaveImportedPassCacheFile does the storing.
    ''' </summary>
    Function ImportUnencryptedPassCacheFile(ByVal fileIn As String) As DataSet Implements IPassCacheDAL.ImportUnencryptedPassCacheFile
        Dim dsReturn As New DataSet
        Try
            Dim settings As New XmlReaderSettings
            ' DTD declarations are skipped, and with no resolver set, no external resource named
            ' in the file is fetched during the read.
            settings.DtdProcessing = DtdProcessing.Ignore
            settings.XmlResolver = Nothing
            Using reader As XmlReader = XmlReader.Create(fileIn, settings)
                dsReturn.ReadXml(reader)
            End Using
        Catch ex As Exception
            Throw ex
        End Try

        Return dsReturn

    End Function
    ''' <summary>
    ''' Encrypts the nine text columns of every row of dsIn in place, then writes dsIn over the
    ''' pass-cache file. The imported data therefore replaces every stored record rather than
    ''' merging with them.
    ''' </summary>
    Function SaveImportedPassCacheFile(ByVal dsIn As DataSet) As Boolean Implements IPassCacheDAL.SaveImportedPassCacheFile
        Dim i As Integer
        Dim eng As brarimexCryptoSimple = New brarimexCryptoSimple
        Dim isSaved As Boolean = False

        ' These nine column names must exist in Tables(0). A missing one raises ArgumentException
        ' here, outside the Try, so it reaches the caller before anything is written. The caller's
        ' dsIn is left holding the encrypted values after the call.
        For i = 0 To dsIn.Tables(0).Rows.Count - 1
            dsIn.Tables(0).Rows(i)("targetDescription") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetDescription"))))
            dsIn.Tables(0).Rows(i)("targetLogIn") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetLogIn"))))
            dsIn.Tables(0).Rows(i)("targetPassword") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetPassword"))))
            dsIn.Tables(0).Rows(i)("targetUserName") = Convert.ToBase64String(eng.Encrypt(dsIn.Tables(0).Rows(i)("targetUserName")))
            dsIn.Tables(0).Rows(i)("targetEmail") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetEmail"))))
            dsIn.Tables(0).Rows(i)("targetWebSite") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetWebSite"))))
            dsIn.Tables(0).Rows(i)("targetFtp") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetFtp"))))
            dsIn.Tables(0).Rows(i)("targetComments") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetComments"))))
            dsIn.Tables(0).Rows(i)("targetPasswordAnswer") = Convert.ToBase64String(eng.Encrypt((dsIn.Tables(0).Rows(i)("targetPasswordAnswer"))))
        Next i

        'Now write the updated data back to the XML file
        Try
            ' Any other tables or columns dsIn carries are written too, along with their inline
            ' schema, and later loads read them back as they are.
            dsIn.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("PassCacheXMLDataFile"), XmlWriteMode.WriteSchema)
            isSaved = True
        Catch ex As Exception
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Pass Cache XML File in SavePassCacheRecord.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try

        Return isSaved
    End Function
#End Region

#Region "Category Table Processing"
    ''' <summary>
    ''' Same insert-or-update flow as SavePassCacheRecord, applied to the category file. categoryId
    ''' is the key and categoryDescrip is the only data, stored unencrypted.
    ''' </summary>
    Public Function SavePassCacheCategoryRecord(ByVal catIn As passCacheCategory) As Boolean Implements IPassCacheDAL.SavePassCacheCategoryRecord
        Dim isSaved As Boolean = False
        Dim i As Integer = 0
        Dim dr As DataRow

        If catIn.Validate().Count > 0 Then
            Exit Function
        End If

        'Get the existing record from the XML files
        dsCat = LoadDatasetFromXML(XML_FILE.CATEGORY)

        ' A positive CategoryId means update; as in SavePassCacheRecord, i ends at the matching
        ' row or at Rows.Count when none matched.
        If catIn.CategoryId > 0 Then
            For i = 0 To dsCat.Tables(0).Rows.Count - 1
                If dsCat.Tables(0).Rows(i)("categoryId") = catIn.CategoryId Then
                    Exit For
                End If
            Next i
            ' An id no longer in the file gets a new row under that id.
            If i = dsCat.Tables(0).Rows.Count Then
                dsCat.Tables(0).Rows.Add(dsCat.Tables(0).NewRow())
                dsCat.Tables(0).Rows(i)("categoryId") = catIn.CategoryId
            End If
        Else
            dr = dsCat.Tables(0).NewRow()
            dsCat.Tables(0).Rows.Add(dr)

            i = dsCat.Tables(0).Rows.Count - 1
            ' GetNextCategoryKey reads the file on disk, so the new empty row in dsCat is not
            ' counted: with categories 1, 2 and 4 saved, the new id is 5.
            catIn.CategoryId = Me.GetNextCategoryKey()
            dsCat.Tables(0).Rows(i)("categoryId") = catIn.CategoryId
        End If


        dsCat.Tables(0).Rows(i)("categoryDescrip") = catIn.Category

        'Now write the updated data back to the XML file
        Try
            dsCat.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("CategoryXMLDataFile"), XmlWriteMode.WriteSchema)
            isSaved = True
        Catch ex As Exception
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Category XML File in SavePassCacheRecord.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try

        Return isSaved
    End Function

    ''' <summary>
    ''' Returns one passCacheCategory per row, built from categoryId only and kept in file order
    ''' with no sorting.
    ''' </summary>
    Public Function GetPassCacheCategoryList() As passCacheCategoryList Implements IPassCacheDAL.GetPassCacheCategoryList
        Dim i As Integer = 0
        Dim ColReturn As New passCacheCategoryList

        dsCat = LoadDatasetFromXML(XML_FILE.CATEGORY)
        For i = 0 To dsCat.Tables(0).Rows.Count - 1
            Dim cat As New passCacheCategory(dsCat.Tables(0).Rows(i)("categoryId"))
            ColReturn.Add(cat)
        Next i

        Return ColReturn
    End Function
    Public Function GetAllPassCacheCategories() As DataSet Implements IPassCacheDAL.GetAllPassCacheCategories
        Try
            Return LoadDatasetFromXML(XML_FILE.CATEGORY)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Single category lookup that works like GetPassCacheRecord but uses the fixed table name
    ''' tblCategory. Returns Nothing when catIdIn is not found.
    ''' </summary>
    Public Function GetPassCacheCategory(ByVal catIdIn As Integer) As DataSet Implements IPassCacheDAL.GetPassCacheCategory
        Dim dsReturn As New DataSet
        Dim dr As DataRow
        Dim i As Integer = 0
        Dim x As Integer

        'Retrieve the dataset from an XML file
        dsCat = LoadDatasetFromXML(XML_FILE.CATEGORY)

        'Setup our BrarimexPassCache return dataset format
        dsReturn = LoadDatasetSchemaFromXML(XML_FILE.CATEGORY)
        dsReturn.Tables(0).TableName = "tblCategory"

        'Insert the rows in our dataset from the data in our dataset
        dr = dsReturn.Tables(0).NewRow()
        For i = 0 To dsCat.Tables(0).Rows.Count - 1
            If dsCat.Tables(0).Rows(i)("categoryId") = catIdIn Then
                For x = 0 To dsCat.Tables(0).Columns.Count - 1
                    dr(x) = dsCat.Tables(0).Rows(i)(x)
                Next x
                dsReturn.Tables(0).Rows.Add(dr)
                Exit For
            End If
        Next i
        If dsReturn.Tables(0).Rows.Count = 0 Then
            Return Nothing
        End If

        Return dsReturn
    End Function
    ''' <summary>
    ''' Refuses with NotDeletedForeignKey while any pass-cache record still uses the category.
    ''' Otherwise it removes the row and returns Deleted, or NotDeletedDbError when the file could
    ''' not be written. An id that is not in the file still comes back as Deleted.
    ''' </summary>
    Public Function DeletePassCacheCategory(ByVal catIn As passCacheCategory) As passCacheMgr.DeleteResults Implements IPassCacheDAL.DeletePassCacheCategory
        Dim isDeleted As Boolean = False
        Dim i As Integer = 0

        If CategoryIdExistsInPassCacheTable(catIn.CategoryId) Then Return passCacheMgr.DeleteResults.NotDeletedForeignKey
        'Get the existing record from the XML files
        dsCat = LoadDatasetFromXML(XML_FILE.CATEGORY)

        For i = 0 To dsCat.Tables(0).Rows.Count - 1
            If dsCat.Tables(0).Rows(i)("categoryId") = catIn.categoryId Then
                dsCat.Tables(0).Rows(i).Delete()
                Exit For
            End If
        Next i

        'Now write the updated data back to the XML file
        Try
            dsCat.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("CategoryXMLDataFile"), XmlWriteMode.WriteSchema)
            isDeleted = True
        Catch ex As Exception
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Category XML File in DeletePassCacheRecord.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try
        Return If(isDeleted, passCacheMgr.DeleteResults.Deleted, passCacheMgr.DeleteResults.NotDeletedDbError)
    End Function
    ''' <summary>
    ''' Linear scan of the pass-cache file comparing targetCategory with catId, stopping at the
    ''' first match.
    ''' </summary>
    Public Function CategoryIdExistsInPassCacheTable(ByVal catId As Integer) As Boolean Implements IPassCacheDAL.CategoryIdExistsInPassCacheTable
        Dim record As Integer = 0
        Dim isFound As Boolean = False

        dsPC = LoadDatasetFromXML(XML_FILE.PASSCACHE)

        For record = 0 To dsPC.Tables(0).Rows.Count - 1
            If dsPC.Tables(0).Rows(record)("targetCategory") = catId Then
                isFound = True
                Exit For
            End If
        Next record

        Return isFound
    End Function
#End Region

#Region "Pass Cache User Table Processing"
    ''' <summary>
    ''' Insert-or-update for users, following the same flow as the other Save methods. Logon, full
    ''' name and password are passed through SimpleCrypt and stored as its output, with no Base64
    ''' step.
    ''' </summary>
    Public Function SavePassCacheUserRecord(ByVal userIn As passCacheUser) As Boolean Implements IPassCacheDAL.SavePassCacheUserRecord
        Dim isSaved As Boolean = False
        Dim i As Integer = 0
        Dim eng As brarimexCryptoSimple = New brarimexCryptoSimple
        Dim dr As DataRow

        If userIn.Validate().Count > 0 Then
            Exit Function
        End If

        'Get the existing record from the XML files
        dsUser = LoadDatasetFromXML(XML_FILE.USER)

        If userIn.UserId > 0 Then
            For i = 0 To dsUser.Tables(0).Rows.Count - 1
                If dsUser.Tables(0).Rows(i)("userId") = userIn.UserId Then
                    Exit For
                End If
            Next i
            ' An id not yet in the file, such as the wizard's first user, gets a new row under that id.
            If i = dsUser.Tables(0).Rows.Count Then
                dsUser.Tables(0).Rows.Add(dsUser.Tables(0).NewRow())
                dsUser.Tables(0).Rows(i)("userId") = userIn.UserId
            End If
        Else
            dr = dsUser.Tables(0).NewRow()
            dsUser.Tables(0).Rows.Add(dr)

            i = dsUser.Tables(0).Rows.Count - 1
            ' GetNextUserId reads the users file on disk, so the row just added to dsUser is not
            ' counted.
            userIn.UserId = Me.GetNextUserId()
            dsUser.Tables(0).Rows(i)("userId") = userIn.UserId
        End If


        ' GetPassCacheUser(String) and CheckUserAndPassword apply SimpleCrypt again to these
        ' stored values and compare the result with plain input. Those lookups match only if
        ' SimpleCrypt applied twice gives back the original text.
        dsUser.Tables(0).Rows(i)("userLogon") = eng.SimpleCrypt((userIn.UserLogon))
        dsUser.Tables(0).Rows(i)("userFullName") = eng.SimpleCrypt((userIn.UserName))
        dsUser.Tables(0).Rows(i)("userPassword") = eng.SimpleCrypt((userIn.UserPassword))

        'Now write the updated data back to the XML file
        Try
            dsUser.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("UserXMLDataFile"), XmlWriteMode.WriteSchema)
            isSaved = True
        Catch ex As Exception
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Category XML File in SavePassCacheRecord.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try

        Return isSaved
    End Function
    ''' <summary>
    ''' Refuses with NotDeletedForeignKey while the user still owns pass-cache records. Otherwise it
    ''' does the same delete-and-rewrite as DeletePassCacheCategory, with the same results for a
    ''' missing id or a failed write.
    ''' </summary>
    Public Function DeletePassCacheUser(ByVal userIn As passCacheUser) As passCacheMgr.DeleteResults Implements IPassCacheDAL.DeletePassCacheUser
        Dim isDeleted As Boolean = False
        Dim i As Integer = 0

        If UserIdExistsInPassCacheTable(userIn.UserId) Then Return passCacheMgr.DeleteResults.NotDeletedForeignKey
        'Get the existing record from the XML files
        dsUser = LoadDatasetFromXML(XML_FILE.USER)

        For i = 0 To dsUser.Tables(0).Rows.Count - 1
            If dsUser.Tables(0).Rows(i)("userId") = userIn.userId Then
                dsUser.Tables(0).Rows(i).Delete()
                Exit For
            End If
        Next i

        'Now write the updated data back to the XML file
        Try
            dsUser.WriteXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("UserXMLDataFile"), XmlWriteMode.WriteSchema)
            isDeleted = True
        Catch ex As Exception
            Dim brarimexEx As BrarimexException = New BrarimexException("Error writing Pass Cache XML File in DeletePassCacheUser.  Message: " & ex.Message)
            If mPassCacheGlobal.LogExceptions Then brarimexEx.LogException()
        End Try
        Return If(isDeleted, passCacheMgr.DeleteResults.Deleted, passCacheMgr.DeleteResults.NotDeletedDbError)
    End Function
    ''' <summary>
    ''' Any pass-cache row whose userId equals the argument counts as a reference; the scan stops at
    ''' the first one.
    ''' </summary>
    Public Function UserIdExistsInPassCacheTable(ByVal userId As Integer) As Boolean Implements IPassCacheDAL.UserIdExistsInPassCacheTable
        Dim record As Integer = 0
        Dim isFound As Boolean = False

        dsPC = LoadDatasetFromXML(XML_FILE.PASSCACHE)

        For record = 0 To dsPC.Tables(0).Rows.Count - 1
            If dsPC.Tables(0).Rows(record)("userId") = userId Then
                isFound = True
                Exit For
            End If
        Next record

        Return isFound
    End Function
    ''' <summary>
    ''' Returns one passCacheUser per row of the users file, built from userId only and kept in file
    ''' order. dsPC holds the users data here; every other method reloads dsPC before reading it, so
    ''' this does not carry over.
    ''' </summary>
    Public Function GetPassCacheUserList() As passCacheUserList Implements IPassCacheDAL.GetPassCacheUserList
        Dim i As Integer = 0
        Dim ColReturn As New passCacheUserList

        dsPC = LoadDatasetFromXML(XML_FILE.USER)
        For i = 0 To dsPC.Tables(0).Rows.Count - 1
            Dim user As New passCacheUser(dsPC.Tables(0).Rows(i)("userId"))
            ColReturn.Add(user)
        Next i

        Return ColReturn
    End Function
    Public Function GetAllPassCacheUsers() As DataSet Implements IPassCacheDAL.GetAllPassCacheUsers
        Try
            Return LoadDatasetFromXML(XML_FILE.USER)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Looks up a user by numeric id. The copied row keeps the SimpleCrypt form of logon, name and
    ''' password.
    ''' </summary>
    Public Function GetPassCacheUser(ByVal userIdIn As Integer) As DataSet Implements IPassCacheDAL.GetPassCacheUser
        Dim dsReturn As New DataSet
        Dim dr As DataRow
        Dim i As Integer = 0
        Dim x As Integer

        'Retrieve the dataset from an XML file
        dsPC = LoadDatasetFromXML(XML_FILE.USER)

        'Setup our BrarimexPassCache return dataset format
        dsReturn = LoadDatasetSchemaFromXML(XML_FILE.USER)
        dsReturn.Tables(0).TableName = "tblPassCacheUser"

        'Insert the rows in our dataset from the data in our dataset
        dr = dsReturn.Tables(0).NewRow()
        For i = 0 To dsPC.Tables(0).Rows.Count - 1
            If dsPC.Tables(0).Rows(i)("userId") = userIdIn Then
                For x = 0 To dsPC.Tables(0).Columns.Count - 1
                    dr(x) = dsPC.Tables(0).Rows(i)(x)
                Next x
                dsReturn.Tables(0).Rows.Add(dr)
                Exit For
            End If
        Next i
        ' An id with no row returns the empty table: the wizard and passCacheUser check its row count.

        Return dsReturn
    End Function
    ''' <summary>
    ''' Finds the first user whose stored logon, after SimpleCrypt, equals userLoginIn. The returned
    ''' row still holds the stored values, not the decoded ones.
    ''' </summary>
    Public Function GetPassCacheUser(ByVal userLoginIn As String) As DataSet Implements IPassCacheDAL.GetPassCacheUser
        Dim dsReturn As New DataSet
        Dim dr As DataRow
        Dim i As Integer = 0
        Dim x As Integer
        Dim eng As brarimexCryptoSimple = New brarimexCryptoSimple

        'Retrieve the dataset from an XML file
        dsPC = LoadDatasetFromXML(XML_FILE.USER)

        'Setup our BrarimexPassCache return dataset format
        dsReturn = LoadDatasetSchemaFromXML(XML_FILE.USER)
        dsReturn.Tables(0).TableName = "tblPassCacheUser"

        'Insert the rows in our dataset from the data in our dataset
        dr = dsReturn.Tables(0).NewRow()
        For i = 0 To dsPC.Tables(0).Rows.Count - 1
            If eng.SimpleCrypt((dsPC.Tables(0).Rows(i)("userLogon"))) = userLoginIn Then
                For x = 0 To dsPC.Tables(0).Columns.Count - 1
                    dr(x) = dsPC.Tables(0).Rows(i)(x)
                Next x
                dsReturn.Tables(0).Rows.Add(dr)
                Exit For
            End If
        Next i
        ' Unlike the numeric overload, a miss here returns Nothing rather than an empty table, so
        ' callers must check for Nothing.
        If dsReturn.Tables(0).Rows.Count = 0 Then
            Return Nothing
        End If

        Return dsReturn
    End Function
    ''' <summary>
    ''' Returns one more than the largest userId in the users file, or 1 when the file has no rows.
    ''' </summary>
    Public Function GetNextUserId() As Integer Implements IPassCacheDAL.GetNextUserId
        Dim record As Integer = 0
        Dim ds As DataSet
        Dim returnValue As Integer = 0

        ds = LoadDatasetFromXML(XML_FILE.USER)

        For record = 0 To ds.Tables(0).Rows.Count - 1
            ' Rows whose userId does not compare greater than the empty string are skipped. With
            ' ids 1, 2 and 5 in the file, returnValue ends at 5 and 6 is returned.
            If ds.Tables(0).Rows(record)("userId") > "" Then
                If ds.Tables(0).Rows(record)("userId") > returnValue Then
                    returnValue = ds.Tables(0).Rows(record)("userId")
                End If
            End If
        Next record

        Return returnValue + 1
    End Function
#End Region

#Region "Misc General Functions"
    ''' <summary>
    ''' Returns one more than the largest recKey on disk, or 1 for an empty file. Keys are
    ''' recomputed each call, not remembered: with keys 2, 5 and 8, deleting 8 makes the next key 6,
    ''' while deleting 5 instead still gives 9.
    ''' </summary>
    Public Function GetNextPassCacheKey() As Integer Implements IPassCacheDAL.GetNextPassCacheKey
        Dim record As Integer = 0
        Dim ds As DataSet
        Dim Max As Integer = 0

        ds = LoadDatasetFromXML(XML_FILE.PASSCACHE)

        For record = 0 To ds.Tables(0).Rows.Count - 1
            If ds.Tables(0).Rows(record)("recKey") > Max Then
                Max = ds.Tables(0).Rows(record)("recKey")
            End If
        Next record

        Return (Max + 1)
    End Function
    ''' <summary>
    ''' Applies the same max-plus-one rule to categoryId, so an empty category file yields 1.
    ''' </summary>
    Public Function GetNextCategoryKey() As Integer Implements IPassCacheDAL.GetNextCategoryKey
        Dim record As Integer = 0
        Dim ds As DataSet
        Dim Max As Integer = 0

        ds = LoadDatasetFromXML(XML_FILE.CATEGORY)

        For record = 0 To ds.Tables(0).Rows.Count - 1
            If ds.Tables(0).Rows(record)("categoryId") > Max Then
                Max = ds.Tables(0).Rows(record)("categoryId")
            End If
        Next record

        Return Max + 1
    End Function
    ''' <summary>
    ''' Returns True only when a single row's logon and password both match after SimpleCrypt. A row
    ''' with the right logon but another password does not count, and the scan moves on to later
    ''' rows.
    ''' </summary>
    Public Function CheckUserAndPassword(ByVal userNameIn As String, ByVal passwordIn As String) As Boolean Implements IPassCacheDAL.CheckUserAndPassword
        Dim record As Integer = 0
        Dim isFound As Boolean = False
        Dim eng As brarimexCryptoSimple = New brarimexCryptoSimple

        dsUser = LoadDatasetFromXML(XML_FILE.USER)

        For record = 0 To dsUser.Tables(0).Rows.Count - 1
            If eng.SimpleCrypt((dsUser.Tables(0).Rows(record)("userLogon"))) = userNameIn AndAlso eng.SimpleCrypt((dsUser.Tables(0).Rows(record)("userPassword"))) = passwordIn Then
                isFound = True
                Exit For
            End If
        Next record

        Return isFound

    End Function
#End Region

#Region "Supporting Functions"
    ''' <summary>
    ''' This function loads the XML file into the dataset.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LoadDatasetFromXML(ByVal datasetName As XML_FILE) As DataSet
        Dim dsReturn As New DataSet

        Try
            ' Reads the whole selected file, schema and data, into a new DataSet. An XML_FILE
            ' value outside the three cases reads nothing and returns an empty DataSet.
            Select Case datasetName
                Case XML_FILE.PASSCACHE
                    dsReturn.ReadXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("PassCacheXMLDataFile"))
                Case XML_FILE.CATEGORY
                    dsReturn.ReadXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("CategoryXMLDataFile"))
                Case XML_FILE.USER
                    dsReturn.ReadXml(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("UserXMLDataFile"))
            End Select
            Return dsReturn
        Catch ex As Exception
            ' Any read failure, such as a missing file, is rethrown as a BrarimexException that
            ' carries only the original message text.
            Dim brarimexEx As New BrarimexException("Error reading XML files.  Error: " & ex.Message)
            Throw brarimexEx
        End Try
    End Function
    ''' <summary>
    ''' Reads only the schema stored in the same data file, giving empty tables with that file's
    ''' columns. Callers fill a copy from it and rename Tables(0). This depends on every write
    ''' having used XmlWriteMode.WriteSchema.
    ''' </summary>
    Private Function LoadDatasetSchemaFromXML(ByVal datasetName As XML_FILE) As DataSet
        Dim dsReturn As New DataSet

        Try
            Select Case datasetName
                Case XML_FILE.PASSCACHE
                    dsReturn.ReadXmlSchema(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("PassCacheXMLDataFile"))
                Case XML_FILE.CATEGORY
                    dsReturn.ReadXmlSchema(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("CategoryXMLDataFile"))
                Case XML_FILE.USER
                    dsReturn.ReadXmlSchema(mXmlFileLocation & mPassCacheGlobal.GetParameterValue("UserXMLDataFile"))
            End Select
            Return dsReturn
        Catch ex As Exception
            Dim brarimexEx As New BrarimexException("Error reading XML files for Schema.  Error: " & ex.Message)
            Throw brarimexEx
        End Try
    End Function
#End Region

End Class
