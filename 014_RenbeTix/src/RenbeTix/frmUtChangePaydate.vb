' Lets the user move active payroll records (Status 1 in aPy) from one pay date to another and
' optionally reset their period beginning and ending dates. On load the form fills the two date
' pickers from saved company settings and lists each distinct active pay date, selecting the
' latest. Selecting a date limits the calendar to the days between the neighbouring pay dates, so
' a moved date cannot land on or pass another one. The OK handler builds a confirmation message
' from the chosen options and, if confirmed, runs one parameterised UPDATE on the company
' connection and closes the form.
Namespace RenbeTix
Public Class frmUtChangePaydate

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub frmUtChangePaydate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Centres the calendar horizontally in its panel, e.g. a 300-wide panel and a 200-wide
		' calendar give Left = 50.
		cal.Left = CInt((pnlCal.Width / 2) - (cal.Width / 2))
		' When the setting is absent, today's date in MM/dd/yyyy form is the fallback text passed
		' through cGen.SavedDate.
		dtpBeginning.Value = cGen.SavedDate(Reports.AppState.Company.ReadSetting("Payroll", "Begin Date", Format(Today, "MM/dd/yyyy")))
		dtpEnding.Value = cGen.SavedDate(Reports.AppState.Company.ReadSetting("Payroll", "End Date", Format(Today, "MM/dd/yyyy")))
		FillList()
	End Sub

	Private Sub FillList()
		Dim cmd As New System.Data.OleDb.OleDbCommand
		Dim Reader As System.Data.OleDb.OleDbDataReader

		'Fill a list with all the periods for the year.
		cmd.Connection = Reports.AppState.Company.Connection
		cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy " & _
			"WHERE Status = " & 1 & " ORDER BY PayDate"
		' DISTINCT with ORDER BY gives one entry per pay date, oldest first, so the last index
		' below is the latest date.
		Reader = cmd.ExecuteReader
		lst.DisplayMember = "Display"
		lst.Items.Clear()
		Do While Reader.Read
			lst.Items.Add(New cListDate(CDate(Reader("PayDate")), Reports.AppState.Company.DateFormat))
		Loop
		Reader.Close()
		'select the last item.
		If lst.Items.Count > 0 Then lst.SelectedIndex = (lst.Items.Count - 1)
	End Sub

	Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        ' Widen the bounds first, so that SetDate and the new MinDate/MaxDate cannot clash with
        ' the previous item's narrower range.
        cal.MinDate = DateTimePicker.MinimumDateTime
        cal.MaxDate = DateTimePicker.MaximumDateTime
        If lst.SelectedItems.Count > 0 Then
			Dim sDate As cListDate
			Dim dBefore As DateTime
			Dim dAfter As DateTime
			Dim cmd As System.Data.OleDb.OleDbCommand

			btnOK.Enabled = True
			sDate = CType(lst.SelectedItem, cListDate)

			'Find the previous and next payroll dates if any to establish the boundaries for the calendar.
			cmd = New System.Data.OleDb.OleDbCommand
			cmd.Connection = Reports.AppState.Company.Connection
			cmd.CommandText = "SELECT MAX(PayDate) AS MinDate FROM aPy " & _
				"WHERE Status = " & 1 & " AND PayDate < ?"
			' The second query below reuses this parameter, since only CommandText changes between
			' the two.
			cmd.Parameters.Add("PayDate", System.Data.OleDb.OleDbType.Date).Value = sDate.ListDate
			' With no earlier pay date, MAX returns null and the lower bound is January 1 of the
			' program year; otherwise it is the day after, e.g. a previous date of 3/15 gives
			' 3/16.
			If IsDBNull(cmd.ExecuteScalar) Then
				dBefore = CDate("1/1/" & Reports.AppState.Program.Year)
			Else
                dBefore = CDate(cmd.ExecuteScalar).AddDays(1)

			End If
			cmd.CommandText = "SELECT MIN(PayDate) AS MinDate FROM aPy " & _
				"WHERE Status = " & 1 & " AND PayDate > ?"
			' Mirrors the lower bound: a next pay date of 3/29 gives an upper bound of 3/28, and
			' none gives December 31 of the program year.
			If IsDBNull(cmd.ExecuteScalar) Then
				dAfter = DateSerial(CInt(Reports.AppState.Program.Year), 12, 31)
			Else
                dAfter = CDate(cmd.ExecuteScalar).AddDays(-1)
			End If

			'make the calendar.
			cal.SetDate(sDate.ListDate)
			cal.MinDate = dBefore
			cal.MaxDate = dAfter

		Else
			' OK stays disabled with nothing selected, because btnOK_Click casts SelectedItem
			' without checking it.
			btnOK.Enabled = False
		End If
	End Sub

	''' <summary>
	''' One handler serves both check boxes and enables each picker from its own box.
	''' </summary>
	Private Sub chkBeginning_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeginning.CheckedChanged, chkEnding.CheckedChanged
		dtpBeginning.Enabled = chkBeginning.Checked
		dtpEnding.Enabled = chkEnding.Checked
	End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As System.Data.OleDb.OleDbCommand
        Dim old As cListDate
        Dim [New] As Date
        Dim cmdText As String
        Dim strMessage As String

        'Update the period
        'Get the new date
        old = CType(lst.SelectedItem, cListDate)
        [New] = CDate(cal.SelectionRange.Start)

        ' An unchanged date is accepted only when a period date is also being set; otherwise the
        ' user is told and nothing is updated.
        If old.ListDate = [New] Then
            'If there is a period beginning or ending date to set, this is ok.
            If chkBeginning.Checked Or chkEnding.Checked Then
                strMessage = "This will leave all of the active payroll records on " & _
                    Format(old.ListDate, Reports.AppState.Company.DateFormat) & " "
            Else
                MessageBox.Show("The new date is the same as the old date.  " & _
                    "Select a new date for the payroll records on " & _
                    Format(old.ListDate, Reports.AppState.Company.DateFormat) & _
                    " or check the option to change the period beginning or ending date.", _
                    "Change Payroll Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
        Else
            strMessage = "This will move all of the active payroll records on " & _
                Format(old.ListDate, Reports.AppState.Company.DateFormat) & " "
            strMessage = strMessage & "to " & Format([New], Reports.AppState.Company.DateFormat)
        End If

        'Test for setting the period beginning date.
        If chkBeginning.Checked Then
            strMessage = strMessage & ".  It will set the period beginning date for all records to " & _
                Format(dtpBeginning.Value, Reports.AppState.Company.DateFormat)
        End If

        'Test for and add to, but not change the punctuation if ending is also being set.
        If chkBeginning.Checked And chkEnding.Checked Then
            strMessage = strMessage & " and it "
        Else
            strMessage = strMessage & ".  "
        End If
        'Test for setting of the period ending date.
        If (Not chkBeginning.Checked) And chkEnding.Checked Then strMessage = strMessage & "It "
        If chkEnding.Checked Then
            strMessage = strMessage & "will set the period ending date to " & _
                Format(dtpEnding.Value, Reports.AppState.Company.DateFormat) & ".  "
        End If

        strMessage = strMessage & "Is that what you want to do?"

        'Get verification.
        If MessageBox.Show(strMessage, "Change Payroll Date", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            cmd = New System.Data.OleDb.OleDbCommand

            'build the update sql.
            cmdText = "UPDATE aPy SET " & _
                    "PayDate = ?"
            ' OleDb parameters bind by position, so they must be added in the order their ?
            ' markers appear: PayDate, optional BeginDate, optional EndDate, then the old date for
            ' the WHERE clause.
            cmd.Parameters.Add("PayDate", System.Data.OleDb.OleDbType.Date).Value = [New]
            If chkBeginning.Checked Then
                cmdText = cmdText & ", BeginDate = ?"
                cmd.Parameters.Add("BeginDate", System.Data.OleDb.OleDbType.Date).Value = dtpBeginning.Value
            End If
            If chkEnding.Checked Then
                cmdText = cmdText & ", EndDate = ?"
                cmd.Parameters.Add("EndDate", System.Data.OleDb.OleDbType.Date).Value = dtpEnding.Value
            End If
            ' Only active records on the old date change; when the dates are equal, PayDate is
            ' rewritten to the same value while the period dates change.
            cmdText = cmdText & " WHERE PayDate = ? AND Status = " & 1
            cmd.Parameters.Add("OldPayDate", System.Data.OleDb.OleDbType.Date).Value = old.ListDate

            cmd.Connection = Reports.AppState.Company.Connection
            cmd.CommandText = cmdText
            cmd.ExecuteNonQuery()

            strMessage = "Payroll Date Change Complete."
            MessageBox.Show(strMessage, "Change a Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub frmUtFiscalYear_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help handling, so only the topic below is
		' shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "UtPyChangeDate")
	End Sub
End Class
End Namespace
