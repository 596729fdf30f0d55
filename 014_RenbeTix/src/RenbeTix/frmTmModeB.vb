' Provides a one-day attendance grid for a supplied list of employees, where each row holds one
' punch-in/punch-out record stored in table aTm with EntryMode 20. Form_Load lays out the grid,
' reads the clock-format and rounding settings, and fills the grid through ShowValues for today's
' date. Hidden columns carry the employee id, the aTm record id (0 when none exists) and a numeric
' row status. ValuesVerify runs after each cell edit to normalise the times, compute hours and set
' that status, and any grid change sets a dirty flag. ValuesSave reads the hidden columns and hour
' text back to insert, update or deactivate records; the date and close actions either save first
' or, when the flag is set, ask the user.
Option Explicit On

Imports RenbeTix.Support.cEnum
Imports RenbeTix.TGeneral
Imports System.Data.OleDb
Imports System.ComponentModel

Namespace RenbeTix
''' <summary>
''' The employee list given at construction fixes which rows the grid shows on every date.
''' </summary>
Public Class frmTmModeB
    Inherits System.Windows.Forms.Form

#Region " Class Designer Code "

    ''' <summary>
    ''' Only keeps a reference to the list; each element must be a cListItem, because ShowValues
    ''' enumerates it with a cListItem loop variable and puts its Id and Display into the hidden id
    ''' column and the Name column.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As System.Collections.ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_EmAL = ao_EmAL
    End Sub

#End Region

#Region " Variables "

    ''' <summary>
    ''' Stays False until Form_Load has read the settings, so a date change raised during loading
    ''' cannot make ShowValues query before the clock and round options exist.
    ''' </summary>
    Dim mb_InUse As Boolean
    ''' <summary>
    ''' Dirty flag: set by the grid's DataChanged event and cleared after each load, successful save
    ''' or discarded close.
    ''' </summary>
    Dim mb_ValuesUpdated As Boolean = False
    Dim mo_ClockOption As ppTmClockOption
    Dim mo_RoundOption As ppTmRoundOption
    Dim mo_EmAL As ArrayList            'list of employees
    ''' <summary>
    ''' Date whose data the grid holds; passed with the selector to KeepsUnsavedEdits when edits are
    ''' pending.
    ''' </summary>
    Dim md_LoadedDate As Date

#End Region

#Region " Form Code "

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_InUse = False
        EntryGrid.Clear()
        ' With a 460-pixel grid the Status, Punch In, Punch Out and Hours columns get 60 pixels
        ' each and Name gets 200, leaving 40 unused.
        EntryGrid.Column(0).Width = CInt(EntryGrid.Width * 0.13043478260869565) 'Status
        EntryGrid.Column(0).Text = "Status"
        ' Zero-width columns 1, 3 and 4 are hidden storage that ValuesSave reads back: employee
        ' id, aTm record id and row status.
        EntryGrid.Column(1).Width = 0 'Id_Em
        EntryGrid.Column(2).Width = CInt(EntryGrid.Width * 0.43478260869565216) 'EmployeeName
        EntryGrid.Column(2).Text = "Name"
        EntryGrid.Column(3).Width = 0 'Id_aTm
        EntryGrid.Column(4).Width = 0 'Current status
        EntryGrid.Column(5).Width = CInt(EntryGrid.Width * 0.13043478260869565) 'PunchIn
        EntryGrid.Column(5).Alignment = ContentAlignment.MiddleRight
        EntryGrid.Column(5).Text = "Punch In"
        EntryGrid.Column(6).Width = CInt(EntryGrid.Width * 0.13043478260869565) 'PunchOut
        EntryGrid.Column(6).Alignment = ContentAlignment.MiddleRight
        EntryGrid.Column(6).Text = "Punch Out"
        EntryGrid.Column(7).Width = CInt(EntryGrid.Width * 0.13043478260869565) 'Hours
        EntryGrid.Column(7).Alignment = ContentAlignment.MiddleRight
        EntryGrid.Column(7).Text = "Hours"
        EntryGrid.ColumnCalc()

        'get the option setting
        mo_ClockOption = CType(AppState.Company.GetSetting("Timesheet", "Type-1 Clock Option", CStr(1)), TGeneral.ppTmClockOption)
        mo_RoundOption = CType(AppState.Company.GetSetting("Timesheet", "Type-1 Round Option", CStr(1)), TGeneral.ppTmRoundOption)

        'get the bitmaps for the date scroll buttons
        Dim o_Bmp As Bitmap
        ' The white background is made transparent on a copy of each button image, which then
        ' replaces the original.
        o_Bmp = New Bitmap(Me.btnLeft.Image)
        o_Bmp.MakeTransparent(Color.White)
        Me.btnLeft.Image = o_Bmp
        o_Bmp = New Bitmap(Me.btnRight.Image)
        o_Bmp.MakeTransparent(Color.White)
        Me.btnRight.Image = o_Bmp

        'set date to today
        DateSelector.Value = Now

        mb_InUse = True
        ShowValues()
        Support.cGen.SendTab()
        ' Cleared last, whatever filling the grid did to the flag, so a freshly loaded form counts
        ' as unchanged.
        mb_ValuesUpdated = False
    End Sub

    ''' <summary>
    ''' Changing the date reloads the grid; unsaved edits for the old date are dropped only when the
    ''' user agrees. The arrow and Save buttons save before they change it.
    ''' </summary>
    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateSelector.ValueChanged
        ' AndAlso means KeepsUnsavedEdits is only called when the form is loaded and dirty;
        ' returning leaves the grid, flag and md_LoadedDate untouched.
        If mb_InUse AndAlso mb_ValuesUpdated AndAlso TGeneral.KeepsUnsavedEdits(DateSelector, md_LoadedDate) Then Return
        DayOfWeekTextBox.Text = CType(DateSelector.Value.DayOfWeek, DayOfWeek).ToString
        ShowValues()
        mb_ValuesUpdated = False
        ' Recorded after the reload so the next pending-edit check compares against the date
        ' actually shown.
        md_LoadedDate = DateSelector.Value
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' No prompt appears when nothing changed; Yes keeps the form open only if ValuesSave
        ' returns False, which happens when the user chooses to fix invalid rows.
        If mb_ValuesUpdated Then
            Dim i As DialogResult
            i = MessageBox.Show("Do you want to save the changes?", "Timesheet Data", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            e.Cancel = False
            If i = DialogResult.No Then
                e.Cancel = False
            ElseIf i = DialogResult.Yes Then
                If ValuesSave() = False Then
                    e.Cancel = True
                End If
            ElseIf i = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub ShowValues()
        Dim o_Row As Integer
        Dim o_Cmd As OleDbCommand
        Dim o_Rs As OleDbDataReader
        Dim i_Item As cListItem
        Dim t_DateFrom As Date, t_DateTo As Date

        ' Only element 1 is ever set; GetOverallStatus receives the whole array, so element 0
        ' stays at the enum's default.
        Dim o_aTmStatus(1) As Status

        If mb_InUse = False Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' Bounds cover the whole selected day: for any time on a given day the query spans
        ' 00:00:00 to 23:59:59 of that day.
        t_DateFrom = New Date(DateSelector.Value.Year, DateSelector.Value.Month, DateSelector.Value.Day)
        t_DateTo = New Date(DateSelector.Value.Year, DateSelector.Value.Month, DateSelector.Value.Day, 23, 59, 59)

        o_Cmd = New OleDbCommand
        o_Cmd.Connection = AppState.Company.Connection
        o_Row = -1
        EntryGrid.Clear()
        For Each i_Item In mo_EmAL
            o_Row = o_Row + 1
            EntryGrid.Rows = o_Row + 1
            EntryGrid.Row(o_Row).Cell(1).Text = i_Item.Id.ToString
            EntryGrid.Row(o_Row).Cell(2).Text = i_Item.Display
            ' OleDb binds ? placeholders by position, not name, so the three parameters must be
            ' added in this order.
            o_Cmd.CommandText = _
                "SELECT * FROM aTm WHERE EntryMode = 20 AND IdEm = ? AND PunchIn BETWEEN ? AND ?"
            o_Cmd.Parameters.Clear()
            o_Cmd.Parameters.Add("IdEm", OleDbType.Integer).Value = i_Item.Id
            o_Cmd.Parameters.Add("DateFrom", OleDbType.Date).Value = t_DateFrom
            o_Cmd.Parameters.Add("DateTo", OleDbType.Date).Value = t_DateTo
            o_Rs = o_Cmd.ExecuteReader
            ' A row with no record stores "0" as its record id, which ValuesSave treats as "insert
            ' a new record".
            If Not o_Rs.HasRows Then  'no attendance record
                o_aTmStatus(1) = Status.A_None
                EntryGrid.Row(o_Row).Cell(3).Text = "0"
                EntryGrid.Row(o_Row).Cell(4).Text = CStr(Status.A_None)
                EntryGrid.Row(o_Row).Cell(5).ForeColor = SystemColors.ControlText
                EntryGrid.Row(o_Row).Cell(5).EditStatus = EditStatus.Computed
                EntryGrid.Row(o_Row).Cell(5).Text = ""
                EntryGrid.Row(o_Row).Cell(6).ForeColor = SystemColors.ControlText
                EntryGrid.Row(o_Row).Cell(6).EditStatus = EditStatus.Computed
                EntryGrid.Row(o_Row).Cell(6).Text = ""
                EntryGrid.Row(o_Row).Cell(7).ForeColor = SystemColors.ControlText
                EntryGrid.Row(o_Row).Cell(7).Text = ""
            Else  'attendance record exists
                ' Only the first matching record is shown; completed records get grey punch cells
                ' with EditStatus.None, active ones keep ControlText and EditStatus.Computed.
                o_Rs.Read()
                EntryGrid.Row(o_Row).Cell(3).Text = CStr(o_Rs.Item("Id"))
                If CInt(o_Rs.Item("Status")) = Status.A_Active Then
                    o_aTmStatus(1) = Status.A_Active
                    EntryGrid.Row(o_Row).Cell(4).Text = CStr(Status.A_Active)
                    EntryGrid.Row(o_Row).Cell(5).ForeColor = SystemColors.ControlText
                    EntryGrid.Row(o_Row).Cell(5).EditStatus = EditStatus.Computed
                    EntryGrid.Row(o_Row).Cell(6).ForeColor = SystemColors.ControlText
                    EntryGrid.Row(o_Row).Cell(6).EditStatus = EditStatus.Computed
                Else
                    o_aTmStatus(1) = Status.A_Complete
                    EntryGrid.Row(o_Row).Cell(4).Text = CStr(Status.A_Complete)
                    EntryGrid.Row(o_Row).Cell(5).ForeColor = Color.Gray
                    EntryGrid.Row(o_Row).Cell(5).EditStatus = EditStatus.None
                    EntryGrid.Row(o_Row).Cell(6).ForeColor = Color.Gray
                    EntryGrid.Row(o_Row).Cell(6).EditStatus = EditStatus.None
                End If
                EntryGrid.Row(o_Row).Cell(5).Text = TGeneral.FormatFromDate(CDate(o_Rs.Item("PunchIn")), mo_ClockOption)
                EntryGrid.Row(o_Row).Cell(6).Text = TGeneral.FormatFromDate(CDate(o_Rs.Item("PunchOut")), mo_ClockOption)
                ' At least two decimals and up to six, so a stored 7.5 shows as "7.50" and
                ' 7.123456 keeps all digits.
                EntryGrid.Row(o_Row).Cell(7).Text = Format(o_Rs.Item("Hours"), "0.00####")
            End If
            ' Closed each pass before the command executes again on the same connection for the
            ' next employee.
            o_Rs.Close()

            EntryGrid.Row(o_Row).Cell(0).Text = TGeneral.GetOverallStatus(o_aTmStatus)
        Next i_Item
        EntryGrid.Refresh()

        Cursor.Current = Cursors.Default
        ' Clearing here means every reload discards the dirty state along with the old grid
        ' contents.
        mb_ValuesUpdated = False
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        ' A successful save has already cleared the dirty flag, so the Closing handler does not
        ' ask again.
        If ValuesSave() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub btnSaveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click
        If ValuesSave() = True Then
            ' ValuesSave cleared the dirty flag, so the resulting date change skips the
            ' unsaved-edits check and reloads the grid for the next day.
            DateSelector.Value = DateSelector.Value.AddDays(1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every row, changed or not, and returns False only when invalid rows exist and the
    ''' user chooses to stop and fix them; callers then stay on the current date or keep the form
    ''' open.
    ''' </summary>
    Private Function ValuesSave() As Boolean
        Dim o_Tm As TimeEntry
        Dim i_Row As Integer
        Dim j_Id_aTm As Integer
        Dim c_Hours As Decimal
        Dim i_ErrorCount As Integer
        Dim o_Id_De As Integer
        Dim s_Date As String
        Dim c_Min As Decimal
        Dim b_Valid As Boolean

        Cursor.Current = Cursors.WaitCursor

        'loop through all of the values - save hours if not = 0
        i_ErrorCount = 0

        For i_Row = 0 To EntryGrid.Rows - 1
            'get id_atm
            j_Id_aTm = CType(EntryGrid.Row(i_Row).Cell(3).Text, Integer)

            'get o_Id_De
            o_Id_De = CType(EntryGrid.Row(i_Row).Cell(4).Text, Integer)
            ' A status of A_NotValid, set by ValuesVerify, rejects the row before the hours are
            ' examined.
            If o_Id_De = Status.A_NotValid Then
                b_Valid = False
            Else
                'test the hour value
                s_Date = EntryGrid.Row(i_Row).Cell(7).Text
                ' Blank hours count as zero and are valid; text that is not numeric or is above 24
                ' makes the row invalid.
                If s_Date.Length = 0 Then
                    c_Hours = 0
                    b_Valid = True
                Else
                    If IsNumeric(s_Date) Then
                        c_Hours = CDec(s_Date)
                        If c_Hours > 24 Then
                            b_Valid = False
                        Else
                            b_Valid = True
                        End If
                    Else
                        b_Valid = False
                    End If
                End If
            End If

            If b_Valid Then
                ' New rows with zero hours are skipped, so an untouched empty row creates no
                ' record.
                If j_Id_aTm = 0 Then 'this is a new record
                    If c_Hours <> 0 Then
                        o_Tm = New TimeEntry(CInt(EntryGrid.Row(i_Row).Cell(1).Text), ppTmMode.B_Mode)
                        s_Date = EntryGrid.Row(i_Row).Cell(5).Text    'punchin
                        c_Min = TGeneral.TimeAsMinutes(s_Date, mo_ClockOption)
                        s_Date = TGeneral.FormatFromMinutes(c_Min, ppTmClockOption.HoursMinutesSeconds)
                        ' The time is turned into minutes, re-formatted as hours-minutes-seconds
                        ' and cut at fixed offsets 0, 3 and 6; a formatted "08:30:00" gives
                        ' 8:30:00 on the selected date.
                        o_Tm.PunchIn = New Date(Me.DateSelector.Value.Year, Me.DateSelector.Value.Month, Me.DateSelector.Value.Day, CInt(s_Date.Substring(0, 2)), CInt(s_Date.Substring(3, 2)), CInt(s_Date.Substring(6, 2)))
                        s_Date = EntryGrid.Row(i_Row).Cell(6).Text    'punchout
                        c_Min = TGeneral.TimeAsMinutes(s_Date, mo_ClockOption)
                        s_Date = TGeneral.FormatFromMinutes(c_Min, ppTmClockOption.HoursMinutesSeconds)
                        o_Tm.PunchOut = New Date(Me.DateSelector.Value.Year, Me.DateSelector.Value.Month, Me.DateSelector.Value.Day, CInt(s_Date.Substring(0, 2)), CInt(s_Date.Substring(3, 2)), CInt(s_Date.Substring(6, 2)))
                        o_Tm.Hours = CDec(c_Hours)     'Hours
                        o_Tm.Save()
                        ' Storing the new id means a later save on the same grid updates this
                        ' record instead of inserting a second one.
                        EntryGrid.Row(i_Row).Cell(3).Text = CStr(o_Tm.Id)
                    End If
                Else
                    o_Tm = New TimeEntry(j_Id_aTm)
                    If c_Hours = 0 Then
                        ' Clearing the hours of an existing record marks it A_Inactive rather than
                        ' deleting it; its times and hours are left as they were.
                        o_Tm.Status = Status.A_Inactive
                    Else
                        s_Date = EntryGrid.Row(i_Row).Cell(5).Text    'punchin
                        c_Min = TGeneral.TimeAsMinutes(s_Date, mo_ClockOption)
                        s_Date = TGeneral.FormatFromMinutes(c_Min, ppTmClockOption.HoursMinutesSeconds)
                        o_Tm.PunchIn = New Date(Me.DateSelector.Value.Year, Me.DateSelector.Value.Month, Me.DateSelector.Value.Day, CInt(s_Date.Substring(0, 2)), CInt(s_Date.Substring(3, 2)), CInt(s_Date.Substring(6, 2)))
                        s_Date = EntryGrid.Row(i_Row).Cell(6).Text    'punchout
                        c_Min = TGeneral.TimeAsMinutes(s_Date, mo_ClockOption)
                        s_Date = TGeneral.FormatFromMinutes(c_Min, ppTmClockOption.HoursMinutesSeconds)
                        o_Tm.PunchOut = New Date(Me.DateSelector.Value.Year, Me.DateSelector.Value.Month, Me.DateSelector.Value.Day, CInt(s_Date.Substring(0, 2)), CInt(s_Date.Substring(3, 2)), CInt(s_Date.Substring(6, 2)))
                        o_Tm.Hours = CDec(c_Hours)
                    End If
                    o_Tm.Save()
                End If
            Else
                ' Invalid rows are counted and left unsaved; the loop carries on with the
                ' remaining rows.
                i_ErrorCount = i_ErrorCount + 1
            End If
        Next i_Row

        If i_ErrorCount > 0 Then
            s_Date = "Not all of the data was saved!  "
            If i_ErrorCount > 1 Then
                s_Date = s_Date & CStr(i_ErrorCount) & " employees had invalid data.  "
            Else
                s_Date = s_Date & "One employee had invalid data.  "
            End If
            s_Date = s_Date & "Do you want to stop and fix the data?"
            ' Yes keeps the flag set and returns False; No accepts the partial save, clears the
            ' flag and returns True even though the invalid rows were not written.
            If MessageBox.Show(s_Date, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                ValuesSave = False
            Else
                mb_ValuesUpdated = False
                ValuesSave = True
            End If
        Else
            mb_ValuesUpdated = False
            ValuesSave = True
        End If
    End Function

    ''' <summary>
    ''' Runs after each cell edit: normalises both time cells, colours bad or empty ones red,
    ''' computes the hours and stores a numeric status for ValuesSave plus the overall status text.
    ''' </summary>
    Private Sub ValuesVerify(ByVal arg_Row As Integer, ByVal arg_Col As Integer) Handles EntryGrid.EditComplete
        Dim b_PunchInOk As Boolean
        Dim b_PunchOutOk As Boolean

        Dim s_Time As String
        Dim s_TimeOut As String
        Dim c_PunchIn As Decimal
        Dim c_PunchOut As Decimal
        Dim o_aTmStatus(1) As Status

        'get punchin
        s_Time = EntryGrid.Row(arg_Row).Cell(5).Text.Trim
        If s_Time.Length > 0 AndAlso TimeIsValid(s_Time, mo_ClockOption) Then
            b_PunchInOk = True
            c_PunchIn = TimeAsMinutes(s_Time, mo_ClockOption)
            EntryGrid.Row(arg_Row).Cell(5).ForeColor = SystemColors.ControlText
            ' Re-writes the accepted entry in the configured clock format, so later parsing in
            ' ValuesSave sees one consistent layout.
            EntryGrid.Row(arg_Row).Cell(5).Text = FormatFromMinutes(c_PunchIn, mo_ClockOption)
        Else
            EntryGrid.Row(arg_Row).Cell(5).ForeColor = Color.Red
            b_PunchInOk = False
        End If

        'get punchout
        s_TimeOut = EntryGrid.Row(arg_Row).Cell(6).Text.Trim
        If s_TimeOut.Length > 0 AndAlso TimeIsValid(s_TimeOut, mo_ClockOption) Then
            b_PunchOutOk = True
            c_PunchOut = TimeAsMinutes(s_TimeOut, mo_ClockOption)
            EntryGrid.Row(arg_Row).Cell(6).ForeColor = SystemColors.ControlText
            EntryGrid.Row(arg_Row).Cell(6).Text = FormatFromMinutes(c_PunchOut, mo_ClockOption)
        Else
            EntryGrid.Row(arg_Row).Cell(6).ForeColor = Color.Red
            b_PunchOutOk = False
        End If

        If b_PunchInOk And b_PunchOutOk Then
            o_aTmStatus(1) = Status.A_Active
            ' Hours come from HoursFromTimes using both the clock and round options, shown with
            ' exactly two decimals.
            EntryGrid.Row(arg_Row).Cell(7).Text = Format(TGeneral.HoursFromTimes(c_PunchIn, c_PunchOut, mo_ClockOption, mo_RoundOption), "0.00")
        Else
            ' Both cells empty is a valid blank row; its hours are cleared so ValuesSave treats it
            ' as zero.
            If s_Time.Length = 0 And s_TimeOut.Length = 0 Then  'no value has been entered
                o_aTmStatus(1) = Status.A_Blank
                EntryGrid.Row(arg_Row).Cell(7).Text = ""
            Else
                ' A valid punch-in with an empty punch-out, just entered in column 5, is accepted
                ' as A_None, a row still waiting for its punch-out; any other partial entry is
                ' A_NotValid and blocks that row's save.
                If arg_Col = 5 Then
                    If b_PunchInOk = True And s_TimeOut.Length = 0 Then
                        o_aTmStatus(1) = Status.A_None
                        EntryGrid.Row(arg_Row).Cell(7).Text = ""
                    Else
                        o_aTmStatus(1) = Status.A_NotValid
                        EntryGrid.Row(arg_Row).Cell(7).Text = ""
                    End If
                ElseIf arg_Col = 6 Then
                    o_aTmStatus(1) = Status.A_NotValid
                    EntryGrid.Row(arg_Row).Cell(7).Text = ""
                End If
            End If
        End If

        ' Stored as the enum's integer so ValuesSave can convert it back with CType and compare
        ' with A_NotValid.
        EntryGrid.Row(arg_Row).Cell(4).Text = CInt(o_aTmStatus(1)).ToString

        EntryGrid.Row(arg_Row).Cell(0).Text = TGeneral.GetOverallStatus(o_aTmStatus)
        ' Only the exact text "ERROR" from GetOverallStatus turns the Status cell red.
        If EntryGrid.Row(arg_Row).Cell(0).Text = "ERROR" Then
            EntryGrid.Row(arg_Row).Cell(0).ForeColor = Color.Red
        Else
            EntryGrid.Row(arg_Row).Cell(0).ForeColor = SystemColors.ControlText
        End If

        EntryGrid.Refresh()
    End Sub

    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        ' Same save-then-move pattern as the Save and Next button, one day back; the save prompt
        ' decides whether the date changes at all.
        If ValuesSave() = True Then
            DateSelector.Value = DateSelector.Value.AddDays(-1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If
    End Sub

    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If ValuesSave() = True Then
            DateSelector.Value = DateSelector.Value.AddDays(1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If
    End Sub

#End Region

#Region " Grid Code "

    Private Sub grd_DataChanged() Handles EntryGrid.DataChanged
        ' Any grid edit marks the form dirty, which drives the close prompt and the date-change
        ' check.
        mb_ValuesUpdated = True
    End Sub

#End Region

#Region " Help "

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Removes this form's entry from the shared form stack once it has actually closed, not
        ' when closing is cancelled.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    Private Sub Form_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops default help processing from running as well as the
        ' topic shown here.
        hlpevent.Handled = True
        ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()
        ' The help button and the F1 request both open the same "Tm_ModeB" topic against the main
        ' form.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeB")
    End Sub

#End Region

End Class
End Namespace
