' Edits the print options for the W-3 form. Saved values are loaded into the controls when the
' form loads. OK writes all five values back, and Cancel closes without saving. While editing,
' Enter can move focus to the next field, and the other EIN is reformatted and checked whenever
' focus leaves it.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxTX_US_W3_Setup

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

	''' <summary>
	''' Shows an error icon beside the other EIN box while its value is invalid.
	''' </summary>
	Private WithEvents erp As New System.Windows.Forms.ErrorProvider

	''' <summary>
	''' The control number can only be edited while printing it is switched on.
	''' </summary>
	Private Sub chk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
		lblControlNumber.Enabled = chk.Checked
		txtControlNumber.Enabled = chk.Checked
	End Sub

	Private Sub frmRxTX_US_W3_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'Setting
		chk.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RPTX_FormW3, "Print Control Number", "1"))
		txtControlNumber.Text = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RPTX_FormW3, "Control Number", "")
		txtEstablishmentNumber.Text = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RPTX_FormW3, "Establishment Number", "")
		txtOtherEIN.Text = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RPTX_FormW3, "Other EIN", "")
		txtThirdParty.Text = Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RPTX_FormW3, "For Use by Third-Party", "")
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		'Saving
		Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RPTX_FormW3, "**", 0, 6, "Print Control Number", CStr(chk.Checked))
		Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RPTX_FormW3, "**", 0, 6, "Control Number", txtControlNumber.Text)
		Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RPTX_FormW3, "**", 0, 6, "Establishment Number", txtEstablishmentNumber.Text)
		Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RPTX_FormW3, "**", 0, 6, "Other EIN", txtOtherEIN.Text)
		Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RPTX_FormW3, "**", 0, 6, "For Use by Third-Party", txtThirdParty.Text)
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
	 Handles txtControlNumber.KeyPress, txtEstablishmentNumber.KeyPress, txtOtherEIN.KeyPress, txtThirdParty.KeyPress, chk.KeyPress

		' Key code 13 is Enter. It is turned into a Tab, and swallowed, only when the current
		' user's Tab-on-Enter setting is on.
		If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
			cGen.SendTab()
			e.Handled = True
		End If
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub frmRxTX_US_W3_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
	 Handles MyBase.HelpRequested
		' Marking the F1 request handled stops it from also reaching parent controls, so only this
		' form's topic opens.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX_FormW3_Setup")
	End Sub

	Private Sub txtOtherEIN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
	 Handles txtOtherEIN.Validating
		' --- Format it
		txtOtherEIN.Text = cGen.FormatString(txtOtherEIN.Text, cEnum.ValidateDataType.FEDERAL_ID_NUMBER, False)
		' --- Validate it
		If Not cGen.IsValid(txtOtherEIN.Text, cEnum.ValidateDataType.FEDERAL_ID_NUMBER, True) Then
			' Cancelling the validation keeps focus in the box until the value is valid. The error
			' is set after the text is reformatted, because changing the text clears the error.
			e.Cancel = True
			erp.SetError(txtOtherEIN, "Invalid Federal EIN")
			MessageBox.Show("The other employer identification number is not valid.", "Invalid EIN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
	End Sub

	Private Sub txtOtherEIN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOtherEIN.TextChanged
		' Any edit clears the error icon, including the reformat done during validation.
		erp.SetError(txtOtherEIN, "")
	End Sub
End Class
End Namespace
