''' <summary>
''' Dialog that asks for a 16-character license code split over four 4-character text boxes and
''' hands the joined code back to an ELDETIALicense object. The constructor stores the texts shown
''' in the dialog, and SetLicense and SetClsRef must be called before it is shown: Load uses the
''' stored error to choose the intro text, and CreateEmail and btnOk_Click both read clsLic. Typing
''' moves focus from box to box and trims each box to four characters. Pasting the whole code into
''' the first box fills all four boxes. The contact link and the email button both build a request
''' message that holds the product key.
''' </summary>
Public Class ELDETIALicenseDlg

  Public Sub New(strContact As String, strEmail As String, strProdKey As String, strSoft As String)
    ' These are stored before InitializeComponent because the Load handler, not the constructor,
    ' copies them into the controls.
    strContactLabel = strContact
    strContactEmail = strEmail
    strProductKey = strProdKey
    strSoftware = strSoft

    InitializeComponent()
  End Sub

  Public Sub SetLicense(licerr As ELDETIALicense.LicenseError)
    Me.sLicErr = licerr

  End Sub

  Public Sub SetClsRef(cls As ELDETIALicense)
    Me.clsLic = cls
  End Sub


  Private Sub txtboxLicense1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
    Dim theTextBox As TextBox = CType(sender, TextBox)
    ' Control keys such as Backspace skip both checks, so editing is still possible. Length is
    ' checked before the new character is added: at 4 or more the box is cut back to 4 and the key
    ' is dropped; at exactly 3 the key is the fourth character and focus moves on.
    If Not Char.IsControl(e.KeyChar) Then
      If theTextBox.Text.Length > 3 Then
        theTextBox.Text = theTextBox.Text.Substring(0, 4)
        e.Handled = True
      End If
      If theTextBox.Text.Length >= 3 Then
        txtboxLicense2.Select()
      End If
    End If

  End Sub

  Private Sub txtboxLicense2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
    Dim theTextBox As TextBox = CType(sender, TextBox)
    If Not Char.IsControl(e.KeyChar) Then
      If theTextBox.Text.Length > 3 Then
        theTextBox.Text = theTextBox.Text.Substring(0, 4)
        e.Handled = True
      End If
      If theTextBox.Text.Length >= 3 Then
        txtboxLicense3.Select()
      End If
    End If
  End Sub

  Private Sub txtboxLicense3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
    Dim theTextBox As TextBox = CType(sender, TextBox)
    If Not Char.IsControl(e.KeyChar) Then
      If theTextBox.Text.Length > 3 Then
        theTextBox.Text = theTextBox.Text.Substring(0, 4)
        e.Handled = True
      End If
      If theTextBox.Text.Length >= 3 Then
        txtboxLicense4.Select()
      End If
    End If
  End Sub

  Private Sub txtboxLicense4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
    Dim theTextBox As TextBox = CType(sender, TextBox)
    ' This is the last box, so it only enforces the 4-character limit and never moves focus.
    If Not Char.IsControl(e.KeyChar) Then
      If theTextBox.Text.Length > 3 Then
        theTextBox.Text = theTextBox.Text.Substring(0, 4)
        e.Handled = True
      End If
    End If
  End Sub

  Private Sub ELDETIALicenseDlg_Load(sender As System.Object, e As System.EventArgs)

    Me.Text = "Enter a valid " & strSoftware & " license key"
    lnklblContact.Text = strContactLabel
    txtboxProductKey.Text = strProductKey

    ' AllOK means there is nothing to fix, so the assertion fails if the dialog is ever shown with
    ' that state.
    Select Case sLicErr
      Case ELDETIALicense.LicenseError.AllOK
        Trace.Assert(False)

      Case ELDETIALicense.LicenseError.Corrupt
        lblIntroText.Text = "The last license entered was either incomplete or corrupt.  Check your license carefully and re-enter your 16 digit/letter license code now."

      Case ELDETIALicense.LicenseError.NotFound
        lblIntroText.Text = "Welcome to the " & strSoftware & ".  Please enter your 16 digit/letter license code now."

      Case ELDETIALicense.LicenseError.OutOfDate
        lblIntroText.Text = "Your license has expired.  Please enter an updated 16 digit/letter license code now."

      Case ELDETIALicense.LicenseError.WrongComputer
        lblIntroText.Text = "The license you have entered was not recognised for this computer.  Please re-enter a valid 16 digit/letter license code now."

      Case ELDETIALicense.LicenseError.WrongModel
        lblIntroText.Text = "The license you have entered was recognised as being for a different model.  Please re-enter a 16 digit/letter license for the " & strSoftware & "."

    End Select

    txtboxLicense1.Select()

  End Sub

  ' Respond if the text changes
  Private Sub txtboxLicense1_TextChanged(sender As System.Object, e As System.EventArgs)

    Dim strText As String
    strText = txtboxLicense1.Text

    ' Check for if the user paste the license in the first box.
    If strText.Length = 16 Then
      txtboxLicense1.Text = strText.Substring(0, 4)
      txtboxLicense2.Text = strText.Substring(4, 4)
      txtboxLicense3.Text = strText.Substring(8, 4)
      txtboxLicense4.Text = strText.Substring(12, 4)
    ElseIf strText.Length > 4 Then
      txtboxLicense1.Text = strText.Substring(0, 4)
    End If
  End Sub

  Private Sub lnklblContact_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    CreateEmail()
  End Sub

  Private Sub btnCreateEmail_Click(sender As System.Object, e As System.EventArgs)
    CreateEmail()
  End Sub

  Private Sub CreateEmail()
    Dim strModelName As String

    ' This needs SetClsRef to have been called, otherwise clsLic is Nothing.
    strModelName = clsLic.GetModelString()

    If txtboxProdID.Text = "" Then
      Dim MsgRslt As DialogResult
      MsgRslt = MessageBox.Show(("Please input your Product ID sent by software@licensing.example." & vbLf & vbLf _
      & "If you don't have one, do you want to get it right now?" & vbLf & "Click ""OK"" to request a 180-days trial license directly."), _
       "Create Mail", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

      ' OK sends "TRIAL" as the product ID. Cancel returns without opening any email.
      If MsgRslt = Windows.Forms.DialogResult.OK Then
        Dim strSubject As String = "Request for new/updated " & strModelName & " license"
        ' %0A is a percent-encoded line feed, which puts each part of the body on its own line.
        Dim strBody As String = "The product ID is: TRIAL%0A"
        strBody += "The product key generated for this computer is:  " & strProductKey & "%0A"
        strBody += "<write the rest of your message below>%0A%0A"
        eldetiaUtils.OpenEmail(strContactEmail, strSubject, strBody)
      End If
    Else
      ' Prepare the email and open the email client there
      Dim strSubject As String = "Request for new/updated " & strModelName & " license"
      Dim strBody As String = "The product ID is: " & txtboxProdID.Text & "%0A"
      strBody += "The product key generated for this computer is:  " & strProductKey & "%0A"
      strBody += "<write the rest of your message below>%0A%0A"
      eldetiaUtils.OpenEmail(strContactEmail, strSubject, strBody)
    End If
  End Sub

  Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs)
    ' Each box holds at most four characters, so a complete entry gives the 16-character code. No
    ' format check is made here.
    clsLic.strLic = txtboxLicense1.Text + txtboxLicense2.Text + txtboxLicense3.Text + _
     txtboxLicense4.Text

  End Sub

  Private strSoftware As String
  Private strContactLabel As String
  Private strContactEmail As String
  Private strProductKey As String

  ''' <summary>
  ''' This is set by SetLicense and read only in Load.
  ''' </summary>
  Private sLicErr As ELDETIALicense.LicenseError

  Private clsLic As ELDETIALicense


End Class
