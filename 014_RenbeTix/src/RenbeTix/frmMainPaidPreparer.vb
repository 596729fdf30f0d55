' Lets the user edit paid preparer and payroll service details stored in the "Paid Preparer" and
' "Payroll Service" sections of AppState.RegistrySettings. Load copies each stored value into its
' control, and OK writes every one back under the same key before closing, so keys must stay
' matched between the two handlers. While editing, Validating handlers reformat text; the
' identifier and postal code handlers also keep focus in a field that fails IsValid and flag it
' through the shared ErrorProvider. Typing in any checked field clears all of those marks, and
' Enter in most controls moves focus as Tab does.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports System.ComponentModel
Imports Reports

Namespace RenbeTix
Public Class frmMainPaidPreparer
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' Shared by the postal code, SSN, EIN, service EIN and PTIN validators, which set marks on
    ''' failure, and by ClearTextBoxErrors, which removes them.
    ''' </summary>
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

#End Region

#Region " Properties "
#End Region

#Region " Constructor "


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Functions "
#End Region

#Region " Subroutines "
#End Region

#Region " Event Handlers "

    Private Sub frmMainPaidPreparer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every read passes "" as the default, so a key that was never saved leaves its control
        ' empty instead of failing.
        txtName.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Name", "")
        txtTitle.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Title", "")
        txtEmail.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Email", "")
        ' btnOK stores this flag as "1" or "0", and CBool turns those into True or False. An empty
        ' stored value is tested first so it maps to unchecked rather than being passed to CBool;
        ' a missing key falls back to "0", which is also unchecked.
        If AppState.RegistrySettings.GetSetting("Paid Preparer", "Self Employed", "0") = "" Then
            chkSelfEmployed.Checked = False
        Else
            chkSelfEmployed.Checked = CBool(AppState.RegistrySettings.GetSetting("Paid Preparer", "Self Employed", "0"))
        End If
        txtFirm.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Firm", "")
        txtStreet1.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Street1", "")
        txtStreet2.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Street2", "")
        txtCity.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "City", "")
        usrState.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "State", "")
        txtPostalCode.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "PostalCode", "")
        txtEIN.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Preparer EIN", "")
        txtSSN.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "SSN", "")
        txtPTIN.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "PTIN", "")
        txtTelephone.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Telephone", "")
        txtFax.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "Fax", "")
        txtLicense.Text = AppState.RegistrySettings.GetSetting("Paid Preparer", "License", "")

        ' Payroll service values live in their own registry section, so a "Name" key here does not
        ' collide with the preparer's "Name".
        txtServiceName.Text = AppState.RegistrySettings.GetSetting("Payroll Service", "Name", "")
        txtServiceEIN.Text = AppState.RegistrySettings.GetSetting("Payroll Service", "EIN", "")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Name", txtName.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Title", txtTitle.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Email", txtEmail.Text)

        ' The checkbox is stored as "1" or "0" text because Load reads it back with CBool.
        Dim caSelfEmployed As String
        If chkSelfEmployed.Checked Then
            caSelfEmployed = "1"
        Else
            caSelfEmployed = "0"
        End If
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Self Employed", caSelfEmployed)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Firm", txtFirm.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Street1", txtStreet1.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Street2", txtStreet2.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "City", txtCity.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "State", usrState.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "PostalCode", txtPostalCode.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Preparer EIN", txtEIN.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "SSN", txtSSN.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "PTIN", txtPTIN.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Telephone", txtTelephone.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "Fax", txtFax.Text)
        AppState.RegistrySettings.SaveSetting("Paid Preparer", "License", txtLicense.Text)

        ' Saved after the preparer fields; nothing here checks field validity, so the Validating
        ' handlers are what keep bad identifiers out.
        AppState.RegistrySettings.SaveSetting("Payroll Service", "Name", txtServiceName.Text)
        AppState.RegistrySettings.SaveSetting("Payroll Service", "EIN", txtServiceEIN.Text)

        ' Close runs only after every SaveSetting call, so all edits are written before the form
        ' goes away.
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closes without writing anything, so edits made since Load are discarded.
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmMainPaidPreparer_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from passing on to other help handling, so pressing
        ' F1 shows the topic once.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The topic is opened against AppState.MainForm, not this dialog.
        ShowHelpTopic(AppState.MainForm, "RpTX_Preparer")
    End Sub

    Private Sub AutoCapital(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        txtName.Validating, _
        txtTitle.Validating, _
        txtStreet1.Validating, _
        txtStreet2.Validating, _
        txtCity.Validating, _
        txtServiceName.Validating, _
        txtFirm.Validating
        ' Runs only when the user's auto-capital setting is on. The sender is cast to TextBox,
        ' which holds because every control in the Handles list is a TextBox.
        If AppState.User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub TelephoneFormatting(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
        txtTelephone.Validating, _
        txtFax.Validating
        If AppState.User.Setting_AutoTelephone Then
            ' The False argument matches the one passed to FormatString in the identifier
            ' validators below.
            CType(sender, TextBox).Text = FormatString(CType(sender, TextBox).Text, ValidateDataType.Telephone, False)
        End If
    End Sub

    Private Sub EnterAsTab(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtStreet1.KeyPress, _
        txtStreet2.KeyPress, _
        txtCity.KeyPress, _
        chkSelfEmployed.KeyPress, _
        txtName.KeyPress, _
        txtTitle.KeyPress, _
        txtServiceName.KeyPress, _
        txtFirm.KeyPress, _
        usrState.KeyPress, _
        txtLicense.KeyPress, _
        txtTelephone.KeyPress, _
        txtFax.KeyPress, _
        txtPostalCode.KeyPress, _
        txtEmail.KeyPress, _
        txtServiceEIN.KeyPress, _
        txtPTIN.KeyPress, _
        txtSSN.KeyPress, _
        txtEIN.KeyPress
        ' Character code 13 is what the Enter key produces. The handler calls SendTab and marks
        ' the key handled so the control does not act on the Enter itself.
        If Convert.ToInt32(e.KeyChar) = 13 Then
            SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating
        ' The text is reformatted before it is checked, so IsValid sees the formatted value. This
        ' is the only validator that clears its own mark and resets Cancel on success; the others
        ' rely on ClearTextBoxErrors.
        txtPostalCode.Text = FormatString(txtPostalCode.Text, ValidateDataType.Zip, False)
        If Not IsValid(txtPostalCode.Text, ValidateDataType.Zip, True) Then
            ' Cancelling keeps focus in the field, so the user cannot leave it until the value
            ' passes. The message box appears on every failed attempt.
            e.Cancel = True
            erp.SetError(txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            e.Cancel = False
            erp.SetError(txtPostalCode, "")
        End If
    End Sub

    Private Sub txtSSN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSSN.Validating
        ' Overwriting Text with the formatted value raises TextChanged when the value differs,
        ' which runs ClearTextBoxErrors before the check below can set a new mark.
        txtSSN.Text = FormatString(txtSSN.Text, ValidateDataType.SSN, False)
        If Not IsValid(txtSSN.Text, ValidateDataType.SSN, True) Then
            e.Cancel = True
            erp.SetError(txtSSN, "Invalid Social Security Number")
            ' On success no mark is cleared here; any earlier mark was already removed by the text
            ' change that led to this new value.
            MessageBox.Show("The social security number is invalid.", "Invalid SSN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub txtEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEIN.Validating
        txtEIN.Text = FormatString(txtEIN.Text, ValidateDataType.EIN, False)
        If Not IsValid(txtEIN.Text, ValidateDataType.EIN, True) Then
            e.Cancel = True
            erp.SetError(txtEIN, "Invalid Federal EIN")
            MessageBox.Show("The employer identification number is not valid.", "Invalid EIN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same EIN formatting and check as the preparer EIN, with its own error mark.
    ''' </summary>
    Private Sub txtServiceEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtServiceEIN.Validating
        txtServiceEIN.Text = FormatString(txtServiceEIN.Text, ValidateDataType.EIN, False)
        If Not IsValid(txtServiceEIN.Text, ValidateDataType.EIN, True) Then
            e.Cancel = True
            erp.SetError(txtServiceEIN, "Invalid Federal EIN")
            MessageBox.Show("The employer identification number is not valid.", "Invalid EIN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub txtPTIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPTIN.Validating
        txtPTIN.Text = FormatString(txtPTIN.Text, ValidateDataType.PTIN, False)
        If Not IsValid(txtPTIN.Text, ValidateDataType.PTIN, True) Then
            e.Cancel = True
            erp.SetError(txtPTIN, "Invalid PTIN")
            ' Reformatted as PTIN before checking, like the other identifiers, and focus stays
            ' here while the value fails.
            MessageBox.Show("The PTIN is not valid. It must start with the letter 'P' and contain exactly 8 digits.", "Invalid PTIN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ClearTextBoxErrors(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtEIN.TextChanged, _
        txtSSN.TextChanged, _
        txtPTIN.TextChanged, _
        txtPostalCode.TextChanged, _
        txtServiceEIN.TextChanged
        ' Every mark is cleared whichever field changed. Typing in one field therefore removes the
        ' warnings on the others, which only come back when those fields are validated again.
        erp.SetError(txtEIN, "")
        erp.SetError(txtSSN, "")
        erp.SetError(txtPTIN, "")
        erp.SetError(txtPostalCode, "")
        erp.SetError(txtServiceEIN, "")
    End Sub

#End Region

End Class
End Namespace
