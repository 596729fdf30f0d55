' Moves every active Form 1099 payroll record (aPa rows with Status 1) from one pay date to a new
' date, and can also set the period beginning and ending dates on those rows. On load, the period
' pickers are filled from the company's "Form 1099" settings and the list is filled with the
' distinct active pay dates. Choosing a pay date limits the calendar to the gap between its
' neighbouring pay dates. OK builds a confirmation message and then runs one parameterized UPDATE
' on the company connection.
Imports System.Data.OleDb
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
	Public Class frmUtPaChangePaydate

		Public Sub New()
			MyBase.New()

			'This call is required by the Windows Form Designer.
			InitializeComponent()

		End Sub

		Private Sub frmPa1099ChangePayDate_Load( _
				ByVal sender As Object, ByVal e As System.EventArgs) _
				Handles MyBase.Load
			' Centres the calendar horizontally inside its panel.
			DateCalendar.Left = CalendarPanel.Width / 2 - DateCalendar.Width / 2

			' When no setting is stored, the default is today's date formatted with the company
			' date format.
			dtpBeginning.Value = AppState.Company.GetSetting("Form 1099", "Begin Date", Format(Today, AppState.Company.DateFormat))

			dtpEnding.Value = AppState.Company.GetSetting("Form 1099", "End Date", Format(Today, AppState.Company.DateFormat))

			' Filling the list selects its last item, which raises SelectedIndexChanged, so the
			' calendar bounds and the OK button are set before the form is shown.
			FillListPayDates()

		End Sub

		Private Sub FillListPayDates()
			' This procedure fills the list with the pay date
			' values already entered in the aPa table.

			Dim curr_date As Date
			Dim lo_Cmd As OleDbCommand
			Dim lo_Reader As OleDbDataReader

			lo_Cmd = New OleDbCommand()
			lo_Cmd.Connection = (AppState.Company.Connection)
			lo_Cmd.CommandText = _
				"SELECT DISTINCT PayDate FROM aPa " & _
				"WHERE Status = " & 1 & " " & _
				"ORDER BY PayDate"
			' The Status value is joined into the SQL text as the literal 1, so only active
			' records are listed.
			lo_Reader = lo_Cmd.ExecuteReader()

			PayDateList.DisplayMember = "Display"
			PayDateList.Items.Clear()

			' Fill the list with the pay dates.
			Do While lo_Reader.Read()
				curr_date = CDate(lo_Reader.Item("PayDate"))
				PayDateList.Items.Add(New cListDate(curr_date, AppState.Company.DateFormat))
			Loop
			lo_Reader.Close()

			If PayDateList.Items.Count > 0 Then
				' The query orders dates ascending, so the latest pay date is selected by default;
				' an empty list leaves OK in its designer state.
				PayDateList.SelectedIndex = PayDateList.Items.Count - 1
			End If

		End Sub

		Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As _
				System.EventArgs) Handles PayDateList.SelectedIndexChanged
			Dim ld_LastDate As Date
			Dim ld_FirstDate As Date
			Dim lo_Cmd As OleDbCommand
			Dim ld_Select As Date
			' Clear the previous bounds before the new ones are set.
			DateCalendar.MinDate = DateTimePicker.MinimumDateTime
			DateCalendar.MaxDate = DateTimePicker.MaximumDateTime

			If PayDateList.SelectedItems.Count > 0 Then
				btnOK.Enabled = True

				' Gray out dates that have paycheck before the selected date.
				ld_Select = CType(PayDateList.SelectedItem, cListDate).ListDate
				lo_Cmd = New OleDbCommand
				lo_Cmd.Connection = AppState.Company.Connection
				lo_Cmd.CommandText = _
					"SELECT MAX(PayDate) AS MinDate FROM aPa " & _
					"WHERE Status = " & 1 & " " & _
					"AND PayDate < ?"
				' OleDb binds "?" by position; this single parameter is reused by the second query
				' below. Example: with pay dates Jan 15, Jan 31 and Feb 15, selecting Jan 31 gives
				' the range Jan 16 to Feb 14.
				lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = ld_Select
				' MAX returns NULL when no earlier pay date exists, and the range then starts on
				' Jan 1 of the program year.
				If IsDBNull(lo_Cmd.ExecuteScalar) Then
					ld_FirstDate = New Date(CInt(AppState.Program.Year), 1, 1)
				Else
					ld_FirstDate = CType(lo_Cmd.ExecuteScalar, Date).AddDays(1)
				End If
				lo_Cmd.CommandText = _
					"SELECT MIN(PayDate) AS MinDate FROM aPa " & _
					"WHERE Status = " & 1 & " " & _
					"AND PayDate > ?"
				If IsDBNull(lo_Cmd.ExecuteScalar) Then
					' With no later pay date, the range ends on Dec 31 of the program year.
					ld_LastDate = New Date(CInt(AppState.Program.Year), 12, 31)
				Else
					ld_LastDate = CType(lo_Cmd.ExecuteScalar, Date).AddDays(-1)
				End If

				' Set selected dates on the calendar.
				DateCalendar.SetDate(ld_Select)

				' Set min and max values to prevent changes out of bounds.
				DateCalendar.MinDate = ld_FirstDate
				DateCalendar.MaxDate = ld_LastDate
			Else
				btnOK.Enabled = False
			End If

		End Sub

		Private Sub chkBeginPeriodDate_CheckedChanged(ByVal sender As Object, _
				ByVal e As System.EventArgs) Handles chkBeginning.CheckedChanged, _
				chkEnding.CheckedChanged
			' Both checkboxes share this handler, so each picker is enabled only while its own box
			' is checked.
			dtpBeginning.Enabled = chkBeginning.Checked
			dtpEnding.Enabled = chkEnding.Checked
		End Sub

		Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
				Handles btnOK.Click
			Dim ls_Message As String
			Dim ls_SqlCommand As String
			Dim ld_NewDate As Date
			Dim lo_Cmd As OleDbCommand

			' OK is enabled only while a pay date is selected, so SelectedItem is set here.
			Dim ld_OldDate As Date = CType(PayDateList.SelectedItem, cListDate).ListDate
			ld_NewDate = DateCalendar.SelectionRange.Start

			' Keeping the same date only makes sense when a period date is also being changed;
			' otherwise the user is told and nothing happens.
			If ld_OldDate = ld_NewDate Then
				If chkBeginning.Checked Or chkEnding.Checked Then
					ls_Message = "This will leave all of the active Form 1099 " & _
						"payroll records on " & Format(ld_OldDate, AppState.Company.DateFormat) & " "
				Else
					MessageBox.Show( _
						"The new date is the same as the old date.  Select " & _
						"a new date for the Form 1099 payroll records on " & _
						Format(ld_OldDate, AppState.Company.DateFormat) & " or check the " & _
						"option to change the period beginning or ending date.", _
						"Change Payroll Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			Else
				ls_Message = "This will move all of the active Form 1099 payroll " & _
					"records on " & Format(ld_OldDate, AppState.Company.DateFormat) & " "
				ls_Message = ls_Message & "to " & _
					Format(ld_NewDate, AppState.Company.DateFormat)
			End If

			If chkBeginning.Checked Then
				ls_Message = ls_Message & _
					".  It will set the period beginning date for all records " & _
					"to " & Format(dtpBeginning.Value, AppState.Company.DateFormat)
			End If
			' These joins produce, for example, "...to B and it will set the period ending date to
			' E.  " when both boxes are checked, or ".  It will set..." when only the ending box
			' is checked.
			If chkBeginning.Checked And chkEnding.Checked Then
				ls_Message &= " and it "
			Else
				ls_Message &= ".  "
			End If

			If chkBeginning.Checked = False And chkEnding.Checked = True Then
				ls_Message &= "It "
			End If

			If chkEnding.Checked Then
				ls_Message = ls_Message & _
					"will set the period ending date to " & _
					Format(dtpEnding.Value, AppState.Company.DateFormat) & ".  "
			End If

			ls_Message &= "Is that what you want to do?"

			If MessageBox.Show(ls_Message, "Change Form 1099 Payroll Date", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
				' Update records to the new date.
				ls_SqlCommand = _
					"UPDATE aPa " & _
					"SET PayDate = ?"

				If chkBeginning.Checked Then
					ls_SqlCommand &= _
					", BeginDate = ?"
				End If
				If chkEnding.Checked Then
					ls_SqlCommand &= _
					", EndDate = ?"
				End If

				ls_SqlCommand &= _
					" WHERE Status = " & 1 & " "

				ls_SqlCommand &= _
					"AND PayDate = ?"
				lo_Cmd = New OleDbCommand()
				lo_Cmd.Connection = AppState.Company.Connection
				lo_Cmd.CommandText = ls_SqlCommand
				' Parameters must be added in the same order as the "?" marks in the SQL: new
				' date, optional begin date, optional end date, then old date. The names are
				' ignored.
				lo_Cmd.Parameters.Add("@NewDate", OleDbType.Date).Value = ld_NewDate
				If chkBeginning.Checked Then
					lo_Cmd.Parameters.Add("@BeginDate", OleDbType.Date).Value = dtpBeginning.Value
				End If
				If chkEnding.Checked Then
					lo_Cmd.Parameters.Add("@EndDate", OleDbType.Date).Value = dtpEnding.Value
				End If
				lo_Cmd.Parameters.Add("@OldDate", OleDbType.Date).Value = ld_OldDate
				lo_Cmd.ExecuteNonQuery()
				ls_Message = "Form 1099 Payroll Date Change Complete."
				MessageBox.Show(ls_Message, "Change a Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Close()
			End If
		End Sub

		Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
			Me.Close()
		End Sub


		Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
			ShowHelp()
		End Sub

		Private Sub Form_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
			' Marking the event handled stops the default help processing, so only the program's
			' own help topic opens.
			hlpevent.Handled = True
			ShowHelp()
		End Sub

		Private Sub ShowHelp()
			ShowHelpTopic(AppState.MainForm, "UtPaChangeDate")
		End Sub


	End Class
End Namespace
