' Dialog for advanced submitter options: notification method, preparer type, a foreign province
' and country code, and a resubmission ID. The constructor places the form relative to a point the
' caller supplies and fills both combo boxes with labelled numeric codes. The two check boxes
' enable or disable their dependent fields. OK and Cancel set DialogResult before closing, so the
' caller can tell how the dialog ended.
Option Strict Off
Option Explicit On

Namespace RenbeTix
Public Class frmMMSubmitterAdv

	Public Sub New(ByVal ao_Location As Point)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' The dialog is offset from the given point, so a point of (100, 50) puts it at Left 230,
		' Top 80.
		Top = ao_Location.Y + 30
		Left = ao_Location.X + 130

		cboNotification.DisplayMember = "Display"
		' Lists are cleared before filling so entries added in the designer are not doubled; each
		' entry pairs its shown text with a numeric code.
		cboNotification.Items.Clear()
		cboNotification.Items.Add(New cListItem("Email / Internet", 1))
		cboNotification.Items.Add(New cListItem("Postal Service", 2))

		cboPreparerCode.DisplayMember = "Display"
		cboPreparerCode.Items.Clear()
		cboPreparerCode.Items.Add(New cListItem("Accounting Firm", 1))
		cboPreparerCode.Items.Add(New cListItem("Self Prepared", 2))
		cboPreparerCode.Items.Add(New cListItem("Service Bureau", 3))
		cboPreparerCode.Items.Add(New cListItem("Parent Company", 4))
		cboPreparerCode.Items.Add(New cListItem("Other", 5))

	End Sub

	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub xtxtKeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtResubmissionWFID.KeyPress, txtProvince.KeyPress, txtCountryCode.KeyPress, cboPreparerCode.KeyPress, cboNotification.KeyPress, chkForeign.KeyPress, chkResubmission.KeyPress
		' KeyChar 13 equals Keys.Enter. Because `And` does not short-circuit, the user setting is
		' read on every key press.
		If System.Convert.ToInt32(eventArgs.KeyChar) = Keys.Enter And Reports.AppState.User.Setting_TabOnEnter Then
			RenbeTix.Support.cGen.SendTab()
			' Marking the key handled stops the Enter from also reaching the control after the tab
			' is sent.
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub chkForeign_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkForeign.CheckedChanged
		' Province and country code are editable only while the foreign box is checked.
		lblProvince.Enabled = chkForeign.Checked
		txtProvince.Enabled = chkForeign.Checked
		lblCountryCode.Enabled = chkForeign.Checked
		txtCountryCode.Enabled = chkForeign.Checked
	End Sub

	Private Sub xtxtValidating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtProvince.Validating
		' Only txtProvince is wired here, so the sender is always that TextBox.
		If Reports.AppState.User.Setting_AutoCapitals Then CType(eventSender, System.Windows.Forms.TextBox).Text = Support.cGen.ProperNoun(CType(eventSender, System.Windows.Forms.TextBox).Text)
	End Sub

	Private Sub chkResubmission_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResubmission.CheckedChanged
		lblResubmissionWFID.Enabled = chkResubmission.Checked
		txtResubmissionWFID.Enabled = chkResubmission.Checked
	End Sub

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub Form_HelpRequested(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the request handled keeps it from being passed on to other help handlers.
		eventArgs.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "MMSubmitter")
	End Sub

End Class
End Namespace
