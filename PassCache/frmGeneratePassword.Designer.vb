Partial Class frmGeneratePassword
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGeneratePassword))
        Me.txtCharSet = New System.Windows.Forms.TextBox
        Me.lblExplanation = New System.Windows.Forms.Label
        Me.txtPasswordLen = New System.Windows.Forms.TextBox
        Me.lblPasswordLen = New System.Windows.Forms.Label
        Me.btnGenerate = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ttPassGen = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'txtCharSet
        '
        Me.txtCharSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCharSet.Location = New System.Drawing.Point(28, 80)
        Me.txtCharSet.Multiline = True
        Me.txtCharSet.Name = "txtCharSet"
        Me.txtCharSet.Size = New System.Drawing.Size(360, 80)
        Me.txtCharSet.TabIndex = 19
        Me.txtCharSet.Text = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789`~!@#$%^&*()_-+={}" & _
        "|[]\:"";'<>?,./"
        Me.ttPassGen.SetToolTip(Me.txtCharSet, "Available Character Set for password generation.")
        '
        'lblExplanation
        '
        Me.lblExplanation.Location = New System.Drawing.Point(32, 16)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.Size = New System.Drawing.Size(352, 56)
        Me.lblExplanation.TabIndex = 20
        Me.lblExplanation.Text = "Label1"
        '
        'txtPasswordLen
        '
        Me.txtPasswordLen.Location = New System.Drawing.Point(136, 168)
        Me.txtPasswordLen.Name = "txtPasswordLen"
        Me.txtPasswordLen.Size = New System.Drawing.Size(56, 20)
        Me.txtPasswordLen.TabIndex = 21
        Me.txtPasswordLen.Text = ""
        Me.ttPassGen.SetToolTip(Me.txtPasswordLen, "Length of the generated password.")
        '
        'lblPasswordLen
        '
        Me.lblPasswordLen.Location = New System.Drawing.Point(32, 168)
        Me.lblPasswordLen.Name = "lblPasswordLen"
        Me.lblPasswordLen.TabIndex = 22
        Me.lblPasswordLen.Text = "Password Length:"
        Me.lblPasswordLen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(135, 224)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.TabIndex = 23
        Me.btnGenerate.Text = "Generate"
        Me.ttPassGen.SetToolTip(Me.btnGenerate, "Generate a password using random characters from the Character Set.")
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(215, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        Me.ttPassGen.SetToolTip(Me.btnCancel, "Cancel and Close.")
        '
        'frmGeneratePassword
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 266)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.lblPasswordLen)
        Me.Controls.Add(Me.txtPasswordLen)
        Me.Controls.Add(Me.lblExplanation)
        Me.Controls.Add(Me.txtCharSet)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGeneratePassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password Generator"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ttPassGen As System.Windows.Forms.ToolTip
    Friend WithEvents txtCharSet As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblExplanation As System.Windows.Forms.Label
    Friend WithEvents txtPasswordLen As System.Windows.Forms.TextBox
    Friend WithEvents lblPasswordLen As System.Windows.Forms.Label
    Friend WithEvents btnGenerate As System.Windows.Forms.Button

End Class
