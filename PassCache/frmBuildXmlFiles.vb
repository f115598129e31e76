''' <summary>
''' Exports every pass-cache record to XML files. On first load the form builds the shared global
''' object from PassCacheParms.xml in the startup folder and creates the passCacheMgr. The build
''' button depends on that setup: it fetches all records as a DataSet and writes a schema file and a
''' data file into the Data folder under the startup folder.
''' </summary>
Public Class frmBuildXmlFiles
    Private theGlobal As ObmeVex.BrarimexPassCacheGlobal
    Private mPcList As ObmeVex.passCacheList
    Private mPcMgr As ObmeVex.passCacheMgr
    Private dataPath As String
    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        Dim ds As DataSet
        ' The Data folder must already exist, because the writes below do not create it.
        dataPath = System.Windows.Forms.Application.StartupPath & "/Data"
        ds = mPcMgr.GetAllPassCacheRecords()
        ' The schema is written to its own file so the data can be read back with its column
        ' types, and both files are replaced on each click.
        ds.WriteXmlSchema(dataPath & "/tblPassCacheBinary.xmlschema")
        ds.WriteXml(dataPath & "/tblPassCacheBinary.xml")

        ' The caption is never reset, so a later click runs the export again.
        btnBuild.Text = "DONE!"
    End Sub

    Private Sub frmBuildXmlFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setup runs only on the first load, and any failure is rethrown as a BrarimexException.
        If theGlobal Is Nothing Then
            Try
                Dim localPath As String
                localPath = Application.StartupPath & "/PassCacheParms.xml"
                theGlobal = ObmeVex.BrarimexPassCacheGlobal.GetBrarimexGlobal(localPath)
                mPcMgr = New ObmeVex.passCacheMgr()
            Catch
                Throw New quaroVio.BrarimexException("System Error. Cannot get the Global Object.  Contact System Support.")
            End Try
        End If
    End Sub
End Class
