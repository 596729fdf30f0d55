' Lets the user set an inventory number, pick individual or multi labels with a count for each,
' and generate the MagMediaLabelsReport. The inventory number is kept in
' AppState.RegistrySettings, and the label option and counts are kept in ReportPrinterBase default
' settings under MagMedia. Load reads all of these, and SaveDialogSettings writes them on Display
' and on Closing. Display pushes the form onto the session FormStack, and Closing pops it.
Namespace RenbeTix
Public Class frmMMLabels

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call
		
	End Sub

	''' <summary>
	''' Settings are saved on every close, including from the title bar, and this pop pairs with the
	''' push in btnDisplay_Click.
	''' </summary>
	Private Sub frmMMLabels_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		SaveDialogSettings()
		Reports.AppState.Session.FormStack.Pop()
	End Sub

	Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
		' Saving first means the stored settings already match the dialog when Generate runs.
		SaveDialogSettings()
		Reports.AppState.Session.FormStack.Push(Me)

		Dim report As Reports.MagMediaLabelsReport = New Reports.MagMediaLabelsReport
		report.Generate()
	End Sub

	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Close()
	End Sub

	Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
		Dim frmStartingPosition As RenbeTix.frmRxLabel_Start = New RenbeTix.frmRxLabel_Start()
		frmStartingPosition.ShowDialog()
		' ShowDialog does not dispose the form when it closes, so it is disposed here.
		frmStartingPosition.Dispose()
	End Sub

	Private Sub frmMMLabels_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.txtInventory.Text = Reports.AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Inventory Number", "1")

		' Any stored value other than exactly "Individual" checks rdoMulti.
		If Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MagMedia, "MM Label Option", "Individual") = "Individual" Then
			Me.rdoIndividual.Checked = True
		Else
			Me.rdoMulti.Checked = True
		End If

		' CInt throws on non-numeric stored text, and a value outside the control's Minimum to
		' Maximum range throws ArgumentOutOfRangeException.
		Me.nudIndividual.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MagMedia, "MM Label Individual Count", "1"))

		Me.nudMulti.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.MagMedia, "MM Label Multi Count", "1"))
	End Sub

	Private Sub SaveDialogSettings()
		Reports.AppState.RegistrySettings.SaveSetting("Mag Media Submitter", "Inventory Number", Me.txtInventory.Text)

		Dim labelOption As String

		If Me.rdoIndividual.Checked Then
			labelOption = "Individual"
		Else
			labelOption = "Multi"
		End If

		Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MagMedia, "MM Label Option", labelOption)
		' A Value of 3 is written as "3", which CInt reads back on Load.
		Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MagMedia, "MM Label Individual Count", CStr(Me.nudIndividual.Value))
		Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.MagMedia, "MM Label Multi Count", CStr(Me.nudMulti.Value))
	End Sub

	Private Sub rdoIndividual_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIndividual.CheckedChanged
		Me.lblIndividual.Enabled = Me.rdoIndividual.Checked
		Me.nudIndividual.Enabled = Me.rdoIndividual.Checked
	End Sub

	Private Sub rdoMulti_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMulti.CheckedChanged
		Me.lblMulti.Enabled = Me.rdoMulti.Checked
		Me.nudMulti.Enabled = Me.rdoMulti.Checked
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub frmMMLabels_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		' Marking the event handled stops it from reaching parent controls.
		e.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "MMLabels")

	End Sub

End Class

End Namespace
