<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuildXmlFiles
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnBuild As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnBuild = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnBuild
        '
        Me.btnBuild.Location = New System.Drawing.Point(104, 104)
        Me.btnBuild.Name = "btnBuild"
        Me.btnBuild.TabIndex = 0
        Me.btnBuild.Text = "Go"
        '
        'frmBuildXmlFiles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.btnBuild)
        Me.Name = "frmBuildXmlFiles"
        Me.Text = "frmBuildXmlFiles"
        Me.ResumeLayout(False)

    End Sub

End Class
