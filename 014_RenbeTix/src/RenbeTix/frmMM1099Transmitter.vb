' Edits the transmitter, contact and agent details for Form 1099 magnetic media, keeping them all
' in one program settings section. On load, each field is read from that section, with company
' data used as the default when nothing has been stored: the company name, federal EIN, contact
' settings, first address line, city, state and postal code. The agent values are held only in
' private fields. The advanced dialog edits them, and they are written back together with the
' visible fields only when OK is pressed. Cancel closes without saving anything, so changes made
' in the advanced dialog are lost too.
Option Explicit On
Option Strict Off

Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmMM1099Transmitter

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The agent flag and the agent strings below hold the advanced dialog's values between load
    ''' and save. No control on this form shows them.
    ''' </summary>
    Private billAgent As Boolean
    Private strAgentName As String
    Private strAgentAddress As String
    Private strAgentCity As String
    Private strAgentState As String
    Private strAgentPostalCode As String
    ''' <summary>
    ''' Shows error icons beside the TIN and postal code boxes when they fail validation. Any
    ''' keypress in the listed boxes clears both icons.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Private Sub frmMM1099Transmitter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim s As String

        ' Transmitter message
        txtTransmitterName.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Name", AppState.Company.Name)
        txtTransmitterCode.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Control Code", "")
        s = AppState.Company.GetSetting("Federal", "EIN", "")
        txtTransmitterTIN.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "TIN", s)

        ' Contact message
        txtContactCompany.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Company", AppState.Company.Name)
        s = AppState.Company.GetSetting("Contact", "Name", "")
        txtContactName.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Name", s)
        ' Takes the first line of the company address as the default contact address. Later
        ' address lines are not offered.
        s = AppState.Company.Address.Lines2(0)
        txtContactAddress.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Address", s)
        s = AppState.Company.Address.City
        txtContactCity.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact City", s)
        s = AppState.Company.Address.State
        usrState.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact State", s)
        s = AppState.Company.Address.PostalCode
        txtContactPostalCode.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Postal Code", s)
        s = AppState.Company.GetSetting("Contact", "Telephone", "")
        txtContactTelephone.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Telephone", s)
        s = AppState.Company.GetSetting("Contact", "Email", "")
        txtContactEmail.Text = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Contact Email", s)

        ' Agent message
        billAgent = CBool(AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Include Agent", "0"))
        strAgentName = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Name", "")
        strAgentAddress = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Address", "")
        strAgentCity = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent City", "")
        strAgentState = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent State", "")
        strAgentPostalCode = AppState.Program.GetSetting("Form 1099 Mag Media Xmitter", "Agent Postal Code", "")

    End Sub

    ''' <summary>
    ''' Every setting is written, including the agent values exactly as loaded if the advanced
    ''' dialog was never opened. An invalid TIN or postal code cancels its Validating event, which
    ''' keeps focus in that box until it is corrected.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save

        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Name", txtTransmitterName.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Control Code", txtTransmitterCode.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "TIN", txtTransmitterTIN.Text)

        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Company", txtContactCompany.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Name", txtContactName.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Address", txtContactAddress.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact City", txtContactCity.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact State", usrState.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Postal Code", txtContactPostalCode.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Telephone", txtContactTelephone.Text)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Contact Email", txtContactEmail.Text)

        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Include Agent", CStr(billAgent))
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent Name", strAgentName)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent Address", strAgentAddress)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent City", strAgentCity)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent State", strAgentState)
        AppState.Program.SaveSetting("Form 1099 Mag Media Xmitter", "Agent Postal Code", strAgentPostalCode)

        ' Closes without setting a DialogResult. A caller cannot tell Save from Cancel through
        ' that value.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any keystroke clears both error icons, so a failed-validation flag disappears as soon as the
    ''' user edits. The state box is included here but has no Validating handler on this form.
    ''' </summary>
    Private Sub TextBoxes_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtTransmitterName.KeyPress, _
    txtTransmitterCode.KeyPress, _
    txtTransmitterTIN.KeyPress, _
    txtContactCompany.KeyPress, _
    txtContactName.KeyPress, _
    txtContactAddress.KeyPress, _
    txtContactCity.KeyPress, _
    usrState.KeyPress, _
    txtContactPostalCode.KeyPress, _
    txtContactTelephone.KeyPress, _
    txtContactEmail.KeyPress

        erp.SetError(txtTransmitterTIN, "")
        erp.SetError(txtContactPostalCode, "")

        ' When the user's tab-on-enter setting is on, Enter moves to the next control as Tab
        ' would. Marking the key handled stops the Enter itself from reaching the box.
        If e.KeyChar = ChrW(Keys.Enter) And AppState.User.Setting_TabOnEnter = True Then
            cGen.SendTab()
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Only name, company, address and city boxes are proper-cased. The TIN, control code, postal
    ''' code, telephone and email boxes keep the case typed.
    ''' </summary>
    Private Sub TextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
    txtTransmitterName.Validating, _
    txtContactCompany.Validating, _
    txtContactName.Validating, _
    txtContactAddress.Validating, _
    txtContactCity.Validating

        If AppState.User.Setting_AutoCapitals Then DirectCast(sender, TextBox).Text = cGen.ProperNoun(DirectCast(sender, TextBox).Text)

    End Sub

    Private Sub txtContactPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContactPostalCode.Validating
        ' The text is formatted before it is checked, so the test sees the formatted value. The
        ' formatted text stays in the box even when it then fails.
        txtContactPostalCode.Text = cGen.FormatString(txtContactPostalCode.Text, cEnum.ValidateDataType.ZIP_Code, False)

        If Not cGen.IsValid(txtContactPostalCode.Text, cEnum.ValidateDataType.ZIP_Code, True) Then

            ' Cancelling keeps focus in the postal code box until the value is valid.
            e.Cancel = True
            erp.SetError(txtContactPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else

            ' Clears any earlier error icon once the value passes.
            e.Cancel = False
            erp.SetError(txtContactPostalCode, "")

        End If
    End Sub
    ''' <summary>
    ''' Follows the same format-then-check pattern as the postal code, using the EIN rules. With no
    ''' Else branch, a stale icon stays until a keypress clears it.
    ''' </summary>
    Private Sub txtTransmitterTIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTransmitterTIN.Validating
        txtTransmitterTIN.Text = cGen.FormatString(txtTransmitterTIN.Text, cEnum.ValidateDataType.EIN, False) ' Tax Id

        If Not cGen.IsValid(txtTransmitterTIN.Text, cEnum.ValidateDataType.EIN, True) Then

            e.Cancel = True
            erp.SetError(txtTransmitterTIN, "Invalid Tax Id Number")
            MessageBox.Show("The transmitter tax Id number is invalid", "Invalid Tax Id Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If
    End Sub

    Private Sub txtContactTelephone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtContactTelephone.Validating
        ' The telephone number is only reformatted when the user setting allows it. It is never
        ' rejected.
        If AppState.User.Setting_AutoTelephone Then DirectCast(sender, TextBox).Text = cGen.FormatString(DirectCast(sender, TextBox).Text, cEnum.ValidateDataType.Telephone, False)
    End Sub

    ''' <summary>
    ''' Passes this form's location to the advanced dialog. Copies the agent values into its
    ''' controls and reads them back only when it returns OK, so cancelling the dialog leaves the
    ''' fields unchanged.
    ''' </summary>
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click

        Dim fxmt As New frmMM1099TransmitterAdv(Me.Location)

        fxmt.chkIncludeAgent.Checked = billAgent
        fxmt.txtName.Text = strAgentName
        fxmt.txtAddress.Text = strAgentAddress
        fxmt.txtCity.Text = strAgentCity
        fxmt.usrState.Text = strAgentState
        fxmt.txtPostalCode.Text = strAgentPostalCode

        If fxmt.ShowDialog = DialogResult.OK Then
            billAgent = fxmt.chkIncludeAgent.Checked
            strAgentName = fxmt.txtName.Text
            strAgentAddress = fxmt.txtAddress.Text
            strAgentCity = fxmt.txtCity.Text
            strAgentState = fxmt.usrState.Text
            strAgentPostalCode = fxmt.txtPostalCode.Text
        End If

        ' Disposes the dialog explicitly, because a form shown with ShowDialog is not disposed
        ' when it closes.
        fxmt.Dispose()
        fxmt = Nothing

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        DoHelp()
    End Sub

    ''' <summary>
    ''' Marking the request handled stops it from going on to parent controls, so only this form's
    ''' topic opens.
    ''' </summary>
    Private Sub frmMM1099Transmitter_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        DoHelp()
    End Sub

    ''' <summary>
    ''' Shared by the Help button and F1, so both open the same topic with the main form as owner.
    ''' </summary>
    Private Sub DoHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "MM1099Transmitter")
    End Sub

End Class
End Namespace
