Partial Class frmPassCacheImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ofdImportFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblImportNote As System.Windows.Forms.Label
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblOverwriteWarning As System.Windows.Forms.Label
    Friend WithEvents txtRecordsIn As System.Windows.Forms.TextBox
    Friend WithEvents lblRecordsIn As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPassCacheImport))
        Me.ofdImportFile = New System.Windows.Forms.OpenFileDialog
        Me.lblImportNote = New System.Windows.Forms.Label
        Me.btnImport = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblOverwriteWarning = New System.Windows.Forms.Label
        Me.txtRecordsIn = New System.Windows.Forms.TextBox
        Me.lblRecordsIn = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblImportNote
        '
        Me.lblImportNote.Location = New System.Drawing.Point(8, 16)
        Me.lblImportNote.Name = "lblImportNote"
        Me.lblImportNote.Size = New System.Drawing.Size(280, 32)
        Me.lblImportNote.TabIndex = 0
        Me.lblImportNote.Text = "The Import function will only work against an XML file  previously Exported from " & _
        "PassCache.  "
        Me.lblImportNote.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(35, 152)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.TabIndex = 1
        Me.btnImport.Text = "Import"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(115, 152)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'lblOverwriteWarning
        '
        Me.lblOverwriteWarning.ForeColor = System.Drawing.Color.Red
        Me.lblOverwriteWarning.Location = New System.Drawing.Point(8, 64)
        Me.lblOverwriteWarning.Name = "lblOverwriteWarning"
        Me.lblOverwriteWarning.Size = New System.Drawing.Size(280, 32)
        Me.lblOverwriteWarning.TabIndex = 3
        Me.lblOverwriteWarning.Text = "This action will overwrite ALL EXISTING PASS CACHE records."
        Me.lblOverwriteWarning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtRecordsIn
        '
        Me.txtRecordsIn.Location = New System.Drawing.Point(154, 112)
        Me.txtRecordsIn.Name = "txtRecordsIn"
        Me.txtRecordsIn.TabIndex = 4
        Me.txtRecordsIn.Text = ""
        '
        'lblRecordsIn
        '
        Me.lblRecordsIn.Location = New System.Drawing.Point(50, 112)
        Me.lblRecordsIn.Name = "lblRecordsIn"
        Me.lblRecordsIn.TabIndex = 5
        Me.lblRecordsIn.Text = "Records Imported:"
        Me.lblRecordsIn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(195, 152)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'frmPassCacheImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(304, 206)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblRecordsIn)
        Me.Controls.Add(Me.txtRecordsIn)
        Me.Controls.Add(Me.lblOverwriteWarning)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.lblImportNote)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPassCacheImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pass Cache Import"
        Me.ResumeLayout(False)

    End Sub

End Class
