' Edits the country options of a recipient's address in a modal dialog. The constructor stores the
' recipient and an enabled flag. Load copies the four address values into the controls, and OK
' copies them back and returns DialogResult.OK. Cancel changes nothing on the recipient.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRcModAdvAddress
   Inherits System.Windows.Forms.Form

#Region " Private Data "

   ''' <summary>
   ''' When False, Load disables OK and both groups, so the dialog is view-only and can only be
   ''' closed with Cancel.
   ''' </summary>
   Private _isEnabled As Boolean
   Private _recipient As Reports.Recipient

#End Region

#Region " Initialize "

   Friend Sub New(ByVal address As Reports.Recipient, ByVal enabled As Boolean)
      ' create the controls
      InitializeComponent()

      ' initialize
      _isEnabled = enabled
      _recipient = address
   End Sub

#End Region

#Region " Command Handlers "

   ' store the address settings in the recipient
   Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
      ' All four values are copied even when a checkbox is unchecked, so text in a disabled box is
      ' still stored.
      _recipient.Address.IncludeCountry = chkCountry.Checked
      _recipient.Address.Country = txtCountry.Text
      _recipient.Address.UseCountryCode = chkCountryCode.Checked
      _recipient.Address.CountryCode = txtCountryCode.Text

      DialogResult = System.Windows.Forms.DialogResult.OK
      Close()
   End Sub

   ' close without saving
   Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      DialogResult = System.Windows.Forms.DialogResult.Cancel
      Close()
   End Sub

   ' activate the country
   Private Sub chkCountry_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCountry.CheckedChanged
      ' Load assigns Checked, so this handler also runs during load whenever the stored flag
      ' differs from the control's state. That keeps the label and text box in step with the
      ' checkbox.
      lblCountry.Enabled = chkCountry.Checked
      txtCountry.Enabled = chkCountry.Checked
   End Sub

   ' activate the country code
   Private Sub chkCountryCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCountryCode.CheckedChanged
      lblCountryCode.Enabled = chkCountryCode.Checked
      txtCountryCode.Enabled = chkCountryCode.Checked
   End Sub

   ' when Enter is pressed, move to the next field
   Private Sub EnterSendsTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountry.KeyPress, txtCountryCode.KeyPress, chkCountry.KeyPress
      ' intercept the Enter key
      If System.Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
         ' This only happens for character 13 (Enter) and when the user's TabOnEnter setting is
         ' on. Setting Handled stops the control from processing the Enter key itself.
         cGen.SendTab()
         e.Handled = True
      End If
   End Sub

   ' handle a change in text box focus
   Private Sub txtCountry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating
      ' Validating runs when focus leaves the box, so the capitalised text is in place before OK
      ' reads it.
      If Reports.AppState.User.Setting_AutoCapitals Then
         txtCountry.Text = cGen.ProperNoun(txtCountry.Text)
      End If
   End Sub

#End Region

#Region " Frame Handlers "

   ' present the info to the user
   Private Sub frmRcModAdvAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' populate the fields
      chkCountry.Checked = _recipient.Address.IncludeCountry
      txtCountry.Text = _recipient.Address.Country
      chkCountryCode.Checked = _recipient.Address.UseCountryCode
      txtCountryCode.Text = _recipient.Address.CountryCode

      ' set the enable state
      btnOK.Enabled = _isEnabled
      ' Disabling a group box also disables every control inside it.
      grpCountry.Enabled = _isEnabled
      grpCountryCode.Enabled = _isEnabled
   End Sub

#Region " Help "

   Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      ShowHelp()
   End Sub

   Private Sub frmRcModAdvAddress_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
      ' Marking the event handled keeps the request from also reaching a parent control.
      e.Handled = True
      ShowHelp()
   End Sub

   Private Sub ShowHelp()
      cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Address")
   End Sub

#End Region
#End Region

End Class
End Namespace
