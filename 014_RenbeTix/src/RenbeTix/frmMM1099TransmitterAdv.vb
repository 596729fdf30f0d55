Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Advanced 1099 transmitter settings (frmMM1099Transmitter's Advanced button): the agent billed for
''' the filing. The caller fills the boxes before ShowDialog and reads them back after OK.
''' </summary>
Public Class frmMM1099TransmitterAdv

	Public Sub New(ByVal ao_Location As Point)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' StartPosition is Manual, so the dialog opens offset from the caller's point.
		Top = ao_Location.Y + 30
		Left = ao_Location.X + 130

	End Sub

	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub chkIncludeAgent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeAgent.CheckedChanged
		grpAgent.Enabled = chkIncludeAgent.Checked
	End Sub

	Private Sub xtxtKeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress, txtAddress.KeyPress, txtCity.KeyPress, txtPostalCode.KeyPress, chkIncludeAgent.KeyPress
		If System.Convert.ToInt32(eventArgs.KeyChar) = Keys.Enter And Reports.AppState.User.Setting_TabOnEnter Then
			cGen.SendTab()
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub xtxtValidating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtName.Validating, txtAddress.Validating, txtCity.Validating
		If Reports.AppState.User.Setting_AutoCapitals Then CType(eventSender, System.Windows.Forms.TextBox).Text = cGen.ProperNoun(CType(eventSender, System.Windows.Forms.TextBox).Text)
	End Sub

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		cGen.ShowHelpTopic(Reports.AppState.MainForm, "MM1099Transmitter")
	End Sub

	Private Sub Form_HelpRequested(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		eventArgs.Handled = True
		cGen.ShowHelpTopic(Reports.AppState.MainForm, "MM1099Transmitter")
	End Sub

End Class
End Namespace
