' Shows a fixed information dialog: on load it fills its labels with hard-coded name, address,
' site and description text, the link label opens a web page, and the button closes the form.
Option Strict On
Option Explicit On 

Partial Public Class frmBrarimexAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub frmBrarimexAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load runs after InitializeComponent, so these assignments replace any text set in the
        ' designer.
        lblBrarimex.Text = "The Brightfield Group"
        lblBrarimexAddress.Text = "123 Sample Rd. Lakeside, MI 49000"
        llWebSite.Text = "www.brightfield.example"
        lblDescrip.Text = "The Brightfield Group provides strategic technology consulting services to small and medium sized companies in the West Michigan area.  Our Virtual CIO (vCIO) program allows our clients to gain access to professional CIO / CTO level resources on an as needed basis.  Our service models that of a CPA or an attorney... when we are needed, we are there."

    End Sub

    Private Sub llWebSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llWebSite.LinkClicked

        ' The opened address is hard-coded apart from the label's text, so changing one means
        ' changing both.
        System.Diagnostics.Process.Start("http://www.brightfield.example")

    End Sub

End Class
