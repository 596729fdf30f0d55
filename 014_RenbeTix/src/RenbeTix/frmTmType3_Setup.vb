' Edits the company's timesheet settings for one timesheet mode: an overtime option, the cutoff
' hours and the regular and overtime increments for each option, and a clock and a rounding
' option. The constructor stores the mode and sizes the form around the groups it shows. Load
' fills the combos from the aCoInc table and then selects the values saved in the company
' settings, or defaults when none are saved. The radio handler enables only the controls of the
' chosen option. OK writes every setting back, including those of options not chosen; Cancel
' closes without writing anything.
#Region " Imports "
Imports RenbeTix.TGeneral
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports
#End Region

Namespace RenbeTix
Partial Public Class frmTmType3_Setup

#Region " Declarations "
	''' <summary>
	''' Set once in the constructor and read afterwards by Load for the window title and by ShowHelp
	''' to pick the help topic.
	''' </summary>
	Dim tmxTmMode As ppTmMode
#End Region

	Public Sub New(ByVal ae_Mode As ppTmMode)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		tmxTmMode = ae_Mode
		Select Case tmxTmMode
			Case ppTmMode.H_Mode
				'We don't do clock options and accumulated period round options on this setup.
				Me.grpClock.Visible = False
				Me.Height = Me.grpOT.Top + Me.grpOT.Height + 60
			Case ppTmMode.I_Mode
				'We do need to setup the clock options and periodic rounding options.
				Me.grpClock.Visible = True
				Me.Height = Me.grpClock.Top + Me.grpClock.Height + 60
		End Select

	End Sub

#Region " Private Routines "
	Private Sub frmTmType3_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		Me.Text = " Timesheet Setup: Mode " & TmModeAsString(tmxTmMode)

		Dim xCmd As New Data.OleDb.OleDbCommand
		Dim xDR As Data.OleDb.OleDbDataReader
		Dim xIdx As Integer
		Dim xClock As ppTmClockOption
		Dim xRound As ppTmRoundOption
		Dim xItem As cListItem

		xCmd.Connection = AppState.Company.Connection
		'Load the list boxes with all possible increment types.
		xCmd.CommandText = "SELECT Id, Title FROM aCoInc " & _
		  "WHERE Calculation = " & CStr(IncCalc.Amount) & _
		  " OR Calculation = " & CStr(IncCalc.Units) & _
		  " OR Calculation = " & CStr(IncCalc.UnitsOverride) & _
		  " ORDER BY ListPosition"
		' Returns only increments whose Calculation is Amount, Units or UnitsOverride, in
		' ListPosition order, so an increment with any other calculation can never be offered or
		' selected here.
		xDR = xCmd.ExecuteReader

		Me.cboOTNone.Items.Clear()
		Me.cboOTNone.DisplayMember = "Display"
		Me.cboOTPayroll_Rg.Items.Clear()
		Me.cboOTPayroll_Rg.DisplayMember = "Display"
		Me.cboOTPayroll_Ot.Items.Clear()
		Me.cboOTPayroll_Ot.DisplayMember = "Display"
		Me.cboOTDaily_Rg.Items.Clear()
		Me.cboOTDaily_Rg.DisplayMember = "Display"
		Me.cboOTDaily_Ot.Items.Clear()
		Me.cboOTDaily_Ot.DisplayMember = "Display"
		Me.cboOTBoth_Rg.Items.Clear()
		Me.cboOTBoth_Rg.DisplayMember = "Display"
		Me.cboOTBoth_Ot.Items.Clear()
		Me.cboOTBoth_Ot.DisplayMember = "Display"
		' The same cListItem instance goes into all seven combos, and each combo keeps its own
		' selection. If the query returns no rows, every increment combo stays empty.
		Do While xDR.Read
			xItem = New cListItem(CStr(xDR!Title), CInt(xDR!Id))
			Me.cboOTNone.Items.Add(xItem)
			Me.cboOTPayroll_Rg.Items.Add(xItem)
			Me.cboOTPayroll_Ot.Items.Add(xItem)
			Me.cboOTDaily_Rg.Items.Add(xItem)
			Me.cboOTDaily_Ot.Items.Add(xItem)
			Me.cboOTBoth_Rg.Items.Add(xItem)
			Me.cboOTBoth_Ot.Items.Add(xItem)
		Loop
		xDR.Close()

		' With no saved setting this defaults to None. Checking a radio raises CheckedChanged,
		' which sets which controls are enabled. A stored value outside the four options matches
		' no case, so no radio is set here.
		Select Case CInt(AppState.Company.GetSetting("Timesheet", "Type-3 Overtime Option", CStr(ppTmOTOption.None)))
			Case ppTmOTOption.None : Me.rdoOTNone.Checked = True
			Case ppTmOTOption.Payroll : Me.rdoOTPayroll.Checked = True
			Case ppTmOTOption.Daily : Me.rdoOTDaily.Checked = True
			Case ppTmOTOption.Both : Me.rdoOTBoth.Checked = True
		End Select

		' The Id of the increment anchored as Regular is the default for the four Regular combos
		' when no setting has been saved yet.
		Dim xRegId As Integer = clsCoInc.GetIdByAnchor(IncAnchor.Regular)
		Dim xIncId As Integer

		'None
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTNone Regular", CStr(xRegId)))
		' Looks for the saved increment Id in the combo. If it is missing, for example because the
		' query above excluded that increment, the check below falls back to the first item. With
		' saved Id 7 and item Ids 3, 7, 9, index 1 is selected.
		For xIdx = 0 To Me.cboOTNone.Items.Count - 1
			If CType(Me.cboOTNone.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTNone.SelectedIndex = xIdx
				Exit For
			End If
		Next
		' Ensures the combo has a selection whenever it has any items, which btnOK_Click depends
		' on when it reads SelectedItem.
		If Me.cboOTNone.Items.Count > 0 AndAlso Me.cboOTNone.SelectedIndex = -1 Then
			Me.cboOTNone.SelectedIndex = 0
		End If

		'Payroll
		Me.txtOTPayroll.Text = AppState.Company.GetSetting("Timesheet", "Type-3 OTPayroll CutPayroll", "40")
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTPayroll Regular", CStr(xRegId)))
		For xIdx = 0 To Me.cboOTPayroll_Rg.Items.Count - 1
			If CType(Me.cboOTPayroll_Rg.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTPayroll_Rg.SelectedIndex = xIdx
				Exit For
			End If
		Next
		If Me.cboOTPayroll_Rg.Items.Count > 0 AndAlso Me.cboOTPayroll_Rg.SelectedIndex = -1 Then
			Me.cboOTPayroll_Rg.SelectedIndex = 0
		End If

		'Daily
		Me.txtOTDaily.Text = AppState.Company.GetSetting("Timesheet", "Type-3 OTDaily CutDaily", "8")
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTDaily Regular", CStr(xRegId)))
		For xIdx = 0 To Me.cboOTDaily_Rg.Items.Count - 1
			If CType(Me.cboOTDaily_Rg.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTDaily_Rg.SelectedIndex = xIdx
				Exit For
			End If
		Next
		If Me.cboOTDaily_Rg.Items.Count > 0 AndAlso Me.cboOTDaily_Rg.SelectedIndex = -1 Then
			Me.cboOTDaily_Rg.SelectedIndex = 0
		End If

		'Both
		Me.txtOTBoth_Daily.Text = AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth CutDaily", "8")
		Me.txtOTBoth_Payroll.Text = AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth CutPayroll", "40")
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth Regular", CStr(xRegId)))
		For xIdx = 0 To Me.cboOTBoth_Rg.Items.Count - 1
			If CType(Me.cboOTBoth_Rg.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTBoth_Rg.SelectedIndex = xIdx
				Exit For
			End If
		Next
		If Me.cboOTBoth_Rg.Items.Count > 0 AndAlso Me.cboOTBoth_Rg.SelectedIndex = -1 Then
			Me.cboOTBoth_Rg.SelectedIndex = 0
		End If

		'OT Incs for all options
		xRegId = clsCoInc.GetIdByAnchor(IncAnchor.Overtime)

		'Payroll Overtime
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTPayroll Overtime", CStr(xRegId)))
		For xIdx = 0 To Me.cboOTPayroll_Ot.Items.Count - 1
			If CType(Me.cboOTPayroll_Ot.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTPayroll_Ot.SelectedIndex = xIdx
				Exit For
			End If
		Next
		If Me.cboOTPayroll_Ot.Items.Count > 0 AndAlso Me.cboOTPayroll_Ot.SelectedIndex = -1 Then
			Me.cboOTPayroll_Ot.SelectedIndex = 0
		End If

		'Daily Overtime
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTDaily Overtime", CStr(xRegId)))
		For xIdx = 0 To Me.cboOTDaily_Ot.Items.Count - 1
			If CType(Me.cboOTDaily_Ot.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTDaily_Ot.SelectedIndex = xIdx
				Exit For
			End If
		Next
		If Me.cboOTDaily_Ot.Items.Count > 0 AndAlso Me.cboOTDaily_Ot.SelectedIndex = -1 Then
			Me.cboOTDaily_Ot.SelectedIndex = 0
		End If

		'Both Overtime
		xIncId = CInt(AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth Overtime", CStr(xRegId)))
		For xIdx = 0 To Me.cboOTBoth_Ot.Items.Count - 1
			If CType(Me.cboOTBoth_Ot.Items(xIdx), cListItem).Id = xIncId Then
				Me.cboOTBoth_Ot.SelectedIndex = xIdx
				Exit For
			End If
		Next
		If Me.cboOTBoth_Ot.Items.Count > 0 AndAlso Me.cboOTBoth_Ot.SelectedIndex = -1 Then
			Me.cboOTBoth_Ot.SelectedIndex = 0
		End If

		'Populate & initial values for Mode I setup.
		Me.cboClockOption.Items.Clear()
		Me.cboClockOption.DisplayMember = "Display"
		' A fixed list, so the saved enum value is matched directly against the item Ids. Unlike
		' the increment combos there is no fallback to the first item, so a value that matches
		' none leaves SelectedIndex at -1.
		Me.cboClockOption.Items.Add(New cListItem("12-Hour Clock", ppTmClockOption.MilitaryTime12))
		Me.cboClockOption.Items.Add(New cListItem("24-Hour Clock", ppTmClockOption.MilitaryTime24))
		Me.cboClockOption.Items.Add(New cListItem("Decimal 12-Hour Clock", ppTmClockOption.Decimals12))
		Me.cboClockOption.Items.Add(New cListItem("Decimal 24-Hour Clock", ppTmClockOption.Decimals24))

		xClock = CType(CInt(AppState.Company.GetSetting("Timesheet", "Type-3 Clock Option", CStr(ppTmClockOption.MilitaryTime12))), ppTmClockOption)
		For xIdx = 0 To Me.cboClockOption.Items.Count - 1
			If CType(Me.cboClockOption.Items(xIdx), cListItem).Id = xClock Then
				Me.cboClockOption.SelectedIndex = xIdx
				Exit For
			End If
		Next

		Me.cboRoundOption.Items.Clear()
		Me.cboRoundOption.DisplayMember = "Display"
		Me.cboRoundOption.Items.Add(New cListItem("To two decimal places (0.01 hours)", ppTmRoundOption.Hundredths))
		Me.cboRoundOption.Items.Add(New cListItem("To the nearest tenth of an hour (0.1 hours)", ppTmRoundOption.Tenths))
		Me.cboRoundOption.Items.Add(New cListItem("To the nearest quarter hour (0.25 hours)", ppTmRoundOption.Quarters_Closest))
		Me.cboRoundOption.Items.Add(New cListItem("Up to the next quarter hour (0.25 hours)", ppTmRoundOption.Quarters_Up))
		' Defaults to Hundredths when nothing is saved. As with the clock option, there is no
		' fallback selection.
		xRound = CType(CInt(AppState.Company.GetSetting("Timesheet", "Type-3 Round Option", CStr(ppTmRoundOption.Hundredths))), ppTmRoundOption)
		For xIdx = 0 To Me.cboRoundOption.Items.Count - 1
			If CType(Me.cboRoundOption.Items(xIdx), cListItem).Id = xRound Then
				Me.cboRoundOption.SelectedIndex = xIdx
				Exit For
			End If
		Next

	End Sub

	''' <summary>
	''' Wired to all four radios. It can run both for the radio being cleared and for the one being
	''' set, but each run reads the current Checked states, so the last run decides. Each branch
	''' enables the label and input set of one option and disables the other three. The Else branch
	''' covers Both and also runs when no radio is checked.
	''' </summary>
	Private Sub rdoOTDate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoOTPayroll.CheckedChanged, rdoOTNone.CheckedChanged, rdoOTDaily.CheckedChanged, rdoOTBoth.CheckedChanged

		If rdoOTNone.Checked Then
			lblOTNone.Enabled = True
			cboOTNone.Enabled = True
			lblOTPayroll_1.Enabled = False
			txtOTPayroll.Enabled = False
			lblOTPayroll_2.Enabled = False
			cboOTPayroll_Rg.Enabled = False
			lblOTPayroll_3.Enabled = False
			cboOTPayroll_Ot.Enabled = False
			lblOTDaily_1.Enabled = False
			txtOTDaily.Enabled = False
			lblOTDaily_2.Enabled = False
			cboOTDaily_Rg.Enabled = False
			lblOTDaily_3.Enabled = False
			cboOTDaily_Ot.Enabled = False
			lblOTBoth_1.Enabled = False
			cboOTBoth_Rg.Enabled = False
			lblOTBoth_2.Enabled = False
			txtOTBoth_Daily.Enabled = False
			lblOTBoth_3.Enabled = False
			txtOTBoth_Payroll.Enabled = False
			lblOTBoth_4.Enabled = False
			lblOTBoth_5.Enabled = False
			cboOTBoth_Ot.Enabled = False
		ElseIf rdoOTPayroll.Checked Then
			lblOTNone.Enabled = False
			cboOTNone.Enabled = False
			lblOTPayroll_1.Enabled = True
			txtOTPayroll.Enabled = True
			lblOTPayroll_2.Enabled = True
			cboOTPayroll_Rg.Enabled = True
			lblOTPayroll_3.Enabled = True
			cboOTPayroll_Ot.Enabled = True
			lblOTDaily_1.Enabled = False
			txtOTDaily.Enabled = False
			lblOTDaily_2.Enabled = False
			cboOTDaily_Rg.Enabled = False
			lblOTDaily_3.Enabled = False
			cboOTDaily_Ot.Enabled = False
			lblOTBoth_1.Enabled = False
			cboOTBoth_Rg.Enabled = False
			lblOTBoth_2.Enabled = False
			txtOTBoth_Daily.Enabled = False
			lblOTBoth_3.Enabled = False
			txtOTBoth_Payroll.Enabled = False
			lblOTBoth_4.Enabled = False
			lblOTBoth_5.Enabled = False
			cboOTBoth_Ot.Enabled = False
		ElseIf rdoOTDaily.Checked Then
			lblOTNone.Enabled = False
			cboOTNone.Enabled = False
			lblOTPayroll_1.Enabled = False
			txtOTPayroll.Enabled = False
			lblOTPayroll_2.Enabled = False
			cboOTPayroll_Rg.Enabled = False
			lblOTPayroll_3.Enabled = False
			cboOTPayroll_Ot.Enabled = False
			lblOTDaily_1.Enabled = True
			txtOTDaily.Enabled = True
			lblOTDaily_2.Enabled = True
			cboOTDaily_Rg.Enabled = True
			lblOTDaily_3.Enabled = True
			cboOTDaily_Ot.Enabled = True
			lblOTBoth_1.Enabled = False
			cboOTBoth_Rg.Enabled = False
			lblOTBoth_2.Enabled = False
			txtOTBoth_Daily.Enabled = False
			lblOTBoth_3.Enabled = False
			txtOTBoth_Payroll.Enabled = False
			lblOTBoth_4.Enabled = False
			lblOTBoth_5.Enabled = False
			cboOTBoth_Ot.Enabled = False
		Else
			lblOTNone.Enabled = False
			cboOTNone.Enabled = False
			lblOTPayroll_1.Enabled = False
			txtOTPayroll.Enabled = False
			lblOTPayroll_2.Enabled = False
			cboOTPayroll_Rg.Enabled = False
			lblOTPayroll_3.Enabled = False
			cboOTPayroll_Ot.Enabled = False
			lblOTDaily_1.Enabled = False
			txtOTDaily.Enabled = False
			lblOTDaily_2.Enabled = False
			cboOTDaily_Rg.Enabled = False
			lblOTDaily_3.Enabled = False
			cboOTDaily_Ot.Enabled = False
			lblOTBoth_1.Enabled = True
			cboOTBoth_Rg.Enabled = True
			lblOTBoth_2.Enabled = True
			txtOTBoth_Daily.Enabled = True
			lblOTBoth_3.Enabled = True
			txtOTBoth_Payroll.Enabled = True
			lblOTBoth_4.Enabled = True
			lblOTBoth_5.Enabled = True
			cboOTBoth_Ot.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Saves the values of every option, not only the active one, so values entered for another
	''' option survive until the next save. The Else branch maps any state other than the first
	''' three radios to Both.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim xClock As ppTmClockOption
		Dim xRound As ppTmRoundOption
		Dim xOTOption As ppTmOTOption

		If Me.rdoOTNone.Checked Then
			xOTOption = ppTmOTOption.None
		ElseIf Me.rdoOTPayroll.Checked Then
			xOTOption = ppTmOTOption.Payroll
		ElseIf Me.rdoOTDaily.Checked Then
			xOTOption = ppTmOTOption.Daily
		Else
			xOTOption = ppTmOTOption.Both
		End If
		AppState.Company.PutSetting("Timesheet", "Type-3 Overtime Option", CStr(xOTOption))

		Dim xIncId As Integer

		'None
		xIncId = CType(Me.cboOTNone.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTNone Regular", CStr(xIncId))

		'Payroll
		AppState.Company.PutSetting("TimeSheet", "Type-3 OTPayroll CutPayroll", Me.txtOTPayroll.Text)
		' Each cast reads SelectedItem. Load gives every increment combo a selection whenever the
		' increment query returned at least one row.
		xIncId = CType(Me.cboOTPayroll_Rg.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTPayroll Regular", CStr(xIncId))
		xIncId = CType(Me.cboOTPayroll_Ot.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTPayroll Overtime", CStr(xIncId))

		'Daily
		AppState.Company.PutSetting("TimeSheet", "Type-3 OTDaily CutDaily", Me.txtOTDaily.Text)
		xIncId = CType(Me.cboOTDaily_Rg.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTDaily Regular", CStr(xIncId))
		xIncId = CType(Me.cboOTDaily_Ot.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTDaily Overtime", CStr(xIncId))

		'Both
		AppState.Company.PutSetting("TimeSheet", "Type-3 OTBoth CutDaily", Me.txtOTBoth_Daily.Text)
		AppState.Company.PutSetting("TimeSheet", "Type-3 OTBoth CutPayroll", Me.txtOTBoth_Payroll.Text)
		xIncId = CType(Me.cboOTBoth_Rg.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTBoth Regular", CStr(xIncId))
		xIncId = CType(Me.cboOTBoth_Ot.SelectedItem, cListItem).Id
		AppState.Company.PutSetting("Timesheet", "Type-3 OTBoth Overtime", CStr(xIncId))

		'Mode I only
		xClock = CType(CType(Me.cboClockOption.SelectedItem, cListItem).Id, ppTmClockOption)
		AppState.Company.PutSetting("Timesheet", "Type-3 Clock Option", CStr(xClock))

		xRound = CType(CType(Me.cboRoundOption.SelectedItem, cListItem).Id, ppTmRoundOption)
		AppState.Company.PutSetting("Timesheet", "Type-3 Round Option", CStr(xRound))

		' Closing is the only result; no DialogResult is set, so callers cannot tell OK from
		' Cancel through it.
		Me.Close()

	End Sub

	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		'Exit without saving.
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	'Handle F1 and other help click
	Private Sub frmTmType3_Setup_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops default help processing, so only the topic chosen in
		' ShowHelp is shown.
		eventArgs.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()

		' All four J modes share one topic. A mode not listed here shows no help at all.
		Select Case tmxTmMode
			Case ppTmMode.H_Mode
				cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeH")
			Case ppTmMode.I_Mode
				cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeI")
			Case ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode
				cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeJ")
		End Select

	End Sub
#End Region

End Class
End Namespace
