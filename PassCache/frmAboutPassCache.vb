' Shows an about box for the application. On load it gets the shared global object, then fills the
' title, version, serial number and user-mode labels from PassCache registry values read through
' passCacheRegistryHelper, and fills the publisher labels with fixed text. The close button closes
' the form, and the link label opens the publisher web site.
Imports ObmeVex
Public Class frmAboutPassCache

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private theGlobal As ObmeVex.BrarimexPassCacheGlobal

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmAboutPassCache_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        theGlobal = ObmeVex.BrarimexPassCacheGlobal.GetBrarimexGlobal()
        Dim pcReg As New ObmeVex.passCacheRegistryHelper
        Me.lblTitle.Text = pcReg.GetPassCacheRegKeyValue("AppName")
        ' The version line joins the Version and Release values with a spaced hyphen, so 2.1 and
        ' Beta show as "2.1 - Beta".
        Me.lblVersion.Text = pcReg.GetPassCacheRegKeyValue("Version") & " - " & pcReg.GetPassCacheRegKeyValue("Release")
        Me.lblSerialNum.Text = pcReg.GetPassCacheRegKeyValue("LicenseKey")
        ' The UserMode value gets " User Version" appended, so Single shows as "Single User
        ' Version".
        Me.lblUserMode.Text = pcReg.GetPassCacheRegKeyValue("UserMode") & " User Version"


        Me.lblBrarimex.Text = "Contoso Software"
        Me.lblBrarimexAddress.Text = "123 Sample Rd. Anytown, ST 00000"
        Me.llWebSite.Text = "www.contoso.example"
        Me.pnlCopyright.Text = "©2004 - 2005 Contoso Software. All rights reserved."

    End Sub

    Private Sub llWebSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llWebSite.LinkClicked
        ' Process.Start given a URL hands it to the shell, which opens it in the default browser.
        Process.Start("http://www.contoso.example")
    End Sub
End Class
