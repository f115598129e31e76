''' <summary>
''' Dialog that builds a random password from an editable character set and a length, then hands it
''' back to the form that opened it. Generate validates both inputs, calls the crypto helper and
''' closes. Cancel clears the result and closes. The caller should check PasswordWasGenerated before
''' reading GeneratedPassword, because only the Generate path sets the password.
''' </summary>
Public Class frmGeneratePassword
    Private mPassword As String = ""
    Private mPasswordGenerated As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmGeneratePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblExplanation.Text = "A Password will be randomly generated from the following characters.  If the system that " & _
        "will be using the password cannot accept some of the chacters, then remove them from the " & _
        "Character Set prior to clicking the generate button."
        txtPasswordLen.Text = "32"

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Resetting both fields means a caller reading the properties after Cancel gets False and
        ' an empty string.
        mPasswordGenerated = False
        mPassword = ""
        Me.Close()
    End Sub

    Public ReadOnly Property GeneratedPassword() As String
        Get
            Return mPassword
        End Get
    End Property
    Public ReadOnly Property PasswordWasGenerated() As Boolean
        Get
            Return mPasswordGenerated
        End Get
    End Property

    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        'Generate the password and close this form.
        If txtCharSet.Text.Length = 0 Then
            MessageBox.Show("A password cannot be generated from an empty Character Set.", "Password Generation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' This is only a warning with no exit, so a set of, say, 10 characters still goes on to
        ' generation.
        If txtCharSet.Text.Length < 20 Then
            MessageBox.Show("A STRONG password cannot be generated from so few charcters.  It is adviseable to have a larger Character Set.", _
            "Password Generation Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' This check must pass before the CType conversions below, which throw on non-numeric
        ' text.
        If Not IsNumeric(txtPasswordLen.Text) Then
            MessageBox.Show("The Password Length must be a number.  Please correct and try again.", "Password Generation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPasswordLen.Focus()
            Exit Sub
        End If

        If CType(txtPasswordLen.Text, Integer) <= 5 Then
            ' The chosen button comes back as a DialogResult and is compared below. A length under
            ' 1 is refused whichever button is pressed, so "0" returns to the field even after
            ' Retry.
            Dim response As Integer = MessageBox.Show("This is a very short password length.  Unless it is required by the using system, the " & _
            "password length should be increased.", _
            "Password Generation Warning", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            ' Cancel returns focus to the length field. Retry keeps a
            ' short length of 1 to 5, as a using system may require, and generates below.
            If response = DialogResult.Cancel OrElse CType(txtPasswordLen.Text, Integer) < 1 Then
                txtPasswordLen.Focus()
                Exit Sub
            End If
        End If
        Dim brarimexC As quaroVio.brarimexCryptoSimple = New quaroVio.brarimexCryptoSimple
        Dim charset As Char()
        charset = txtCharSet.Text.ToCharArray
        ' The character set is taken exactly as the text box holds it at click time, so any edits
        ' the user made decide which characters are offered.
        mPassword = brarimexC.AutoGeneratePassword(charset, CType(txtPasswordLen.Text, Integer))
        ' The flag is raised only after the helper returns, so an exception from it leaves
        ' PasswordWasGenerated unchanged.
        mPasswordGenerated = True

        'return to calling form.
        Me.Close()

    End Sub
End Class
