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

	Friend WithEvents lblExceptionType As System.Windows.Forms.Label
	Friend WithEvents txtExceptionType As System.Windows.Forms.TextBox
	Friend WithEvents lblExceptionCode As System.Windows.Forms.Label
	Friend WithEvents txtExceptionCode As System.Windows.Forms.TextBox
	Friend WithEvents lblMessage As System.Windows.Forms.Label
	Friend WithEvents txtBoxInner As System.Windows.Forms.TextBox
	Friend WithEvents pnlExcTop As System.Windows.Forms.Panel
	Friend WithEvents pnlExcMore As System.Windows.Forms.Panel
	Friend WithEvents pnlBottom As System.Windows.Forms.Panel
	Friend WithEvents btnEmail As System.Windows.Forms.Button
	Friend WithEvents btnMore As System.Windows.Forms.Button
	Friend WithEvents btnPrint As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents lblBoxInner As System.Windows.Forms.Label
	Friend WithEvents lblTrace As System.Windows.Forms.Label
	Friend WithEvents txtMessage As System.Windows.Forms.TextBox
	Friend WithEvents txtTrace As System.Windows.Forms.TextBox
	Friend WithEvents txtExceptionNotify As System.Windows.Forms.TextBox
	Friend WithEvents lblExceptionNotify As System.Windows.Forms.Label
	Friend WithEvents lblDate As System.Windows.Forms.Label
	Friend WithEvents txtDate As System.Windows.Forms.TextBox
	Friend WithEvents txtTime As System.Windows.Forms.TextBox
	Friend WithEvents lblTime As System.Windows.Forms.Label
	Friend WithEvents txtCode As System.Windows.Forms.TextBox
	Friend WithEvents lblCode As System.Windows.Forms.Label
	Friend WithEvents lblModule As System.Windows.Forms.Label
	Friend WithEvents lblFunction As System.Windows.Forms.Label
	Friend WithEvents txtSuggestion As System.Windows.Forms.TextBox
	Friend WithEvents txtModule As System.Windows.Forms.TextBox
	Friend WithEvents txtFunction As System.Windows.Forms.TextBox
	Friend WithEvents txtString As System.Windows.Forms.TextBox
	Friend WithEvents lblString As System.Windows.Forms.Label
	Friend WithEvents lblSuggestion As System.Windows.Forms.Label

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmShowException))
		Me.lblExceptionType = New System.Windows.Forms.Label()
		Me.txtExceptionType = New System.Windows.Forms.TextBox()
		Me.lblExceptionCode = New System.Windows.Forms.Label()
		Me.txtExceptionCode = New System.Windows.Forms.TextBox()
		Me.txtMessage = New System.Windows.Forms.TextBox()
		Me.lblMessage = New System.Windows.Forms.Label()
		Me.txtBoxInner = New System.Windows.Forms.TextBox()
		Me.pnlExcTop = New System.Windows.Forms.Panel()
		Me.lblExceptionNotify = New System.Windows.Forms.Label()
		Me.txtExceptionNotify = New System.Windows.Forms.TextBox()
		Me.pnlExcMore = New System.Windows.Forms.Panel()
		Me.lblSuggestion = New System.Windows.Forms.Label()
		Me.lblString = New System.Windows.Forms.Label()
		Me.txtString = New System.Windows.Forms.TextBox()
		Me.txtFunction = New System.Windows.Forms.TextBox()
		Me.lblFunction = New System.Windows.Forms.Label()
		Me.txtModule = New System.Windows.Forms.TextBox()
		Me.lblModule = New System.Windows.Forms.Label()
		Me.txtSuggestion = New System.Windows.Forms.TextBox()
		Me.txtCode = New System.Windows.Forms.TextBox()
		Me.lblCode = New System.Windows.Forms.Label()
		Me.txtTime = New System.Windows.Forms.TextBox()
		Me.lblTime = New System.Windows.Forms.Label()
		Me.txtDate = New System.Windows.Forms.TextBox()
		Me.lblDate = New System.Windows.Forms.Label()
		Me.lblTrace = New System.Windows.Forms.Label()
		Me.txtTrace = New System.Windows.Forms.TextBox()
		Me.lblBoxInner = New System.Windows.Forms.Label()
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
		'lblExceptionType
		'
		Me.lblExceptionType.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExceptionType.Location = New System.Drawing.Point(8, 16)
		Me.lblExceptionType.Name = "lblExceptionType"
		Me.lblExceptionType.Size = New System.Drawing.Size(64, 23)
		Me.lblExceptionType.TabIndex = 0
		Me.lblExceptionType.Text = "Type:"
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
		'lblExceptionCode
		'
		Me.lblExceptionCode.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExceptionCode.Location = New System.Drawing.Point(8, 40)
		Me.lblExceptionCode.Name = "lblExceptionCode"
		Me.lblExceptionCode.Size = New System.Drawing.Size(64, 23)
		Me.lblExceptionCode.TabIndex = 2
		Me.lblExceptionCode.Text = "Code:"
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
		'lblMessage
		'
		Me.lblMessage.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMessage.Location = New System.Drawing.Point(8, 118)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.Size = New System.Drawing.Size(64, 23)
		Me.lblMessage.TabIndex = 4
		Me.lblMessage.Text = "Message:"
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
		Me.pnlExcTop.Controls.Add(Me.lblExceptionNotify)
		Me.pnlExcTop.Controls.Add(Me.txtExceptionNotify)
		Me.pnlExcTop.Controls.Add(Me.lblMessage)
		Me.pnlExcTop.Controls.Add(Me.txtMessage)
		Me.pnlExcTop.Controls.Add(Me.txtExceptionCode)
		Me.pnlExcTop.Controls.Add(Me.lblExceptionCode)
		Me.pnlExcTop.Controls.Add(Me.txtExceptionType)
		Me.pnlExcTop.Controls.Add(Me.lblExceptionType)
		Me.pnlExcTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlExcTop.Location = New System.Drawing.Point(0, 0)
		Me.pnlExcTop.Name = "pnlExcTop"
		Me.pnlExcTop.Size = New System.Drawing.Size(576, 184)
		Me.pnlExcTop.TabIndex = 8
		'
		'lblExceptionNotify
		'
		Me.lblExceptionNotify.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblExceptionNotify.Location = New System.Drawing.Point(8, 64)
		Me.lblExceptionNotify.Name = "lblExceptionNotify"
		Me.lblExceptionNotify.Size = New System.Drawing.Size(64, 23)
		Me.lblExceptionNotify.TabIndex = 7
		Me.lblExceptionNotify.Text = "Descrip:"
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
		Me.pnlExcMore.Controls.Add(Me.lblSuggestion)
		Me.pnlExcMore.Controls.Add(Me.lblString)
		Me.pnlExcMore.Controls.Add(Me.txtString)
		Me.pnlExcMore.Controls.Add(Me.txtFunction)
		Me.pnlExcMore.Controls.Add(Me.lblFunction)
		Me.pnlExcMore.Controls.Add(Me.txtModule)
		Me.pnlExcMore.Controls.Add(Me.lblModule)
		Me.pnlExcMore.Controls.Add(Me.txtSuggestion)
		Me.pnlExcMore.Controls.Add(Me.txtCode)
		Me.pnlExcMore.Controls.Add(Me.lblCode)
		Me.pnlExcMore.Controls.Add(Me.txtTime)
		Me.pnlExcMore.Controls.Add(Me.lblTime)
		Me.pnlExcMore.Controls.Add(Me.txtDate)
		Me.pnlExcMore.Controls.Add(Me.lblDate)
		Me.pnlExcMore.Controls.Add(Me.lblTrace)
		Me.pnlExcMore.Controls.Add(Me.txtTrace)
		Me.pnlExcMore.Controls.Add(Me.lblBoxInner)
		Me.pnlExcMore.Controls.Add(Me.txtBoxInner)
		Me.pnlExcMore.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlExcMore.DockPadding.All = 2
		Me.pnlExcMore.Location = New System.Drawing.Point(0, 184)
		Me.pnlExcMore.Name = "pnlExcMore"
		Me.pnlExcMore.Size = New System.Drawing.Size(576, 381)
		Me.pnlExcMore.TabIndex = 9
		'
		'lblSuggestion
		'
		Me.lblSuggestion.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSuggestion.Location = New System.Drawing.Point(8, 256)
		Me.lblSuggestion.Name = "lblSuggestion"
		Me.lblSuggestion.Size = New System.Drawing.Size(64, 23)
		Me.lblSuggestion.TabIndex = 24
		Me.lblSuggestion.Text = "Suggestion:"
		'
		'lblString
		'
		Me.lblString.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblString.Location = New System.Drawing.Point(8, 192)
		Me.lblString.Name = "lblString"
		Me.lblString.Size = New System.Drawing.Size(56, 23)
		Me.lblString.TabIndex = 23
		Me.lblString.Text = "Issue:"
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
		'lblFunction
		'
		Me.lblFunction.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFunction.Location = New System.Drawing.Point(202, 159)
		Me.lblFunction.Name = "lblFunction"
		Me.lblFunction.Size = New System.Drawing.Size(56, 23)
		Me.lblFunction.TabIndex = 20
		Me.lblFunction.Text = "Function:"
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
		'lblModule
		'
		Me.lblModule.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblModule.Location = New System.Drawing.Point(8, 160)
		Me.lblModule.Name = "lblModule"
		Me.lblModule.Size = New System.Drawing.Size(56, 23)
		Me.lblModule.TabIndex = 18
		Me.lblModule.Text = "Module:"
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
		'lblCode
		'
		Me.lblCode.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCode.Location = New System.Drawing.Point(392, 136)
		Me.lblCode.Name = "lblCode"
		Me.lblCode.Size = New System.Drawing.Size(56, 23)
		Me.lblCode.TabIndex = 15
		Me.lblCode.Text = "Code:"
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
		'lblTime
		'
		Me.lblTime.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTime.Location = New System.Drawing.Point(200, 136)
		Me.lblTime.Name = "lblTime"
		Me.lblTime.Size = New System.Drawing.Size(56, 23)
		Me.lblTime.TabIndex = 13
		Me.lblTime.Text = "Time:"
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
		'lblDate
		'
		Me.lblDate.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDate.Location = New System.Drawing.Point(8, 136)
		Me.lblDate.Name = "lblDate"
		Me.lblDate.Size = New System.Drawing.Size(56, 23)
		Me.lblDate.TabIndex = 11
		Me.lblDate.Text = "Date:"
		'
		'lblTrace
		'
		Me.lblTrace.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrace.Location = New System.Drawing.Point(8, 64)
		Me.lblTrace.Name = "lblTrace"
		Me.lblTrace.Size = New System.Drawing.Size(64, 32)
		Me.lblTrace.TabIndex = 10
		Me.lblTrace.Text = "Trace:"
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
		'lblBoxInner
		'
		Me.lblBoxInner.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBoxInner.Location = New System.Drawing.Point(8, 8)
		Me.lblBoxInner.Name = "lblBoxInner"
		Me.lblBoxInner.Size = New System.Drawing.Size(64, 32)
		Me.lblBoxInner.TabIndex = 8
		Me.lblBoxInner.Text = "Inner Exc:"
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
