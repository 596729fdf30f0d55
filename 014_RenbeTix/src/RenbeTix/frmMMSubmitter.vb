' A dialog that edits submitter details kept in the program settings section "Mag Media
' Submitter". On load, each visible field is read from that section. Contact, telephone, email and
' fax fall back to the company "Contact" settings when the program has none, and the advanced
' options are read into private fields. Those advanced fields are changed only through the
' secondary form opened by btnAdvanced, and OK writes every field, visible and advanced, back to
' the same keys before closing with DialogResult.OK. Cancel closes without saving, and validating
' handlers reformat and check the postal code and employer id, keeping focus on a field that
' fails.
#Region "Imports"

#Region " Imports "

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

#End Region

#End Region

Namespace RenbeTix
Public Class frmMMSubmitter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declarations"

    ''' <summary>
    ''' Shows error icons beside txtFEIN and txtPostalCode; both icons are cleared by the shared
    ''' keypress handler whenever the user types in any of the form's text fields.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    ''' <summary>
    ''' Advanced values live only in these fields between Load, the advanced dialog and OK, because
    ''' no control on this form displays them.
    ''' </summary>
    Private gblnIsForeign As Boolean
    Private gstrProvinceName As String
    Private gstrCountryCode As String
    Private genmNotification As MMNotification
    Private genmPreparerCode As MMPreparerCode
    Private gblnResubmission As Boolean
    Private gstrResubmissionWFID As String

#End Region

#Region "Form Events"

    Private Sub frmMMSubmitter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Populate the form fields
        txtName.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Name", "")
        txtPIN.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "PIN", "")
        txtFEIN.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "FEIN", "")
        txtLocation.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Location", "")
        txtDelivery.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Delivery", "")
        txtCity.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "City", "")
        usrState.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "State", "")
        txtPostalCode.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Postal Code", "")
        Dim strDefault As String = Reports.AppState.Company.GetSetting("Contact", "Name", "")
        ' The company contact name is only the fallback default, so a saved program setting always
        ' wins, even if it holds an empty string.
        txtContact.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Contact", strDefault)
        strDefault = Reports.AppState.Company.GetSetting("Contact", "Telephone", "")
        txtTelephone.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Telephone", strDefault)
        txtExtension.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Extension", "")
        strDefault = Reports.AppState.Company.GetSetting("Contact", "Email", "")
        txtEmail.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Email", strDefault)
        strDefault = Reports.AppState.Company.GetSetting("Contact", "Fax", "")
        txtFAX.Text = Reports.AppState.Program.GetSetting("Mag Media Submitter", "FAX", strDefault)

        ' Advanced fields
        gblnIsForeign = CBool(Reports.AppState.Program.GetSetting("Mag Media Submitter", "Is Foreign", "0"))
        gstrProvinceName = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Province", "")
        gstrCountryCode = Reports.AppState.Program.GetSetting("Mag Media Submitter", "Country Code", "")
        ' Enums are stored as integer text and cast back, so Notification defaults to the enum
        ' value with underlying number 1 and Preparer Code to 2 when nothing has been saved yet.
        genmNotification = CType(CInt(Reports.AppState.Program.GetSetting("Mag Media Submitter", "Notification", CStr(1))), MMNotification)
        genmPreparerCode = CType(CInt(Reports.AppState.Program.GetSetting("Mag Media Submitter", "Preparer Code", CStr(2))), MMPreparerCode)
        ' CBool accepts both the "0" default and the "True"/"False" text that btnOK_Click writes
        ' through CStr, so the flag round-trips through settings.
        gblnResubmission = CBool(Reports.AppState.Program.GetSetting("Mag Media Submitter", "Is Resubmission", "0"))
        gstrResubmissionWFID = Reports.AppState.Program.GetSetting("Mag Media Submitter", "WFID", "")

        ' Restores the default cursor once all settings are loaded.
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes every field back, including the advanced fields, so advanced values loaded at startup
    ''' are saved unchanged if the advanced dialog was never opened or was cancelled.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Save the form fields
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Name", txtName.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "PIN", txtPIN.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "FEIN", txtFEIN.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Location", txtLocation.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Delivery", txtDelivery.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "City", txtCity.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "State", usrState.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Postal Code", txtPostalCode.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Contact", txtContact.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Telephone", txtTelephone.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Extension", txtExtension.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Email", txtEmail.Text)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "FAX", txtFAX.Text)

        ' Advanced fields
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Is Foreign", CStr(gblnIsForeign))
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Province", gstrProvinceName)
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Country Code", gstrCountryCode)
        ' Saved as the integer value rather than the enum name so Load can parse it with CInt.
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Notification", CStr(CInt(genmNotification)))
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Preparer Code", CStr(CInt(genmPreparerCode)))
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "Is Resubmission", CStr(gblnResubmission))
        Reports.AppState.Program.SaveSetting("Mag Media Submitter", "WFID", gstrResubmissionWFID)

        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Marking the event handled stops the default F1 help processing, so F1 shows the same topic
    ''' as the Help button.
    ''' </summary>
    Private Sub frmMMSubmitter_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ShowHelpTopic(Reports.AppState.MainForm, "MMSubmitter")
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click

        ' The advanced form is given this form's location, and its controls are filled directly
        ' from the private fields before it is shown.
        Dim advForm As New frmMMSubmitterAdv(Me.Location)

        advForm.chkForeign.Checked = gblnIsForeign
        advForm.txtProvince.Text = gstrProvinceName
        advForm.txtCountryCode.Text = gstrCountryCode

        Dim intLoop As Integer
        Dim lstItem As cListItem

        ' Linear search for the list item whose Id equals the stored enum value; for example, with
        ' Notification at value 1 the item with Id 1 is selected, and if no item matches,
        ' SelectedIndex keeps whatever the advanced form set.
        For intLoop = 0 To advForm.cboNotification.Items.Count - 1
            lstItem = CType(advForm.cboNotification.Items(intLoop), cListItem)
            If lstItem.Id = genmNotification Then
                advForm.cboNotification.SelectedIndex = intLoop
                Exit For
            End If
        Next

        For intLoop = 0 To advForm.cboPreparerCode.Items.Count - 1
            lstItem = CType(advForm.cboPreparerCode.Items(intLoop), cListItem)
            If lstItem.Id = genmPreparerCode Then
                advForm.cboPreparerCode.SelectedIndex = intLoop
                Exit For
            End If
        Next

        advForm.chkResubmission.Checked = gblnResubmission
        advForm.txtResubmissionWFID.Text = gstrResubmissionWFID

        ' Values are copied back only on OK, so cancelling the advanced dialog leaves the private
        ' fields exactly as they were.
        If advForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

            gblnIsForeign = advForm.chkForeign.Checked
            gstrProvinceName = advForm.txtProvince.Text
            gstrCountryCode = advForm.txtCountryCode.Text
            genmNotification = CType(CType(advForm.cboNotification.SelectedItem, cListItem).Id, MMNotification)
            genmPreparerCode = CType(CType(advForm.cboPreparerCode.SelectedItem, cListItem).Id, MMPreparerCode)
            gblnResubmission = advForm.chkResubmission.Checked
            gstrResubmissionWFID = advForm.txtResubmissionWFID.Text

        End If

        ' A form shown with ShowDialog is hidden rather than disposed when it closes, so it is
        ' disposed explicitly here after its values have been read.
        advForm.Dispose()
        advForm = Nothing

    End Sub

    Private Sub btnState_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnState.Click
        ' Opened modally with this form's location, and nothing is read back from it afterwards.
        Dim stateForm As New frmMMSubmitterState(Me.Location)
        stateForm.ShowDialog()
        stateForm.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by every text field; clearing both error icons on any keystroke removes a stale
    ''' validation warning as soon as the user starts editing.
    ''' </summary>
    Private Sub txtPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLocation.KeyPress, txtDelivery.KeyPress, txtCity.KeyPress, txtContact.KeyPress, txtEmail.KeyPress, txtExtension.KeyPress, txtName.KeyPress, txtTelephone.KeyPress, usrState.KeyPress, txtFEIN.KeyPress, txtPIN.KeyPress, txtPostalCode.KeyPress, txtFAX.KeyPress

        erp.SetError(txtFEIN, "")
        erp.SetError(txtPostalCode, "")

        ' If Enter key pressed then go to next field
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter = True Then SendTab() : e.Handled = True

    End Sub
    ''' <summary>
    ''' Runs as focus leaves any of the five name and address fields, rewriting the text through
    ''' ProperNoun only when the user's auto-capitals setting is on.
    ''' </summary>
    Private Sub txtAutoCaps_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLocation.Validating, txtDelivery.Validating, txtCity.Validating, txtContact.Validating, txtName.Validating

        If Reports.AppState.User.Setting_AutoCapitals = True Then CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)

    End Sub
    ''' <summary>
    ''' The text is reformatted before it is checked, so validation sees the formatted value.
    ''' Setting e.Cancel keeps focus in the field until the code passes.
    ''' </summary>
    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating

        ' Reformat in case of autoexpand in place
        txtPostalCode.Text = FormatString(txtPostalCode.Text, ValidateDataType.ZipCode, False)

        If IsValid(txtPostalCode.Text, ValidateDataType.ZipCode, True) = False Then
            e.Cancel = True
            erp.SetError(txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' A valid code explicitly clears the cancel flag and the error icon.
            e.Cancel = False
            erp.SetError(txtPostalCode, "")
        End If

    End Sub
    ''' <summary>
    ''' Same format-then-check pattern as the postal code, but with no success branch, so an error
    ''' icon set here stays until the keypress handler clears it.
    ''' </summary>
    Private Sub txtFEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFEIN.Validating

        ' Reformat in case of autoexpand in place
        txtFEIN.Text = FormatString(txtFEIN.Text, ValidateDataType.FederalEmployerId, False)

        If IsValid(txtFEIN.Text, ValidateDataType.FederalEmployerId, True) = False Then
            e.Cancel = True
            erp.SetError(txtFEIN, "Invalid Federal Employer Id")
            MessageBox.Show("The federal employer id is invalid", "Invalid Federal Employer Id", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub
    ''' <summary>
    ''' Handles both telephone and fax; when the user's auto-telephone setting is on, it only
    ''' reformats the text and never cancels focus change.
    ''' </summary>
    Private Sub txtTelephone_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTelephone.Validating, txtFAX.Validating

        If Reports.AppState.User.Setting_AutoTelephone = True Then CType(sender, TextBox).Text = FormatString(CType(sender, TextBox).Text, ValidateDataType.TelephoneNumber, False)

    End Sub

#End Region

End Class
End Namespace
