Partial Public Class frmShowException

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

	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtExceptionType As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtExceptionCode As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtBoxInner As System.Windows.Forms.TextBox
	Friend WithEvents pnlExcTop As System.Windows.Forms.Panel
	Friend WithEvents pnlExcMore As System.Windows.Forms.Panel
	Friend WithEvents pnlBottom As System.Windows.Forms.Panel
	Friend WithEvents btnEmail As System.Windows.Forms.Button
	Friend WithEvents btnMore As System.Windows.Forms.Button
	Friend WithEvents btnPrint As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtMessage As System.Windows.Forms.TextBox
	Friend WithEvents txtTrace As System.Windows.Forms.TextBox
	Friend WithEvents txtExceptionNotify As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtDate As System.Windows.Forms.TextBox
	Friend WithEvents txtTime As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtCode As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtSuggestion As System.Windows.Forms.TextBox
	Friend WithEvents txtModule As System.Windows.Forms.TextBox
	Friend WithEvents txtFunction As System.Windows.Forms.TextBox
	Friend WithEvents txtString As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShowException))
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtExceptionType = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtExceptionCode = New System.Windows.Forms.TextBox()
		Me.txtMessage = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtBoxInner = New System.Windows.Forms.TextBox()
		Me.pnlExcTop = New System.Windows.Forms.Panel()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtExceptionNotify = New System.Windows.Forms.TextBox()
		Me.pnlExcMore = New System.Windows.Forms.Panel()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.txtString = New System.Windows.Forms.TextBox()
		Me.txtFunction = New System.Windows.Forms.TextBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.txtModule = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.txtSuggestion = New System.Windows.Forms.TextBox()
		Me.txtCode = New System.Windows.Forms.TextBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.txtTime = New System.Windows.Forms.TextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.txtDate = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtTrace = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.pnlBottom = New System.Windows.Forms.Panel()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnPrint = New System.Windows.Forms.Button()
		Me.btnMore = New System.Windows.Forms.Button()
		Me.btnEmail = New System.Windows.Forms.Button()
		Me.pnlExcTop.SuspendLayout()
		Me.pnlExcMore.SuspendLayout()
		Me.pnlBottom.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(8, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(64, 23)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Type:"
		'
		'txtExceptionType
		'
		Me.txtExceptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExceptionType.Location = New System.Drawing.Point(80, 16)
		Me.txtExceptionType.Name = "txtExceptionType"
		Me.txtExceptionType.Size = New System.Drawing.Size(216, 20)
		Me.txtExceptionType.TabIndex = 1
		Me.txtExceptionType.TabStop = False
		Me.txtExceptionType.Text = ""
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(8, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(64, 23)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Code:"
		'
		'txtExceptionCode
		'
		Me.txtExceptionCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExceptionCode.Location = New System.Drawing.Point(80, 40)
		Me.txtExceptionCode.Name = "txtExceptionCode"
		Me.txtExceptionCode.Size = New System.Drawing.Size(488, 20)
		Me.txtExceptionCode.TabIndex = 3
		Me.txtExceptionCode.TabStop = False
		Me.txtExceptionCode.Text = ""
		'
		'txtMessage
		'
		Me.txtMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtMessage.Location = New System.Drawing.Point(80, 118)
		Me.txtMessage.Multiline = True
		Me.txtMessage.Name = "txtMessage"
		Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtMessage.Size = New System.Drawing.Size(488, 56)
		Me.txtMessage.TabIndex = 5
		Me.txtMessage.TabStop = False
		Me.txtMessage.Text = ""
		'
		'Label3
		'
		Me.Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(8, 118)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(64, 23)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Message:"
		'
		'txtBoxInner
		'
		Me.txtBoxInner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtBoxInner.Location = New System.Drawing.Point(80, 8)
		Me.txtBoxInner.Multiline = True
		Me.txtBoxInner.Name = "txtBoxInner"
		Me.txtBoxInner.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtBoxInner.Size = New System.Drawing.Size(488, 48)
		Me.txtBoxInner.TabIndex = 7
		Me.txtBoxInner.TabStop = False
		Me.txtBoxInner.Text = ""
		'
		'pnlExcTop
		'
		Me.pnlExcTop.Controls.Add(Me.Label6)
		Me.pnlExcTop.Controls.Add(Me.txtExceptionNotify)
		Me.pnlExcTop.Controls.Add(Me.Label3)
		Me.pnlExcTop.Controls.Add(Me.txtMessage)
		Me.pnlExcTop.Controls.Add(Me.txtExceptionCode)
		Me.pnlExcTop.Controls.Add(Me.Label2)
		Me.pnlExcTop.Controls.Add(Me.txtExceptionType)
		Me.pnlExcTop.Controls.Add(Me.Label1)
		Me.pnlExcTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlExcTop.Location = New System.Drawing.Point(0, 0)
		Me.pnlExcTop.Name = "pnlExcTop"
		Me.pnlExcTop.Size = New System.Drawing.Size(576, 184)
		Me.pnlExcTop.TabIndex = 8
		'
		'Label6
		'
		Me.Label6.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(8, 64)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(64, 23)
		Me.Label6.TabIndex = 7
		Me.Label6.Text = "Descrip:"
		'
		'txtExceptionNotify
		'
		Me.txtExceptionNotify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtExceptionNotify.Location = New System.Drawing.Point(80, 64)
		Me.txtExceptionNotify.Multiline = True
		Me.txtExceptionNotify.Name = "txtExceptionNotify"
		Me.txtExceptionNotify.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtExceptionNotify.Size = New System.Drawing.Size(488, 48)
		Me.txtExceptionNotify.TabIndex = 6
		Me.txtExceptionNotify.TabStop = False
		Me.txtExceptionNotify.Text = ""
		'
		'pnlExcMore
		'
		Me.pnlExcMore.Controls.Add(Me.Label13)
		Me.pnlExcMore.Controls.Add(Me.Label12)
		Me.pnlExcMore.Controls.Add(Me.txtString)
		Me.pnlExcMore.Controls.Add(Me.txtFunction)
		Me.pnlExcMore.Controls.Add(Me.Label11)
		Me.pnlExcMore.Controls.Add(Me.txtModule)
		Me.pnlExcMore.Controls.Add(Me.Label10)
		Me.pnlExcMore.Controls.Add(Me.txtSuggestion)
		Me.pnlExcMore.Controls.Add(Me.txtCode)
		Me.pnlExcMore.Controls.Add(Me.Label9)
		Me.pnlExcMore.Controls.Add(Me.txtTime)
		Me.pnlExcMore.Controls.Add(Me.Label8)
		Me.pnlExcMore.Controls.Add(Me.txtDate)
		Me.pnlExcMore.Controls.Add(Me.Label7)
		Me.pnlExcMore.Controls.Add(Me.Label5)
		Me.pnlExcMore.Controls.Add(Me.txtTrace)
		Me.pnlExcMore.Controls.Add(Me.Label4)
		Me.pnlExcMore.Controls.Add(Me.txtBoxInner)
		Me.pnlExcMore.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlExcMore.DockPadding.All = 2
		Me.pnlExcMore.Location = New System.Drawing.Point(0, 184)
		Me.pnlExcMore.Name = "pnlExcMore"
		Me.pnlExcMore.Size = New System.Drawing.Size(576, 381)
		Me.pnlExcMore.TabIndex = 9
		'
		'Label13
		'
		Me.Label13.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.Location = New System.Drawing.Point(8, 256)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(64, 23)
		Me.Label13.TabIndex = 24
		Me.Label13.Text = "Suggestion:"
		'
		'Label12
		'
		Me.Label12.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.Location = New System.Drawing.Point(8, 192)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(56, 23)
		Me.Label12.TabIndex = 23
		Me.Label12.Text = "Issue:"
		'
		'txtString
		'
		Me.txtString.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtString.Location = New System.Drawing.Point(80, 192)
		Me.txtString.Multiline = True
		Me.txtString.Name = "txtString"
		Me.txtString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtString.Size = New System.Drawing.Size(488, 56)
		Me.txtString.TabIndex = 22
		Me.txtString.TabStop = False
		Me.txtString.Text = ""
		'
		'txtFunction
		'
		Me.txtFunction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtFunction.Location = New System.Drawing.Point(272, 159)
		Me.txtFunction.Name = "txtFunction"
		Me.txtFunction.TabIndex = 21
		Me.txtFunction.TabStop = False
		Me.txtFunction.Text = ""
		'
		'Label11
		'
		Me.Label11.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.Location = New System.Drawing.Point(202, 159)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(56, 23)
		Me.Label11.TabIndex = 20
		Me.Label11.Text = "Function:"
		'
		'txtModule
		'
		Me.txtModule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtModule.Location = New System.Drawing.Point(80, 160)
		Me.txtModule.Name = "txtModule"
		Me.txtModule.TabIndex = 19
		Me.txtModule.TabStop = False
		Me.txtModule.Text = ""
		'
		'Label10
		'
		Me.Label10.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.Location = New System.Drawing.Point(8, 160)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(56, 23)
		Me.Label10.TabIndex = 18
		Me.Label10.Text = "Module:"
		'
		'txtSuggestion
		'
		Me.txtSuggestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtSuggestion.Location = New System.Drawing.Point(80, 256)
		Me.txtSuggestion.Multiline = True
		Me.txtSuggestion.Name = "txtSuggestion"
		Me.txtSuggestion.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtSuggestion.Size = New System.Drawing.Size(488, 56)
		Me.txtSuggestion.TabIndex = 17
		Me.txtSuggestion.TabStop = False
		Me.txtSuggestion.Text = ""
		'
		'txtCode
		'
		Me.txtCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtCode.Location = New System.Drawing.Point(464, 136)
		Me.txtCode.Name = "txtCode"
		Me.txtCode.TabIndex = 16
		Me.txtCode.TabStop = False
		Me.txtCode.Text = ""
		'
		'Label9
		'
		Me.Label9.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(392, 136)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(56, 23)
		Me.Label9.TabIndex = 15
		Me.Label9.Text = "Code:"
		'
		'txtTime
		'
		Me.txtTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTime.Location = New System.Drawing.Point(272, 136)
		Me.txtTime.Name = "txtTime"
		Me.txtTime.TabIndex = 14
		Me.txtTime.TabStop = False
		Me.txtTime.Text = ""
		'
		'Label8
		'
		Me.Label8.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.Location = New System.Drawing.Point(200, 136)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(56, 23)
		Me.Label8.TabIndex = 13
		Me.Label8.Text = "Time:"
		'
		'txtDate
		'
		Me.txtDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtDate.Location = New System.Drawing.Point(80, 136)
		Me.txtDate.Name = "txtDate"
		Me.txtDate.TabIndex = 12
		Me.txtDate.TabStop = False
		Me.txtDate.Text = ""
		'
		'Label7
		'
		Me.Label7.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Location = New System.Drawing.Point(8, 136)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(56, 23)
		Me.Label7.TabIndex = 11
		Me.Label7.Text = "Date:"
		'
		'Label5
		'
		Me.Label5.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(8, 64)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(64, 32)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "Trace:"
		'
		'txtTrace
		'
		Me.txtTrace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtTrace.Location = New System.Drawing.Point(80, 64)
		Me.txtTrace.Multiline = True
		Me.txtTrace.Name = "txtTrace"
		Me.txtTrace.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtTrace.Size = New System.Drawing.Size(488, 56)
		Me.txtTrace.TabIndex = 9
		Me.txtTrace.TabStop = False
		Me.txtTrace.Text = ""
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(8, 8)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(64, 32)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "Inner Exc:"
		'
		'pnlBottom
		'
		Me.pnlBottom.Controls.Add(Me.btnClose)
		Me.pnlBottom.Controls.Add(Me.btnPrint)
		Me.pnlBottom.Controls.Add(Me.btnMore)
		Me.pnlBottom.Controls.Add(Me.btnEmail)
		Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlBottom.Location = New System.Drawing.Point(0, 509)
		Me.pnlBottom.Name = "pnlBottom"
		Me.pnlBottom.Size = New System.Drawing.Size(576, 56)
		Me.pnlBottom.TabIndex = 10
		'
		'btnClose
		'
		Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnClose.Location = New System.Drawing.Point(371, 16)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.TabIndex = 3
		Me.btnClose.Text = "Close"
		'
		'btnPrint
		'
		Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnPrint.Location = New System.Drawing.Point(131, 16)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.TabIndex = 0
		Me.btnPrint.Text = "Print"
		'
		'btnMore
		'
		Me.btnMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnMore.Location = New System.Drawing.Point(291, 16)
		Me.btnMore.Name = "btnMore"
		Me.btnMore.TabIndex = 2
		Me.btnMore.Text = "More..."
		'
		'btnEmail
		'
		Me.btnEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnEmail.Location = New System.Drawing.Point(211, 16)
		Me.btnEmail.Name = "btnEmail"
		Me.btnEmail.TabIndex = 1
		Me.btnEmail.Text = "Email"
		'
		'frmShowException
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(576, 565)
		Me.Controls.Add(Me.pnlBottom)
		Me.Controls.Add(Me.pnlExcMore)
		Me.Controls.Add(Me.pnlExcTop)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmShowException"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Pass Cache Exception"
		Me.pnlExcTop.ResumeLayout(False)
		Me.pnlExcMore.ResumeLayout(False)
		Me.pnlBottom.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
