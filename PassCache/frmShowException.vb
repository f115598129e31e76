' Shows a caught exception in a dialog and lets the user email or print its details. The caller
' must assign the exception through SetException before the form loads, because Load reads it
' straight away to fill the text boxes, with extra fields only for the exact BrarimexException
' type. The email button builds a mailto URI and passes it to the shell. The print button flattens
' the exception into one string, which PrintPage then splits across pages in a preview dialog.
Imports System.Drawing.Printing


Partial Public Class frmShowException

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	Dim mException As Exception
	Property SetException As Object
		Get
			Return mException
		End Get
		Set(ByVal Value As Object)
			' CType throws InvalidCastException if the value is not an Exception, so the form only
			' ever holds an Exception or Nothing.
			mException = CType(Value, Exception)
		End Set
	End Property

	Private Sub frmShowException_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' The extra-details panel starts hidden, which matches the "More..." caption that
		' btnMore_Click toggles against.
		pnlExcMore.Visible = False
		txtExceptionType.Text = Trim(mException.GetType().ToString)
		txtExceptionNotify.Text = Trim(mException.TargetSite.Name)
		txtExceptionCode.Text = Trim(mException.Source)
		txtMessage.Text = Trim(mException.Message)
		If mException.InnerException Is Nothing = False Then
			txtBoxInner.Text = Trim(mException.InnerException.Message)
		Else
			txtBoxInner.Text = "No Inner Message"
		End If
		txtTrace.Text = Trim(mException.StackTrace)
		' Matches the exact type name, so a subclass of BrarimexException leaves the extra fields
		' blank.
		If mException.GetType.ToString = "quaroVio.BrarimexException" Then
			txtDate.Text = Trim(CType(mException, quaroVio.BrarimexException).ErrorDate)
			txtTime.Text = Trim(CType(mException, quaroVio.BrarimexException).ErrorTime)
			txtCode.Text = Trim(CType(mException, quaroVio.BrarimexException).ExceptionCode)
			txtModule.Text = Trim(CType(mException, quaroVio.BrarimexException).ExeptionModule)
			txtFunction.Text = Trim(CType(mException, quaroVio.BrarimexException).ExceptionFunction)
			txtString.Text = Trim(CType(mException, quaroVio.BrarimexException).ToString())
			txtSuggestion.Text = Trim(CType(mException, quaroVio.BrarimexException).Suggestion)
		End If
	End Sub

	Private Sub btnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMore.Click
		' The toggle goes by the button's caption, so changing either caption text here or in the
		' designer breaks the switch.
		If btnMore.Text = "More..." Then
			btnMore.Text = "Less..."
			pnlExcMore.Visible = True
		Else
			btnMore.Text = "More..."
			pnlExcMore.Visible = False
		End If
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click

		Dim cEmail As String = "help@support.example"
		Dim cSubject As String = "Exception Thrown:"
		' The body goes through OpenEmail, which escapes it, so its line breaks and markup arrive
		' as literal text.
		Dim cBody As String = "Message: " & mException.Message & _
			"<br><br>Stack Trace: " & mException.StackTrace & vbCrLf & vbCrLf & "Source: " & mException.Source

		If OpenEmail(cEmail, cSubject, cBody) = True Then
			MessageBox.Show("Email created to send to Northwind Support.  You will receive a reply shortly.", "Email Sent", MessageBoxButtons.OK, MessageBoxIcon.Information)
		Else
			MessageBox.Show("Email message was not sent.  Please send the displayed information to support@support.example .  You will receive a reply shortly.", "Email Send Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub

	Function OpenEmail(ByVal emailAddress As String, Optional ByVal subject As String = "", Optional ByVal body As String = "") As Boolean

		' The result stays True unless Process.Start throws, so True only means a handler was
		' launched, not that mail was sent.
		OpenEmail = True
		Dim cData As String
		cData = emailAddress
		' The check ignores case and stops a second prefix, so both "x" and "MAILTO:x" end up with
		' exactly one scheme prefix.
		If LCase(Microsoft.VisualBasic.Left(cData, 7)) <> "mailto:" Then cData = "mailto:" & cData
		' The subject and body are escaped, so "&", "#", spaces and line breaks in them stay in the text.
		If subject <> "" Then cData = cData & "?subject=" & Uri.EscapeDataString(subject)
		If body <> "" Then
			' The query needs "?" before its first parameter and "&" after that. With subject "A
			' B" and body "C", the result ends in "?subject=A%20B&body=C".
			cData = cData & IIf(subject = "", "?", "&") & "body=" & Uri.EscapeDataString(body)
		End If
		Try
			System.Diagnostics.Process.Start(cData)
		Catch
			OpenEmail = False
		End Try

	End Function

	Private mPrintString As String = ""

	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

		' The string is rebuilt on every click so that the preview pages the current exception.
		BuildPrintString()
		Dim pp As New PrintPreviewDialog()
		Try
			pp.Document = pDoc
			pp.Icon = Me.Icon
			pp.WindowState = FormWindowState.Maximized
			pp.ShowDialog()
		Catch ex As Exception
			MsgBox("An error occurred while trying to load the document for Print Preview. Make sure you currently have access to a printer. A printer must be connected and accessible for Print Preview to work.", MsgBoxStyle.Critical, Me.Text)
		Finally
			pp.Dispose()
		End Try

	End Sub

	Private Sub BuildPrintString()

		If mException.GetType.ToString = "quaroVio.BrarimexException" Then
			mPrintString = CType(mException, quaroVio.BrarimexException).Print
		Else
			mPrintString = mException.ToString

		End If

	End Sub

	Private WithEvents pDoc As New Drawing.Printing.PrintDocument
	Private Sub pDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pDoc.PrintPage

		' Static keeps the read position across PrintPage calls, so each page continues where the
		' last one stopped.
		Static intCurrentChar As Integer
		Dim intPrintAreaHeight, intPrintAreaWidth, marginLeft, marginTop As Integer
		With pDoc.DefaultPageSettings
			intPrintAreaHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
			intPrintAreaWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
			marginLeft = .Margins.Left
			marginTop = .Margins.Top
		End With
		' PaperSize is given in portrait, so landscape swaps the printable width and height.
		If pDoc.DefaultPageSettings.Landscape Then
			Dim intTemp As Integer
			intTemp = intPrintAreaHeight
			intPrintAreaHeight = intPrintAreaWidth
			intPrintAreaWidth = intTemp
		End If
		Dim intLineCount, intCharsFitted As Integer
		intLineCount = CInt(intPrintAreaHeight / Me.Font.Height)

		Dim rtPrintArea As New RectangleF(marginLeft, marginTop, intPrintAreaWidth, intPrintAreaHeight)

		Dim objFormat As New StringFormat(StringFormatFlags.LineLimit)
		' Mid is 1-based, hence the +1. intCharsFitted returns how many characters fit the page
		' area.
		e.Graphics.MeasureString(Mid(mPrintString, intCurrentChar + 1), Me.Font, New SizeF(intPrintAreaWidth, intPrintAreaHeight), objFormat, intCharsFitted, intLineCount)
		'           stringtomeasure,font,layoutarea,formatting options,actual num of chars printed,actual #of lines printed
		e.Graphics.DrawString(Mid(mPrintString, intCurrentChar + 1), Me.Font, Brushes.Black, rtPrintArea, objFormat)

		intCurrentChar += intCharsFitted

		' For a 5000-character string with 2100 characters per page, the position goes 2100 and
		' 4200, both with more pages, then 5000, which ends the job.
		If intCurrentChar < mPrintString.Length Then
			e.HasMorePages = True
		Else
			e.HasMorePages = False
			' Resetting the position lets a later preview or print start again from the first
			' character.
			intCurrentChar = 0

		End If
		objFormat.Dispose()

	End Sub

End Class
