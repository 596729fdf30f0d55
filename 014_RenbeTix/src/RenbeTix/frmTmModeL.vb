' Shows a timesheet grid for one employee at a time, taken from the list given to the constructor.
' There is one row per day, starting at the date picker's value, and each day has two
' punch-in/punch-out pairs. LoadData fills the grid from aTm, grd_EditComplete checks typed times
' and recomputes hours and status, and SaveData writes each pair back through TimeEntry. The
' previous, next, save-next and save-close buttons all run SaveData first and act only when it
' returns True. m_b_DataChanged is set by grid edits and is read only when the date changes.
Option Strict On
Option Explicit On 

Imports dNet
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Controls

Namespace RenbeTix
''' <summary>
''' Grid columns are 0 overall status, 1 date and 2 weekday. Pair one uses 3–7 and pair two uses
''' 8–12, each laid out as hidden record id, hidden status, punch in, punch out and hours.
''' </summary>
Public Class frmTmModeL

    ''' <summary>
    ''' ao_EmAL must hold cListItem entries, and at least one, because LoadData reads
    ''' mo_EmAL(m_i_EmployeeIndex) starting at index 0.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo_EmAL = ao_EmAL
        ' Number of grid rows (days) per screen, defaulting to 5 when the company setting is
        ' absent. CInt throws if the stored setting is not numeric.
        m_i_DaysDisplayed = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Days Displayed", "5"))


    End Sub

    ''' <summary>
    ''' Set by grd_DataChanged and cleared by LoadData and by a SaveData that returns True; only
    ''' dtp_ValueChanged reads it.
    ''' </summary>
    Private m_b_DataChanged As Boolean = False
    ''' <summary>
    ''' Position in mo_EmAL of the employee on screen; the previous and next handlers keep it
    ''' between 0 and Count - 1.
    ''' </summary>
    Private m_i_EmployeeIndex As Integer
    ''' <summary>
    ''' Employee id from the current cListItem, used in the aTm query and as the owner of new
    ''' TimeEntry records.
    ''' </summary>
    Private m_i_IdEm As Integer
    ''' <summary>
    ''' First day shown. Row i is always m_d_StartDate plus i days, in both LoadData and SaveData.
    ''' </summary>
    Private m_d_StartDate As Date
    Private m_i_DaysDisplayed As Integer

    ''' <summary>
    ''' Clock and round options are read once on load and used for every time parse, format and
    ''' hours calculation.
    ''' </summary>
    Private m_e_ClockOption As ppTmClockOption
    Private m_e_RoundOption As ppTmRoundOption

    Private mo_EmAL As ArrayList

    Private Sub frmTimeEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Img As System.Drawing.Bitmap

        'Start the datagrid.
        Me.grd.Clear()
        ' Widths are fractions of the grid's current width, so the visible columns scale with the
        ' form. The six time and hours columns share one fraction.
        Me.grd.Column(0).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(0).Text = "Status"
        Me.grd.Column(1).Width = CInt(Me.grd.Width * 0.15780998389694043)
        Me.grd.Column(1).Text = "Date"
        Me.grd.Column(2).Width = CInt(Me.grd.Width * 0.15619967793880837)
        Me.grd.Column(2).Text = "Day"
        ' Zero width hides the id and status columns (3, 4, 8, 9) while keeping their text for
        ' SaveData and grd_EditComplete.
        Me.grd.Column(3).Width = 0
        Me.grd.Column(4).Width = 0
        Me.grd.Column(5).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(5).Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.grd.Column(5).Text = "Punch In"
        Me.grd.Column(6).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(6).Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.grd.Column(6).Text = "Punch Out"
        Me.grd.Column(7).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(7).Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.grd.Column(7).Text = "Hours"
        Me.grd.Column(8).Width = 0
        Me.grd.Column(9).Width = 0
        Me.grd.Column(10).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(10).Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.grd.Column(10).Text = "Punch In"
        Me.grd.Column(11).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(11).Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.grd.Column(11).Text = "Punch Out"
        Me.grd.Column(12).Width = CInt(Me.grd.Width * 0.09339774557165861)
        Me.grd.Column(12).Alignment = System.Drawing.ContentAlignment.MiddleRight
        Me.grd.Column(12).Text = "Hours"
        Me.grd.ColumnCalc()

        'Get the clock and round options.
        m_e_ClockOption = CType(CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Clock Option", CStr(1))), TGeneral.ppTmClockOption)
        m_e_RoundOption = CType(CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Round Option", CStr(1))), TGeneral.ppTmRoundOption)

        'Draw the buttons.
        lo_Img = New Drawing.Bitmap(Me.btnLeft.Image)
        ' The button images are copied into new bitmaps so white can be made transparent before
        ' being put back on the buttons.
        lo_Img.MakeTransparent(Color.White)
        Me.btnLeft.Image = lo_Img
        lo_Img = New Drawing.Bitmap(Me.btnRight.Image)
        lo_Img.MakeTransparent(Color.White)
        Me.btnRight.Image = lo_Img

        'Start with the first employee.
        Me.grd.Rows = m_i_DaysDisplayed
        m_b_DataChanged = False
        m_i_EmployeeIndex = 0
        ' With 5 days displayed this sets the picker to today minus 4, so the rows run from four
        ' days ago up to today. A change of Value raises dtp_ValueChanged, which sets
        ' m_d_StartDate and calls LoadData.
        Me.dtp.Value = Today.AddDays(-(m_i_DaysDisplayed - 1))

    End Sub

    Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged

        Dim lb_Continue As Boolean

        'Get the answer from the user, if appropriate.
        lb_Continue = True
        ' Only a Yes answer moves to the new date. With any other answer m_d_StartDate, the grid
        ' and the picker stay as they were.
        If m_b_DataChanged Then
            ' Answering Yes saves through SaveData. If SaveData returns False because the user
            ' chose to fix the data, the date change is abandoned too.
            If MessageBox.Show("Do you want to save the current data?", "Save Current Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                lb_Continue = False
            ElseIf Not SaveData() Then
                lb_Continue = False
            End If
        End If

        'Change the date.
        If lb_Continue Then
            ' m_d_StartDate is updated before LoadData because LoadData and SaveData derive every
            ' row's date from it.
            m_d_StartDate = Me.dtp.Value
            LoadData()
            Me.grd.EnterAtBottom = False
            Me.grd.Focus()
        Else
            ' Putting the picker back to the old start date keeps the displayed grid and the
            ' picker's date in step.
            Me.dtp.Value = m_d_StartDate
        End If

    End Sub

    ''' <summary>
    ''' Runs on every close, whichever button caused it, and removes the top entry from the shared
    ''' form stack.
    ''' </summary>
    Private Sub frmTimeEntry_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'Trace.
        Reports.AppState.FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid for the current employee and m_d_StartDate by running one aTm query
    ''' per day. It then sets the navigation buttons and the position label, and clears
    ''' m_b_DataChanged.
    ''' </summary>
    Private Sub LoadData()

        Dim li_Entry As Integer
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim li_Day As Integer
        Dim ld_Date, ld_FromDate, ld_ToDate As Date
        Dim lae_StatusArray(2) As Status

        'Change to the hour glass cursor.
        Cursor.Current = Cursors.WaitCursor

        'Create the command object.
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = Reports.AppState.Company.Connection

        'Load the employee.
        With CType(mo_EmAL(m_i_EmployeeIndex), cListItem)
            Me.txtEmployee.Text = .Display
            m_i_IdEm = .Id
        End With
        ' Clear and re-set the row count so no values from the previous employee or date range
        ' remain.
        Me.grd.Clear()
        Me.grd.Rows = m_i_DaysDisplayed

        'Load each day for the employee.
        For li_Day = 0 To m_i_DaysDisplayed - 1

            'Determine the range of dates.
            ld_Date = m_d_StartDate.AddDays(li_Day)
            ' The day runs from 00:00:00 to 23:59:59. BETWEEN is inclusive at both ends, so only
            ' punch-ins on this calendar day match.
            ld_FromDate = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, 0, 0, 0)
            ld_ToDate = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, 23, 59, 59)

            'Retrieve the times for the day.
            lo_Cmd.CommandText = "SELECT * FROM aTm WHERE EntryMode = ? AND IdEm = ? AND PunchIn BETWEEN ? AND ?"
            ' OleDb matches ? placeholders by position, not by name. The Add calls must therefore
            ' stay in the same order as the ? marks in the SQL text.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.Add("EntryMode", OleDb.OleDbType.Integer).Value = 114
            lo_Cmd.Parameters.Add("IdEm", OleDb.OleDbType.Integer).Value = m_i_IdEm
            lo_Cmd.Parameters.Add("FromDate", OleDb.OleDbType.Date).Value = ld_FromDate
            lo_Cmd.Parameters.Add("ToDate", OleDb.OleDbType.Date).Value = ld_ToDate
            ' One reader is opened per day and closed below before the next day's ExecuteReader
            ' runs on the same connection.
            lo_Reader = lo_Cmd.ExecuteReader

            'Populate the columns.
            lae_StatusArray(1) = CType(0, Status)
            Me.grd.Row(li_Day).Cell(1).Text = Format(ld_Date, Reports.AppState.Company.DateFormat)
            Me.grd.Row(li_Day).Cell(2).Text = ld_Date.DayOfWeek.ToString
            Me.grd.Row(li_Day).Cell(3).Text = "0" 'Id.
            Me.grd.Row(li_Day).Cell(4).Text = CStr(0) 'Status.
            Me.grd.Row(li_Day).Cell(5).ForeColor = SystemColors.ControlText
            Me.grd.Row(li_Day).Cell(5).EditStatus = EditStatus.Free
            Me.grd.Row(li_Day).Cell(5).Text = ""
            Me.grd.Row(li_Day).Cell(6).ForeColor = SystemColors.ControlText
            Me.grd.Row(li_Day).Cell(6).EditStatus = EditStatus.Free
            Me.grd.Row(li_Day).Cell(6).Text = ""
            Me.grd.Row(li_Day).Cell(7).ForeColor = SystemColors.ControlText
            Me.grd.Row(li_Day).Cell(7).Text = ""
            lae_StatusArray(2) = CType(0, Status)
            Me.grd.Row(li_Day).Cell(8).Text = "0" 'Id.
            Me.grd.Row(li_Day).Cell(9).Text = CStr(0) 'Status.
            Me.grd.Row(li_Day).Cell(10).ForeColor = SystemColors.ControlText
            Me.grd.Row(li_Day).Cell(10).EditStatus = EditStatus.Free
            Me.grd.Row(li_Day).Cell(10).Text = ""
            Me.grd.Row(li_Day).Cell(11).ForeColor = SystemColors.ControlText
            Me.grd.Row(li_Day).Cell(11).EditStatus = EditStatus.Free
            Me.grd.Row(li_Day).Cell(11).Text = ""
            Me.grd.Row(li_Day).Cell(12).ForeColor = SystemColors.ControlText
            Me.grd.Row(li_Day).Cell(12).Text = ""
            li_Entry = 0
            ' The first record of the day fills pair one (cells 3–7). Every later record goes to
            ' pair two (cells 8–12), so with three or more records the last one read is what pair
            ' two shows.
            While lo_Reader.Read

                If li_Entry = 0 Then
                    Me.grd.Row(li_Day).Cell(1).Text = Format(ld_Date, Reports.AppState.Company.DateFormat)
                    Me.grd.Row(li_Day).Cell(2).Text = ld_Date.DayOfWeek.ToString
                    Me.grd.Row(li_Day).Cell(3).Text = CStr(lo_Reader("Id"))
                    ' An Approved record keeps normal colour and editable punch cells. Any other
                    ' stored status is shown as Draft, with grey, locked punch cells.
                    If CType(lo_Reader("Status"), Status) = Status.Approved Then
                        lae_StatusArray(1) = Status.Approved
                        Me.grd.Row(li_Day).Cell(4).Text = CStr(CInt(Status.Approved))
                        Me.grd.Row(li_Day).Cell(5).ForeColor = SystemColors.ControlText
                        Me.grd.Row(li_Day).Cell(5).EditStatus = EditStatus.Free
                        Me.grd.Row(li_Day).Cell(6).ForeColor = SystemColors.ControlText
                        Me.grd.Row(li_Day).Cell(6).EditStatus = EditStatus.Free
                    Else
                        lae_StatusArray(1) = Status.Draft
                        Me.grd.Row(li_Day).Cell(4).Text = CStr(CInt(Status.Draft))
                        Me.grd.Row(li_Day).Cell(5).ForeColor = Color.Gray
                        Me.grd.Row(li_Day).Cell(5).EditStatus = EditStatus.Locked
                        Me.grd.Row(li_Day).Cell(6).ForeColor = Color.Gray
                        Me.grd.Row(li_Day).Cell(6).EditStatus = EditStatus.Locked
                    End If
                    ' The stored punch times are reformatted in the configured clock option so
                    ' grd_EditComplete and SaveData can parse them back the same way.
                    Me.grd.Row(li_Day).Cell(5).Text = FormatFromDate(CDate(lo_Reader("PunchIn")), m_e_ClockOption)
                    Me.grd.Row(li_Day).Cell(6).Text = FormatFromDate(CDate(lo_Reader("PunchOut")), m_e_ClockOption)
                    Me.grd.Row(li_Day).Cell(7).Text = Format(lo_Reader("Hours"), "0.00####")
                Else
                    Me.grd.Row(li_Day).Cell(8).Text = CStr(lo_Reader("Id"))
                    If CType(lo_Reader("Status"), Status) = Status.Approved Then
                        lae_StatusArray(2) = Status.Approved
                        Me.grd.Row(li_Day).Cell(9).Text = CStr(CInt(Status.Approved))
                        Me.grd.Row(li_Day).Cell(10).ForeColor = SystemColors.ControlText
                        Me.grd.Row(li_Day).Cell(10).EditStatus = EditStatus.Free
                        Me.grd.Row(li_Day).Cell(11).ForeColor = SystemColors.ControlText
                        Me.grd.Row(li_Day).Cell(11).EditStatus = EditStatus.Free
                    Else
                        lae_StatusArray(2) = Status.Draft
                        Me.grd.Row(li_Day).Cell(9).Text = CStr(CInt(Status.Draft))
                        Me.grd.Row(li_Day).Cell(10).ForeColor = Color.Gray
                        Me.grd.Row(li_Day).Cell(10).EditStatus = EditStatus.Locked
                        Me.grd.Row(li_Day).Cell(11).ForeColor = Color.Gray
                        Me.grd.Row(li_Day).Cell(11).EditStatus = EditStatus.Locked
                    End If
                    Me.grd.Row(li_Day).Cell(10).Text = FormatFromDate(CDate(lo_Reader("PunchIn")), m_e_ClockOption)
                    Me.grd.Row(li_Day).Cell(11).Text = FormatFromDate(CDate(lo_Reader("PunchOut")), m_e_ClockOption)
                    Me.grd.Row(li_Day).Cell(12).Text = Format(lo_Reader("Hours"), "0.00####")
                End If
                li_Entry += 1
            End While
            lo_Reader.Close()

            'Assign the status.
            Me.grd.Row(li_Day).Cell(0).Text = GetOverallStatus(lae_StatusArray)
        Next

        Me.grd.Refresh()

        'Enable and disable the buttons.
        If m_i_EmployeeIndex = 0 Then
            Me.btnLeft.Enabled = False
        Else
            Me.btnLeft.Enabled = True
        End If
        If m_i_EmployeeIndex >= (mo_EmAL.Count - 1) Then
            Me.btnRight.Enabled = False
            Me.btnSaveNext.Enabled = False
        Else
            Me.btnRight.Enabled = True
            Me.btnSaveNext.Enabled = True
        End If

        'Display the employee position (X of Y).
        Me.lblIndex.Text = CStr(m_i_EmployeeIndex + 1) & " of " & CStr(mo_EmAL.Count)

        'Change back to the default cursor.
        Cursor.Current = Cursors.Default

        'Reset the data changed flag.
        m_b_DataChanged = False

    End Sub

    ''' <summary>
    ''' Handles both btnRight and btnSaveNext. SaveData runs even when nothing was edited, and the
    ''' index moves only if it returns True.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click

        If SaveData() Then
            m_i_EmployeeIndex = m_i_EmployeeIndex + 1
            ' Clamping keeps the index valid for LoadData, which then reloads the same last
            ' employee.
            If m_i_EmployeeIndex > mo_EmAL.Count - 1 Then
                m_i_EmployeeIndex = mo_EmAL.Count - 1
                Beep()
            End If
            LoadData()
            Me.grd.EnterAtBottom = False
            Me.grd.Focus()
        End If

    End Sub

    Private Sub SaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click

        'Save the data on the screen.
        If SaveData() Then
            ' The form closes when every pair was saved, or when the user chose to skip the
            ' invalid ones.
            Me.Close()
        End If

    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Closes without calling SaveData and without asking, so unsaved edits are dropped.
        Me.Close()

    End Sub

    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub
    Private Sub frmTimeEntry_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the default help processing, so F1 and the help button
        ' open the same topic.
        hlpevent.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeL")
    End Sub

    ''' <summary>
    ''' Walks every row and handles pair one and then pair two, checking the hidden status and the
    ''' hours cell. Each valid pair is saved at once, so valid pairs are written even if the user
    ''' then chooses to stop. li_Errors counts invalid pairs, so one day with both pairs invalid
    ''' adds two.
    ''' </summary>
    Private Function SaveData() As Boolean
        'Return True if the data was saved successfully.

        Dim lb_Valid1 As Boolean
        Dim li_Count, li_Id, li_Errors As Integer
        Dim lde_Hours, lde_Minutes As Decimal
        Dim ld_Date As Date
        Dim lo_Tm As TimeEntry
        Dim lb_Return As Boolean
        Dim ls_Hours As String

        'Change to the hour glass cursor.
        Cursor.Current = Cursors.WaitCursor

        'Validate each cell.
        For li_Count = 0 To Me.grd.Rows - 1
            ld_Date = m_d_StartDate.AddDays(li_Count)

            'TIME IN 1.
            If CInt(Me.grd.Row(li_Count).Cell(4).Text) = 13 Then
                lb_Valid1 = False
            ElseIf Me.grd.Row(li_Count).Cell(7).Text.Length = 0 Then
                lde_Hours = 0D
                lb_Valid1 = True
            ElseIf IsNumeric(Me.grd.Row(li_Count).Cell(7).Text) Then
                lde_Hours = CDec(Me.grd.Row(li_Count).Cell(7).Text)
                If lde_Hours > 24 Then
                    lb_Valid1 = False
                Else
                    lb_Valid1 = True
                End If
            Else
                lb_Valid1 = False
            End If

            'Save 1.
            If lb_Valid1 Then
                ' Id 0 means the pair has no aTm record yet. A new record is created only when the
                ' hours are nonzero, so an empty new pair writes nothing.
                li_Id = CInt(Me.grd.Row(li_Count).Cell(3).Text)
                If li_Id = 0 Then
                    If lde_Hours <> 0 Then
                        lo_Tm = New TimeEntry(m_i_IdEm, ppTmMode.L_Mode)
                        With lo_Tm
                            ls_Hours = Me.grd.Row(li_Count).Cell(5).Text
                            lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                            ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                            ' Punch text is converted to minutes and then re-formatted as hours,
                            ' minutes and seconds. The fixed Substring positions 0, 3 and 6 assume
                            ' a two-digit layout: for example "08:30:00" gives 8, 30 and 0,
                            ' combined with the row's date.
                            .PunchIn = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                            ls_Hours = Me.grd.Row(li_Count).Cell(6).Text
                            lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                            ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                            .PunchOut = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                            .Hours = lde_Hours
                            .Save()
                        End With
                        ' The pair now holds its record's id, so saving again after "stop and fix the data"
                        ' changes that record instead of adding the time a second time.
                        Me.grd.Row(li_Count).Cell(3).Text = CStr(lo_Tm.Id)
                    End If
                Else
                    ' Existing record: zero hours marks it Deleted, otherwise its punch times and
                    ' hours are replaced. It is saved in both cases.
                    lo_Tm = New TimeEntry(li_Id)
                    If lde_Hours = 0D Then
                        lo_Tm.Status = Status.Deleted
                        ' The pair has no record now, so times typed in again after "stop and fix
                        ' the data" are added as a new record instead of lost.
                        Me.grd.Row(li_Count).Cell(3).Text = "0"
                    Else
                        ls_Hours = Me.grd.Row(li_Count).Cell(5).Text
                        lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                        ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                        ls_Hours = Me.grd.Row(li_Count).Cell(6).Text
                        lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                        ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                        lo_Tm.Hours = lde_Hours
                    End If
                    ' Existing records are saved on every call, even when the user did not edit
                    ' that pair.
                    lo_Tm.Save()
                End If
            Else
                ' An invalid pair is left unsaved and its id cell is not changed.
                li_Errors += 1
            End If

            'TIME IN 2.
            If CInt(Me.grd.Row(li_Count).Cell(9).Text) = 13 Then
                lb_Valid1 = False
            ElseIf Me.grd.Row(li_Count).Cell(12).Text.Length = 0 Then
                lde_Hours = 0D
                lb_Valid1 = True
            ElseIf IsNumeric(Me.grd.Row(li_Count).Cell(12).Text) Then
                lde_Hours = CDec(Me.grd.Row(li_Count).Cell(12).Text)
                If lde_Hours > 24 Then
                    lb_Valid1 = False
                Else
                    lb_Valid1 = True
                End If
            Else
                lb_Valid1 = False
            End If

            'Save 2.
            If lb_Valid1 Then
                li_Id = CInt(Me.grd.Row(li_Count).Cell(8).Text)
                If li_Id = 0 Then
                    If lde_Hours <> 0 Then
                        lo_Tm = New TimeEntry(m_i_IdEm, ppTmMode.L_Mode)
                        With lo_Tm
                            ls_Hours = Me.grd.Row(li_Count).Cell(10).Text
                            lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                            ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                            .PunchIn = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                            ls_Hours = Me.grd.Row(li_Count).Cell(11).Text
                            lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                            ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                            .PunchOut = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                            .Hours = lde_Hours
                            .Save()
                        End With
                        Me.grd.Row(li_Count).Cell(8).Text = CStr(lo_Tm.Id)
                    End If
                Else
                    lo_Tm = New TimeEntry(li_Id)
                    If lde_Hours = 0D Then
                        lo_Tm.Status = Status.Deleted
                        ' Same id reset as pair one, for the pair-two id cell.
                        Me.grd.Row(li_Count).Cell(8).Text = "0"
                    Else
                        ls_Hours = Me.grd.Row(li_Count).Cell(10).Text
                        lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                        ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchIn = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                        ls_Hours = Me.grd.Row(li_Count).Cell(11).Text
                        lde_Minutes = TimeAsMinutes(ls_Hours, m_e_ClockOption)
                        ls_Hours = FormatFromMinutes(lde_Minutes, ppTmClockOption.HoursMinutesSeconds)
                        lo_Tm.PunchOut = New Date(ld_Date.Year, ld_Date.Month, ld_Date.Day, CInt(ls_Hours.Substring(0, 2)), CInt(ls_Hours.Substring(3, 2)), CInt(ls_Hours.Substring(6, 2)))
                        lo_Tm.Hours = lde_Hours
                    End If
                    lo_Tm.Save()
                End If
            Else
                li_Errors += 1
            End If

        Next

        'Did all data validate and save occur?
        If li_Errors > 0 Then
            ls_Hours = "Not all of the data was saved!  "
            If li_Errors > 1 Then
                ls_Hours &= CStr(li_Errors) & " dates had invalid data.   "
            Else
                ls_Hours &= "One date had invalid data.  "
            End If
            ls_Hours &= "Do you want to stop and fix the data?"
            If MessageBox.Show(ls_Hours, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                lb_Return = False
            Else
                m_b_DataChanged = False
                lb_Return = True
            End If
        Else
            m_b_DataChanged = False
            lb_Return = True
        End If

        Return lb_Return

    End Function

    ''' <summary>
    ''' Runs after a cell edit. For a punch column it re-checks both times of that pair, normalises
    ''' valid text, colours invalid text red, recomputes the hours and sets the pair's status. The
    ''' status cells and the overall status are always rewritten, even for other columns.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal row As Integer, ByVal col As Integer) Handles grd.EditComplete

        Dim lb_Valid1, lb_Valid2 As Boolean
        Dim lde_Hours1, lde_Hours2 As Decimal
        Dim lae_StatusArray(2) As Status
        Dim ls_Hours1, ls_Hours2 As String

        'Validate and process the time.
        lae_StatusArray(1) = CType(CInt(Me.grd.Row(row).Cell(4).Text), Status)
        lae_StatusArray(2) = CType(CInt(Me.grd.Row(row).Cell(9).Text), Status)
        If col = 5 Or col = 6 Then

            'Get and validate the time.
            ls_Hours1 = Me.grd.Row(row).Cell(5).Text.Trim
            ' Empty text fails this check too, so an empty punch cell turns red even though
            ' leaving both empty is accepted below.
            If ls_Hours1.Length > 0 AndAlso TimeIsValid(ls_Hours1, m_e_ClockOption) Then
                lb_Valid1 = True
                lde_Hours1 = TimeAsMinutes(ls_Hours1, m_e_ClockOption)
                Me.grd.Row(row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(row).Cell(5).Text = FormatFromMinutes(lde_Hours1, m_e_ClockOption)
            Else
                Me.grd.Row(row).Cell(5).ForeColor = Color.Red
                lb_Valid1 = False
            End If

            'Get and validate the time.
            ls_Hours2 = Me.grd.Row(row).Cell(6).Text.Trim
            If ls_Hours2.Length > 0 AndAlso TimeIsValid(ls_Hours2, m_e_ClockOption) Then
                lb_Valid2 = True
                lde_Hours2 = TimeAsMinutes(ls_Hours2, m_e_ClockOption)
                Me.grd.Row(row).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(row).Cell(6).Text = FormatFromMinutes(lde_Hours2, m_e_ClockOption)
            Else
                Me.grd.Row(row).Cell(6).ForeColor = Color.Red
                lb_Valid2 = False
            End If

            'Calculate the total hours.
            If lb_Valid1 = True And lb_Valid2 = True Then
                lae_StatusArray(1) = Status.Approved
                Me.grd.Row(row).Cell(7).Text = Format(HoursFromTimes(lde_Hours1, lde_Hours2, m_e_ClockOption, m_e_RoundOption), "0.00")
            ElseIf ls_Hours1.Length = 0 And ls_Hours2.Length = 0 Then
                lae_StatusArray(1) = Status.NA
                Me.grd.Row(row).Cell(7).Text = ""
            ElseIf col = 5 Then
                'User just changed the in time.
                If lb_Valid1 And ls_Hours2.Length = 0 Then
                    'Changed the first time.
                    lae_StatusArray(1) = CType(0, Status)
                    Me.grd.Row(row).Cell(7).Text = ""
                Else
                    ' Reached when the in time is invalid, or when it is valid but the out time
                    ' holds invalid text.
                    lae_StatusArray(1) = Status.Error
                    Me.grd.Row(row).Cell(7).Text = ""
                End If
            ElseIf col = 6 Then
                'User just changed the out time.
                    lae_StatusArray(1) = Status.Error
                    ' Editing the out time while either time is missing or invalid always gives
                    ' Error; unlike the in-time case, no waiting state is used.
                    Me.grd.Row(row).Cell(7).Text = ""
            End If

            'Processes the time.
        ElseIf col = 10 Or col = 11 Then

            'Get and validate the time.
            ls_Hours1 = Me.grd.Row(row).Cell(10).Text.Trim
            ' Pair two repeats the pair-one rules with cells 10, 11 and 12 and status element 2.
            If ls_Hours1.Length > 0 AndAlso TimeIsValid(ls_Hours1, m_e_ClockOption) Then
                lb_Valid1 = True
                lde_Hours1 = TimeAsMinutes(ls_Hours1, m_e_ClockOption)
                Me.grd.Row(row).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(row).Cell(10).Text = FormatFromMinutes(lde_Hours1, m_e_ClockOption)
            Else
                Me.grd.Row(row).Cell(10).ForeColor = Color.Red
                lb_Valid1 = False
            End If

            'Get and validate the time.
            ls_Hours2 = Me.grd.Row(row).Cell(11).Text.Trim
            If ls_Hours2.Length > 0 AndAlso TimeIsValid(ls_Hours2, m_e_ClockOption) Then
                lb_Valid2 = True
                lde_Hours2 = TimeAsMinutes(ls_Hours2, m_e_ClockOption)
                Me.grd.Row(row).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
                Me.grd.Row(row).Cell(11).Text = FormatFromMinutes(lde_Hours2, m_e_ClockOption)
            Else
                Me.grd.Row(row).Cell(11).ForeColor = Color.Red
                lb_Valid2 = False
            End If

            'Calculate the total hours.
            If lb_Valid1 = True And lb_Valid2 = True Then
                lae_StatusArray(2) = Status.Approved
                Me.grd.Row(row).Cell(12).Text = Format(HoursFromTimes(lde_Hours1, lde_Hours2, m_e_ClockOption, m_e_RoundOption), "0.00")
            ElseIf ls_Hours1.Length = 0 And ls_Hours2.Length = 0 Then
                lae_StatusArray(2) = Status.NA
                Me.grd.Row(row).Cell(12).Text = ""
            ElseIf col = 10 Then
                'User just changed the in time.
                If lb_Valid1 And ls_Hours2.Length = 0 Then
                    'Changed the first time.
                    lae_StatusArray(2) = CType(0, Status)
                    Me.grd.Row(row).Cell(12).Text = ""
                Else
                    lae_StatusArray(2) = Status.Error
                    Me.grd.Row(row).Cell(12).Text = ""
                End If
            ElseIf col = 11 Then
                'User just changed the out time.
                    lae_StatusArray(2) = Status.Error
                    Me.grd.Row(row).Cell(12).Text = ""
            End If

        End If

        'Save the array.
        Me.grd.Row(row).Cell(4).Text = CStr(CInt(lae_StatusArray(1)))
        Me.grd.Row(row).Cell(9).Text = CStr(CInt(lae_StatusArray(2)))
        Me.grd.Row(row).Cell(0).Text = GetOverallStatus(lae_StatusArray)
        ' Only the "ERROR" text is shown in red; every other overall status uses the normal text
        ' colour.
        If Me.grd.Row(row).Cell(0).Text = "ERROR" Then
            Me.grd.Row(row).Cell(0).ForeColor = Color.Red
        Else
            Me.grd.Row(row).Cell(0).ForeColor = SystemColors.ControlText
        End If
        Me.grd.Refresh()

    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click

        ' Mirrors the next button: it saves first, moves back one employee, and clamps at 0 with a
        ' beep.
        If SaveData() Then
            m_i_EmployeeIndex = m_i_EmployeeIndex - 1
            If m_i_EmployeeIndex < 0 Then
                m_i_EmployeeIndex = 0
                Beep()
            End If
            LoadData()
            Me.grd.EnterAtBottom = False
            Me.grd.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Any grid change marks the screen dirty. Only the date picker checks this; the navigation and
    ''' save buttons run SaveData regardless.
    ''' </summary>
    Private Sub grd_DataChanged() Handles grd.DataChanged

        'Save the current status.
        m_b_DataChanged = True

    End Sub
End Class
End Namespace
