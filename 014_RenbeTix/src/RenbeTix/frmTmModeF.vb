' Lets a user enter and correct one punch-in/punch-out time record per day for a list of
' employees, over a run of consecutive days set by a company setting. The constructor reads the
' settings and lays out the grid. Loading sets the date picker, and its change handler fixes the
' start date and calls InitDateData, which reads one record per day from the aTm table into the
' grid. EntryGrid_EditComplete checks each edited row, recomputes its hours and writes a status
' code into a hidden column, and EntryGrid_DataChanged raises the edit flag. EnterData then walks
' every row, reads the hidden id and status columns and the hours column, and inserts or updates
' TimeEntry records; navigation, date changes and Save and Close run it first and go ahead only
' when it returns True.
Option Strict On
Option Explicit On 
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
''' <summary>
''' The grid has eight columns: 0 overall status, 1 date, 2 weekday, 3 hidden record id (0 when the
''' day has no record), 4 hidden numeric status code, 5 punch in, 6 punch out, 7 hours.
''' </summary>
Public Class frmTmModeF

#Region "Declarations"
    ''' <summary>
    ''' Zero-based index into mAlEm; the navigation handlers clamp it to 0 through Count - 1, and
    ''' InitDateData reads the employee at this position.
    ''' </summary>
    Private miIndexEm As Integer        'Keeps track of where we are in the list of employees 
    ''' <summary>
    ''' Set by InitDateData from the list item's Id and used by EnterData as the employee for new
    ''' records, so it always matches the rows on screen.
    ''' </summary>
    Private miCurEm As Integer          'ID for the current employee
    ''' <summary>
    ''' Changed only in the date picker handler, together with a reload; row i stands for
    ''' mdStartDate plus i days in both InitDateData and EnterData.
    ''' </summary>
    Private mdStartDate As Date         'Keeps track of the start date in the grid
    ''' <summary>
    ''' Items are cast to cListItem; Display goes to the employee box and Id selects the records.
    ''' </summary>
    Private mAlEm As ArrayList          'List of employee IDs in cListItem format,

    Private miRows As Integer          'Number of days to display
    ''' <summary>
    ''' Set by the grid's DataChanged event and cleared after a load or a successful save; only the
    ''' date change handler asks about saving based on it.
    ''' </summary>
    Private mbEdit As Boolean           'true = the data on the grid was edited
    ''' <summary>
    ''' Both options are read once in the constructor and passed to every parse, format and hours
    ''' calculation, so all times in the grid use this one clock format.
    ''' </summary>
    Private mtmClockOption As RenbeTix.TGeneral.ppTmClockOption
    Private mtmRoundOption As RenbeTix.TGeneral.ppTmRoundOption
#End Region

#Region "Constructor, Etc"

    'Constructor
    Public Sub New(ByVal ao_EmAL As ArrayList)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mAlEm = ao_EmAL
        ' The setting is stored as text, with "5" as its default, and converted to Integer; it
        ' fixes both the row count and how far back the first start date goes.
        miRows = CType(AppState.Company.GetSetting("Timesheet", "Type-1 Days Displayed", "5"), Integer)

        EntryGrid.Clear()
        ' Widths are fractions of the grid width: 0.1304... is 3/23 and 0.2173... is 5/23. With a
        ' 460-pixel grid the narrow columns get 60 pixels and the date and day columns 100, and
        ' the visible columns add up to 22/23 of the width.
        EntryGrid.Column(0).Width = CType((EntryGrid.Width * 0.13043478260869565), Integer)
        EntryGrid.Column(0).Text = "Status"
        EntryGrid.Column(1).Width = CType((EntryGrid.Width * 0.21739130434782608), Integer)
        EntryGrid.Column(1).Text = "Date"
        EntryGrid.Column(2).Width = CType((EntryGrid.Width * 0.21739130434782608), Integer)
        EntryGrid.Column(2).Text = "Day"
        ' Columns 3 and 4 have zero width because they hold the record id and status code that
        ' EnterData reads back, not data for the user.
        EntryGrid.Column(3).Width = 0
        EntryGrid.Column(4).Width = 0
        EntryGrid.Column(5).Width = CType((EntryGrid.Width * 0.13043478260869565), Integer)
        EntryGrid.Column(5).Alignment = ContentAlignment.MiddleRight
        EntryGrid.Column(5).Text = "Punch In"
        EntryGrid.Column(6).Width = CType((EntryGrid.Width * 0.13043478260869565), Integer)
        EntryGrid.Column(6).Alignment = ContentAlignment.MiddleRight
        EntryGrid.Column(6).Text = "Punch Out"
        EntryGrid.Column(7).Width = CType((EntryGrid.Width * 0.13043478260869565), Integer)
        EntryGrid.Column(7).Alignment = ContentAlignment.MiddleRight
        EntryGrid.Column(7).Text = "Hours"
        EntryGrid.ColumnCalc()
        mtmClockOption = CType(AppState.Company.GetSetting("Timesheet", "Type-1 Clock Option", "1"), TGeneral.ppTmClockOption)
        mtmRoundOption = CType(AppState.Company.GetSetting("Timesheet", "Type-1 Round Option", "1"), TGeneral.ppTmRoundOption)

        ' White is made transparent on a new Bitmap built from each arrow image, and that copy is
        ' assigned back to the button.
        Dim lBitmap As New Bitmap(btnLeft.Image)
        lBitmap.MakeTransparent(Color.White)
        btnLeft.Image = lBitmap
        lBitmap = New Bitmap(btnRight.Image)
        lBitmap.MakeTransparent(Color.White)
        btnRight.Image = lBitmap

        EntryGrid.Rows = miRows             'Most of the time we want to display a week.
        mbEdit = False

    End Sub

#End Region

    Private Sub frmTmModeF_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The form is removed from the application's form stack on every close, whether through
        ' Save and Close or Close.
        AppState.FormStack.Pop()
    End Sub

    Private Sub frmTmModeF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'We dont want to save eventhough edits were made for the current employee
        mbEdit = False
        ' The picker's ValueChanged handler sets mdStartDate and fills the grid for the first
        ' employee once the assignment below changes the value. With 5 rows the start is four days
        ' back, so the last row is today.
        miIndexEm = 0
        'Date fields
        StartDatePicker.Value = Today.AddDays(-(miRows - 1))
    End Sub


#Region " Populating Values "

    'Populate grid with values for dates displayed
    'given the current employee.
    Private Sub InitDateData()
        Dim oCmd As OleDb.OleDbCommand      'Retreive data   
        Dim oDr As OleDb.OleDbDataReader    'Retreive data   
        ' Only element 1 is ever set; the two-element array is passed to GetOverallStatus to get
        ' the text of column 0, and element 0 keeps the enum's default.
        Dim mTmStatus(1) As RenbeTix.Support.cEnum.Status
        Dim liRow As Integer
        Dim dte As Date
        Dim startDate, endDate As Date

        Cursor.Current = Cursors.WaitCursor
        oCmd = New OleDb.OleDbCommand

        oCmd.Connection = AppState.Company.Connection


        'Set the employee number on the textbox.
        Dim lItem As cListItem = CType(mAlEm(miIndexEm), cListItem) 'Used for fetching things from the employeelist
        txtEmployee.Text = lItem.Display

        ' Stored so that EnterData saves new rows under the same employee the grid shows.
        miCurEm = lItem.Id
        'Clear grid before populating with values from database.
        EntryGrid.Clear()
        EntryGrid.Rows = miRows
        For liRow = 0 To (miRows - 1)
            dte = mdStartDate.AddDays(liRow)
            ' Each day's window runs from 00:00:00 to 23:59:59 of that date, so a record belongs
            ' to the day its punch in falls on, whatever its punch out.
            startDate = New Date(dte.Year, dte.Month, dte.Day, 0, 0, 0)
            endDate = New Date(dte.Year, dte.Month, dte.Day, 23, 59, 59)

            ' Only mode-60 entries for this employee are read. The OleDb placeholders are
            ' positional, so the parameters must be added in the order IdEm, start, end, which is
            ' why the collection is cleared on each pass.
            oCmd.CommandText = "SELECT * FROM aTm" & _
            " WHERE EntryMode = 60" & _
            " AND IdEm = ?" & _
            " AND PunchIn BETWEEN ? AND ?"
            oCmd.Parameters.Clear()
            oCmd.Parameters.Add("IdEm", OleDb.OleDbType.Integer).Value = miCurEm
            oCmd.Parameters.Add("StartDate", OleDb.OleDbType.Date).Value = startDate
            oCmd.Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = endDate
            oDr = oCmd.ExecuteReader 'Get values for display into the grid array

            ' A day with no record gets id "0" and status MissingData, with empty, editable time
            ' cells; EnterData treats id 0 as a new record.
            If Not (oDr.HasRows) Then
                mTmStatus(1) = Status.MissingData
                EntryGrid.Row(liRow).Cell(1).Text = Format(dte, AppState.Company.DateFormat)
                EntryGrid.Row(liRow).Cell(2).Text = dte.DayOfWeek.ToString
                EntryGrid.Row(liRow).Cell(3).Text = "0"
                EntryGrid.Row(liRow).Cell(4).Text = CStr(Status.MissingData)
                EntryGrid.Row(liRow).Cell(5).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                EntryGrid.Row(liRow).Cell(5).EditStatus = EditStatus.Editable
                EntryGrid.Row(liRow).Cell(5).Text = ""
                EntryGrid.Row(liRow).Cell(6).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                EntryGrid.Row(liRow).Cell(6).EditStatus = EditStatus.Editable
                EntryGrid.Row(liRow).Cell(6).Text = ""
                EntryGrid.Row(liRow).Cell(7).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                EntryGrid.Row(liRow).Cell(7).Text = ""
            Else
                ' Only the first matching record is read; any further records for the same day are
                ' not shown.
                oDr.Read()
                EntryGrid.Row(liRow).Cell(1).Text = Format(dte, AppState.Company.DateFormat)
                EntryGrid.Row(liRow).Cell(2).Text = dte.DayOfWeek.ToString
                EntryGrid.Row(liRow).Cell(3).Text = CType(oDr.Item("Id"), String)
                ' Any stored status other than OK is shown as Posted, and its time cells are
                ' grayed and locked.
                If CType(oDr.Item("Status"), Status) = Status.OK Then
                    mTmStatus(1) = Status.OK
                    EntryGrid.Row(liRow).Cell(4).Text = CStr(Status.OK)
                    EntryGrid.Row(liRow).Cell(5).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                    EntryGrid.Row(liRow).Cell(5).EditStatus = EditStatus.Editable
                    EntryGrid.Row(liRow).Cell(6).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                    EntryGrid.Row(liRow).Cell(6).EditStatus = EditStatus.Editable
                Else
                    mTmStatus(1) = Status.Posted
                    EntryGrid.Row(liRow).Cell(4).Text = CStr(Status.Posted)
                    EntryGrid.Row(liRow).Cell(5).ForeColor = Color.Gray
                    EntryGrid.Row(liRow).Cell(5).EditStatus = EditStatus.NonEditable
                    EntryGrid.Row(liRow).Cell(6).ForeColor = Color.Gray
                    EntryGrid.Row(liRow).Cell(6).EditStatus = EditStatus.NonEditable
                End If
                EntryGrid.Row(liRow).Cell(5).Text = TGeneral.FormatFromDate(CType(oDr.Item("PunchIn"), Date), mtmClockOption)
                EntryGrid.Row(liRow).Cell(6).Text = TGeneral.FormatFromDate(CType(oDr.Item("PunchOut"), Date), mtmClockOption)
                ' The format "0.00####" shows at least two and at most six decimals, so 7.5 shows
                ' as 7.50 and 7.125 as 7.125.
                EntryGrid.Row(liRow).Cell(7).Text = Format(oDr.Item("Hours"), "0.00####")
            End If
            ' The reader is closed on each pass because the same command and connection are reused
            ' for the next day.
            oDr.Close()
            EntryGrid.Row(liRow).Cell(0).Text = TGeneral.GetOverallStatus(mTmStatus)
        Next

        EntryGrid.Refresh()

        'Buttons
        If miIndexEm = 0 Then
            ' Left is disabled at the first employee, and Right and Save Next at the last, so the
            ' clamps in the click handlers act only as a backstop.
            btnLeft.Enabled = False
        Else
            btnLeft.Enabled = True
        End If
        If miIndexEm >= (mAlEm.Count - 1) Then
            btnRight.Enabled = False
            btnSaveNext.Enabled = False
        Else
            btnRight.Enabled = True
            btnSaveNext.Enabled = True
        End If
        'Index label
        lblIndex.Text = CStr(miIndexEm + 1) & " of " & CStr(mAlEm.Count)
        Cursor.Current = Cursors.Default
        ' The flag is cleared after the grid is filled so that freshly loaded rows count as
        ' unedited.
        mbEdit = False
    End Sub

#End Region

#Region "Moving around, change date, change employee etc...."

    'Change of date
    Private Sub StartDatePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartDatePicker.ValueChanged
        'results of save or no is handled in EnterData.
        Dim lbSkipSave As Boolean   'keeps track of weather we should save data.

        ' True means reload for the new date. Yes saves through EnterData before the reload. mdStartDate
        ' changes only together with a reload, so EnterData's row dates match the rows shown.
        lbSkipSave = True
        ' Without edits, the new date loads straight away.
        If mbEdit = True Then
            If MessageBox.Show("Do you want to save the current data?", "Save Current Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                lbSkipSave = False
            Else
                lbSkipSave = EnterData()
            End If
        End If
        If lbSkipSave Then
            mdStartDate = StartDatePicker.Value
            InitDateData()
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        Else
            ' Putting the old date back keeps the picker in step with the rows still shown.
            StartDatePicker.Value = mdStartDate
        End If
    End Sub


    'Handle navigation arrows
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        ' Saving comes first; if the user chooses to stop and fix invalid rows, EnterData returns
        ' False and the same employee stays on screen.
        If EnterData() = True Then
            miIndexEm -= 1
            If miIndexEm < 0 Then
                miIndexEm = 0
                Beep()
            End If
            InitDateData()
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Also handles Save Next, so both buttons save before moving on.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
        If EnterData() = True Then
            miIndexEm += 1
            If miIndexEm > (mAlEm.Count - 1) Then
                miIndexEm = mAlEm.Count - 1
                Beep()
            End If
            InitDateData()
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The form closes only after EnterData returns True; a False result keeps it open.
    ''' </summary>
    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        If EnterData() = True Then
            Me.Close()
        End If
    End Sub

    'Handle Abort 
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without calling EnterData, so unsaved edits are dropped with no prompt.
        Me.Close()
    End Sub

#End Region

#Region "Enter Data"

    ''' <summary>
    ''' Walks every grid row, not only edited ones, and returns True when the caller may move on:
    ''' either every row passed the checks or the user chose to go on anyway. Rows that fail are
    ''' skipped and counted. Valid rows are inserted when they have no id and nonzero hours, and
    ''' updated when they have one.
    ''' </summary>
    Private Function EnterData() As Boolean
        Dim badData As Integer = 0
        Dim hours As Decimal
        Dim dte As Date
        Dim idTm As Integer                 'Id of the time entry being saved
        Dim liItr As Integer
        ' Despite its name, lError is True when the row is acceptable to write.
        Dim lError As Boolean
        Dim lsTemp As String
        Dim minutes As Decimal
        Dim oTm As RenbeTix.TimeEntry


        'Write data to table
        Cursor.Current = Cursors.WaitCursor

        For liItr = 0 To (EntryGrid.Rows - 1)
            'We check to see if they goofed up entering in new data.
            'dte contains the date for the row.  This is important
            dte = mdStartDate.AddDays(liItr)
            ' Column 3 holds the record id set by InitDateData, or by this method after an insert;
            ' 0 means no stored record.
            idTm = CType(EntryGrid.Row(liItr).Cell(3).Text, Integer)

            ' The status code in column 4 comes from InitDateData or EntryGrid_EditComplete; a row
            ' marked InvalidData is counted as bad and not saved.
            If CType(EntryGrid.Row(liItr).Cell(4).Text, Integer) = Status.InvalidData Then
                'Something is odd
                lError = False
            Else
                lsTemp = EntryGrid.Row(liItr).Cell(7).Text
                'validate hours
                If lsTemp.Length = 0 Then
                    ' An empty hours cell is accepted as zero hours, which means no insert for a
                    ' new day and ConflictIgnore for an existing record.
                    hours = 0
                    lError = True
                ElseIf IsNumeric(lsTemp) Then
                    hours = CType(lsTemp, Decimal)
                    ' More than 24 hours is rejected and exactly 24 passes, so 24.00 is saved and
                    ' 24.25 counts as bad data.
                    If hours > 24 Then
                        lError = False
                    Else
                        lError = True
                    End If
                Else
                    lError = False
                End If
            End If

            'If the data has already been checked then write it
            If lError Then
                ' A new day with zero hours, such as a row with only a punch in, is accepted but
                ' nothing is written for it.
                If idTm = 0 Then 'No previous data was in database for this date
                    If hours <> 0 Then
                        oTm = New TimeEntry(miCurEm, TGeneral.ppTmMode.F_Mode)
                        'If you change punchin or punchout you break the mode.
                        lsTemp = EntryGrid.Row(liItr).Cell(5).Text
                        ' The text is parsed in the configured clock format and reformatted as
                        ' hours, minutes and seconds. Hour, minute and second are then cut from
                        ' characters 0-1, 3-4 and 6-7, and the punch gets the row's date with that
                        ' time of day.
                        minutes = TGeneral.TimeAsMinutes(lsTemp, mtmClockOption)
                        lsTemp = TGeneral.FormatFromMinutes(minutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        oTm.PunchIn = New Date(dte.Year, dte.Month, dte.Day, _
                                         CType(lsTemp.Substring(0, 2), Integer), _
                                         CType(lsTemp.Substring(3, 2), Integer), _
                                         CType(lsTemp.Substring(6, 2), Integer))

                        'If you change punchin or punchout you break the mode.
                        lsTemp = EntryGrid.Row(liItr).Cell(6).Text
                        minutes = TGeneral.TimeAsMinutes(lsTemp, mtmClockOption)
                        lsTemp = TGeneral.FormatFromMinutes(minutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        oTm.PunchOut = New Date(dte.Year, dte.Month, dte.Day, _
                                         CType(lsTemp.Substring(0, 2), Integer), _
                                         CType(lsTemp.Substring(3, 2), Integer), _
                                         CType(lsTemp.Substring(6, 2), Integer))
                        ' Hours come from the hours column as checked above, not recomputed from
                        ' the punches.
                        oTm.Hours = hours
                        oTm.Save()
                        ' The row now holds its record's id, so saving again after "stop and fix the data"
                        ' changes that record instead of adding the hours a second time.
                        EntryGrid.Row(liItr).Cell(3).Text = CStr(oTm.Id)
                    End If
                Else              'Modify the existing data. 
                    ' The existing record is loaded by id, so only the fields set below change
                    ' before saving.
                    oTm = New TimeEntry(idTm)
                    If hours = 0 Then
                        ' Clearing the hours of a stored day marks its record ConflictIgnore
                        ' instead of removing it.
                        oTm.Status = RenbeTix.Support.cEnum.Status.ConflictIgnore
                    Else
                        lsTemp = EntryGrid.Row(liItr).Cell(5).Text
                        minutes = TGeneral.TimeAsMinutes(lsTemp, mtmClockOption)
                        lsTemp = TGeneral.FormatFromMinutes(minutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        oTm.PunchIn = New Date(dte.Year, dte.Month, dte.Day, _
                                         CType(lsTemp.Substring(0, 2), Integer), _
                                         CType(lsTemp.Substring(3, 2), Integer), _
                                         CType(lsTemp.Substring(6, 2), Integer))
                        'If you change punchin or punchout you break the mode.
                        lsTemp = EntryGrid.Row(liItr).Cell(6).Text
                        minutes = TGeneral.TimeAsMinutes(lsTemp, mtmClockOption)
                        lsTemp = TGeneral.FormatFromMinutes(minutes, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                        oTm.PunchOut = New Date(dte.Year, dte.Month, dte.Day, _
                                         CType(lsTemp.Substring(0, 2), Integer), _
                                         CType(lsTemp.Substring(3, 2), Integer), _
                                         CType(lsTemp.Substring(6, 2), Integer))
                        oTm.Hours = hours
                    End If
                    oTm.Save()
                End If
            Else
                'We have a problem. The data has not been entered correctly.
                badData += 1
            End If
        Next liItr

        Cursor.Current = Cursors.Default

        ' Two bad rows, for example, give "Not all of the data was saved!  2 dates had invalid
        ' data.  Do you want to stop and fix the data?".
        If badData > 0 Then
            lsTemp = "Not all of the data was saved!  "
            If badData > 1 Then
                lsTemp = lsTemp & badData & " dates had invalid data.  "
            Else
                lsTemp = lsTemp & "One date had invalid data.  "
            End If
            lsTemp = lsTemp & "Do you want to stop and fix the data?"
            ' Yes returns False and leaves mbEdit set, so the caller stays put while the valid
            ' rows are already saved. No clears the flag and returns True.
            If MessageBox.Show(lsTemp, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                'So we dont save this form
                EnterData = False
            Else
                'So we save this form, and then forget it.
                mbEdit = False
                EnterData = True
            End If
        Else
            ' Every row passed, so the edit flag is cleared and the caller may go on.
            mbEdit = False
            EnterData = True
        End If
    End Function

#End Region

#Region "Validate entries"

    'Value Check. May change status.
    Private Sub EntryGrid_EditComplete(ByVal rowIdx As Integer, ByVal colIdx As Integer) Handles EntryGrid.EditComplete
        ' Runs after each cell edit and rechecks both time cells of the row, whichever column was
        ' edited. It sets the row's status code in column 4, its hours in column 7 and its overall
        ' status in column 0.
        Dim lbPunchInOk, lbPunchOutOk As Boolean
        Dim lDblHrs, lMinutes As Decimal
        ' Only element 1 is set, as in InitDateData. If colIdx is neither 5 nor 6 and the times
        ' are neither both valid nor both empty, it keeps the enum's default value.
        Dim mTmStatus(1) As RenbeTix.Support.cEnum.Status
        Dim lsTime As String
        Dim lsTimeOut As String

        'Validate PunchIn
        lsTime = EntryGrid.Row(rowIdx).Cell(5).Text.Trim
        ' A valid time is rewritten in the standard text for the clock option, so EnterData later
        ' parses a consistent form.
        If lsTime.Length > 0 AndAlso RenbeTix.TGeneral.TimeIsValid(lsTime, mtmClockOption) Then
            lbPunchInOk = True
            lMinutes = RenbeTix.TGeneral.TimeAsMinutes(lsTime, mtmClockOption)
            EntryGrid.Row(rowIdx).Cell(5).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            EntryGrid.Row(rowIdx).Cell(5).Text = RenbeTix.TGeneral.FormatFromMinutes(lMinutes, mtmClockOption)
        Else
            EntryGrid.Row(rowIdx).Cell(5).ForeColor = Color.Red
            lbPunchInOk = False
        End If

        'Validate PunchOut
        lsTimeOut = EntryGrid.Row(rowIdx).Cell(6).Text.Trim
        If lsTimeOut.Length > 0 AndAlso RenbeTix.TGeneral.TimeIsValid(lsTimeOut, mtmClockOption) Then
            lbPunchOutOk = True
            ' Despite its name, lDblHrs holds the punch out in minutes, paired with lMinutes for
            ' the punch in.
            lDblHrs = RenbeTix.TGeneral.TimeAsMinutes(lsTimeOut, mtmClockOption)
            EntryGrid.Row(rowIdx).Cell(6).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
            EntryGrid.Row(rowIdx).Cell(6).Text = RenbeTix.TGeneral.FormatFromMinutes(lDblHrs, mtmClockOption)
        Else
            EntryGrid.Row(rowIdx).Cell(6).ForeColor = Color.Red
            lbPunchOutOk = False
        End If


        If lbPunchInOk And lbPunchOutOk Then
            'Both times are good, the value does not matter.
            mTmStatus(1) = RenbeTix.Support.cEnum.Status.OK
            ' Hours come from HoursFromTimes with the round option and are written with exactly
            ' two decimals.
            EntryGrid.Row(rowIdx).Cell(7).Text = Format(TGeneral.HoursFromTimes(lMinutes, lDblHrs, mtmClockOption, mtmRoundOption), "0.00")
        ElseIf lsTime.Length = 0 And lsTimeOut.Length = 0 Then
            'We have deleted the times
            mTmStatus(1) = Status.Editing
            EntryGrid.Row(rowIdx).Cell(7).Text = ""
        Else
            'Figure in a corection of our earlier guesses.
            If colIdx = 5 Then
                ' After a punch-in edit, a valid punch in with an empty punch out counts as
                ' incomplete (MissingData) rather than invalid, so EnterData accepts the row but
                ' stores nothing for a new day.
                If lbPunchInOk And lsTimeOut.Length = 0 Then
                    'We are only inputing a punch in out will be no hours then.
                    mTmStatus(1) = Status.MissingData
                    EntryGrid.Row(rowIdx).Cell(7).Text = ""
                Else
                    mTmStatus(1) = Status.InvalidData
                    EntryGrid.Row(rowIdx).Cell(7).Text = ""
                End If
            ElseIf colIdx = 6 Then
                ' After a punch-out edit, any mix other than both valid or both empty is
                ' InvalidData, including a valid punch out with no punch in.
                mTmStatus(1) = Status.InvalidData
                EntryGrid.Row(rowIdx).Cell(7).Text = ""
            End If
        End If


        ' CStr on the enum stores its numeric value, which EnterData converts back with CType to
        ' Integer.
        EntryGrid.Row(rowIdx).Cell(4).Text = CStr(mTmStatus(1))
        EntryGrid.Row(rowIdx).Cell(0).Text = TGeneral.GetOverallStatus(mTmStatus)
        ' Column 0 turns red when the overall status text is "ERROR".
        If CType(EntryGrid.Row(rowIdx).Cell(0).Text, String) = "ERROR" Then
            EntryGrid.Row(rowIdx).Cell(0).ForeColor = Color.Red
        Else
            EntryGrid.Row(rowIdx).Cell(0).ForeColor = Color.FromKnownColor(KnownColor.ControlText)
        End If
        EntryGrid.Refresh()
    End Sub

#End Region

#Region "Keeps track of edits."

    Private Sub EntryGrid_DataChanged() Handles EntryGrid.DataChanged
        ' Any grid change marks the data as edited, and StartDatePicker_ValueChanged uses this
        ' flag to decide whether to ask about saving.
        mbEdit = True
    End Sub

#End Region

#Region "Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmTmModeF_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'So the original f1 does not happen
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the "Tm_ModeF" topic with the main form as its owner.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeF")
    End Sub
#End Region

End Class
End Namespace
