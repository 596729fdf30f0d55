' Shows a grid of employees against pay or count items for one chosen date, lets the user type an
' amount per cell, and saves each amount as a time entry stamped at midnight of that date. The
' constructor sizes the grid from the item list. FormatForm builds three columns per item (hidden
' record id, hidden status, visible amount), then sets the date, and the ValueChanged handler
' calls GetTimesheet to load that day's entries. EditComplete checks each typed amount and updates
' the row status, and Save inserts, updates or deletes records. The arrow and save buttons run
' Save first and act only when it returns True, while mf_Loading gates loading until the columns
' exist and mf_DataChange tracks unsaved edits across the handlers.
#Region " Imports "

Imports System.ComponentModel
Imports RenbeTix.Support.cEnum
Imports RenbeTix.General
Imports RenbeTix.Support
Imports RenbeTix.Data

#End Region ' Imports

Namespace RenbeTix

#Region " Form: Timesheet Entry for employee daily mode (D) "

Partial Public Class frmTmModeD

    ''' <summary>
    ''' Keeps the employee list and loads the item list, then sizes grid and form from the item
    ''' count; FormatForm, run on Load, depends on all three.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' We use a graphics object to calculate the screen scaling multiplier
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(Handle)
        ' A 96 DPI screen yields 1 and a 120 DPI screen yields 1.25; the widths set below are
        ' multiplied by this ratio.
        mf_kn_PixelsToTwips = g.DpiX / 96
        g.Dispose()

        mf_EmAL = ao_EmAL

        ' Get the column list
        mc_RpIc = Global.Reports.ReportItemBase.LoadRpItems(RpIdentifier.EmTm, True)

        ' Set the grid and form WIDTH
        Dim ln_Items As Integer = mc_RpIc.Count
        ' 280 scaled pixels for the fixed part plus 58 per item; at a ratio of 1.25 with 4 items,
        ' 350 + 290 = 640.
        EntryGrid.Width = CInt(280 * mf_kn_PixelsToTwips + ln_Items * 58 * mf_kn_PixelsToTwips)

        ' Never narrower than the button panel.
        If EntryGrid.Width < pnlSize.Width Then EntryGrid.Width = pnlSize.Width

        ' Three fixed columns (status, employee id, name) plus three per item, so 4 items give 15
        ' columns.
        EntryGrid.Columns = 3 + ln_Items * 3

        ' The form is 40 scaled pixels wider than the computed grid width, with a floor of the
        ' panel width plus 50.
        Me.Width = CInt(320 * mf_kn_PixelsToTwips + ln_Items * 58 * mf_kn_PixelsToTwips)

        If Me.Width < pnlSize.Width + 50 Then Me.Width = pnlSize.Width + 50

    End Sub

#  Region " Variables "

    ''' <summary>
    ''' Set by any grid edit; cleared after a load or a Save that goes on, and checked on close and
    ''' on date change.
    ''' </summary>
    Private mf_DataChange As Boolean = False
    ' This variable records the screen scaling multiplier as a single decimal number
    Private mf_kn_PixelsToTwips As Single
    ''' <summary>
    ''' False until FormatForm has built the columns; GetTimesheet exits at once while it is False.
    ''' </summary>
    Private mf_Loading As Boolean
    Private mf_ClockOption As TGeneral.ppTmClockOption
    Private mf_RoundOption As TGeneral.ppTmRoundOption
    Private mf_EmAL As ArrayList
    ''' <summary>
    ''' Grid row whose progress array is current; -1 means none, which forces a fresh array on the
    ''' next edit.
    ''' </summary>
    Private mf_CurRowIndex As Integer
    ''' <summary>
    ''' Date last loaded into the grid, passed to KeepsUnsavedEdits on the next date change.
    ''' </summary>
    Private mf_LoadedDate As Date
    ''' <summary>
    ''' Per-item status for the row being edited, indexed 1 to item count like mf_ModeAR.
    ''' </summary>
    Private mf_PregressStatus() As Status
    ''' <summary>
    ''' Entry mode per item, filled at indexes 1 to item count; index 0 is not used.
    ''' </summary>
    Private mf_ModeAR() As TGeneral.ppTmMode
    ''' <summary>
    ''' Report items in grid order; item k (1-based) owns columns 3k, 3k+1 and 3k+2.
    ''' </summary>
    Private mc_RpIc As New ArrayList
#  End Region ' Variables

    ''' <summary>
    ''' Runs on Load: lays out the three fixed columns and three per item, records each item's entry
    ''' mode, then enables loading and sets the date, which fills the rows.
    ''' </summary>
    Private Sub FormatForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Held False while columns are built, so GetTimesheet does
        ' nothing meanwhile.
        mf_Loading = False

        mf_CurRowIndex = -1

        EntryGrid.Clear()

        EntryGrid.Column(0).Width = CInt(60 * mf_kn_PixelsToTwips)
        EntryGrid.Column(0).Text = "Status"

        ' Column 1 holds the employee id that Save reads; it is kept hidden.
        EntryGrid.Column(1).Width = 0

        EntryGrid.Column(2).Width = CInt(200 * mf_kn_PixelsToTwips)
        EntryGrid.Column(2).Text = "Name"

        Dim ln_ColumnCounter As Integer = 0
        Dim ln_CoIncCounter As Integer = 0

        ' Sized to Count, giving indexes 0 to Count, so the 1-based counter below indexes it
        ' directly.
        ReDim mf_ModeAR(mc_RpIc.Count)

        ' The counter steps by 3 from 0, so the first item gets columns 3, 4 and 5 and the second
        ' 6, 7 and 8.
        For Each mo_Rp As clsRpItem In mc_RpIc
            ln_ColumnCounter += 3
            ln_CoIncCounter += 1

            ' The record id and status columns are hidden; only the amount column shows.
            EntryGrid.Column(ln_ColumnCounter).Width = 0
            EntryGrid.Column(ln_ColumnCounter + 1).Width = 0

            EntryGrid.Column(ln_ColumnCounter + 2).Width = CInt(58 * mf_kn_PixelsToTwips)
            EntryGrid.Column(ln_ColumnCounter + 2).Alignment = ContentAlignment.MiddleRight
            EntryGrid.Column(ln_ColumnCounter + 2).Text = mo_Rp.Abbreviation

            ' Any other family falls to DOther_Mode, which Save and EditComplete accept as any
            ' number.
            Select Case mo_Rp.Family
                Case RpItemFamily.DHourly
                    mf_ModeAR(ln_CoIncCounter) = TGeneral.ppTmMode.DHourly_Mode
                Case RpItemFamily.DPiece
                    mf_ModeAR(ln_CoIncCounter) = TGeneral.ppTmMode.DPiece_Mode
                Case RpItemFamily.DSales
                    mf_ModeAR(ln_CoIncCounter) = TGeneral.ppTmMode.DSales_Mode

                Case Else
                    mf_ModeAR(ln_CoIncCounter) = TGeneral.ppTmMode.DOther_Mode
            End Select
        Next

        EntryGrid.ColumnCalc()
        EntryGrid.Refresh()

        'Make the direction arrows transparent
        Dim lo_Bitmap As New System.Drawing.Bitmap(btnLeft.Image)
        lo_Bitmap.MakeTransparent(Color.White)
        btnLeft.Image = lo_Bitmap

        lo_Bitmap = New System.Drawing.Bitmap(btnRight.Image)
        lo_Bitmap.MakeTransparent(Color.White)
        btnRight.Image = lo_Bitmap

        ' Enabled only now, so the date change below reaches GetTimesheet with the columns in
        ' place and loads today's rows.
        mf_Loading = True
        DateSelector.Value = Now()

        cGen.SendTab()

        ' Cleared last so the form opens with no pending edits, whatever ran above.
        mf_DataChange = False

    End Sub

    ''' <summary>
    ''' The date moves back a day only when Save returns True, so a user who chose to fix invalid
    ''' data stays on the current day.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click

        If Save() Then
            DateSelector.Value = DateSelector.Value.AddDays(-1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same as the left arrow, one day forward.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click

        If Save() Then
            DateSelector.Value = DateSelector.Value.AddDays(1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Behaves exactly like the right arrow.
    ''' </summary>
    Private Sub btnSaveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click

        If Save() Then
            DateSelector.Value = DateSelector.Value.AddDays(1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If

    End Sub

    ''' <summary>
    ''' A successful Save clears mf_DataChange, so the Closing handler does not ask again.
    ''' </summary>
    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click

        If Save() Then
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving here; the Closing handler asks about any unsaved edits.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmTmModeC_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the request handled stops it from passing further up, so only this form's topic
        ' is shown.
        e.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGen.ShowHelpTopic(Global.Reports.AppState.MainForm, "Tm_ModeD")

    End Sub

    ''' <summary>
    ''' Asks only when edits are pending. No closes without saving, Cancel keeps the form open, and
    ''' Yes keeps it open when Save returns False because the user chose to fix invalid data.
    ''' </summary>
    Private Sub frmTmModeC_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If mf_DataChange Then

            Dim lo_Result As DialogResult = MessageBox.Show("Do you want to save the changes?", _
                                                            "Timesheet Data", _
                                                            MessageBoxButtons.YesNoCancel, _
                                                            MessageBoxIcon.Question)
            e.Cancel = False

            Select Case lo_Result

                Case DialogResult.No
                    e.Cancel = False

                Case DialogResult.Yes
                    e.Cancel = Not Save()

                Case DialogResult.Cancel
                    e.Cancel = True
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Walks every row and item cell, checks each amount by the item's mode, and inserts, updates
    ''' or deletes TimeEntry records; valid cells are saved even when other cells fail. Returns True
    ''' when nothing was invalid or the user declined to fix it, and False when the user chose to
    ''' stop and fix.
    ''' </summary>
    Private Function Save() As Boolean

        Cursor.Current = Cursors.WaitCursor

        Dim lf_DataIsValid As Boolean
        Dim ln_Hours As Decimal
        Dim ld_TimeOfDay As Date
        Dim lo_Tm As TimeEntry
        Dim ln_InvalidDataOnLines As Integer = 0
        Dim ln_Id As Integer
        Dim lf_Cancel As Boolean
        Dim ls_Message As String
        Dim lo_Mode As TGeneral.ppTmMode

        ' New entries get midnight of the selected day as both PunchIn and PunchOut, which falls
        ' inside the day range GetTimesheet queries.
        ld_TimeOfDay = New Date(DateSelector.Value.Year, _
                                DateSelector.Value.Month, _
                                DateSelector.Value.Day, 0, 0, 0)

        '       Start processing the data ---------------------------------------------------------
        For lr_Row As Integer = 0 To EntryGrid.Rows - 1

            For lr_Item As Integer = 1 To mc_RpIc.Count

                lo_Mode = mf_ModeAR(lr_Item)
                ' Column 3k holds the record id, "0" when the cell has no record yet; column 3k+2
                ' holds the typed amount.
                ln_Id = CInt(EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3).Text)
                ls_Message = EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3 + 2).Text

                ' An empty cell counts as zero, which deletes an existing record below or adds
                ' nothing.
                If ls_Message = "" Then
                    ln_Hours = 0
                    lf_DataIsValid = True

                ElseIf IsNumeric(ls_Message) Then
                    ' Same limits as EditComplete: hourly amounts must be 0 to 24, other modes
                    ' take any number including negatives; keep the two in step.
                    Select Case lo_Mode
                        Case TGeneral.ppTmMode.DHourly_Mode
                            ln_Hours = CDec(ls_Message)
                            If ln_Hours > 24 OrElse ln_Hours < 0 Then
                                lf_DataIsValid = False
                            Else
                                lf_DataIsValid = True
                            End If

                        Case TGeneral.ppTmMode.DPiece_Mode, _
                             TGeneral.ppTmMode.DSales_Mode, _
                             TGeneral.ppTmMode.DOther_Mode
                            ln_Hours = CDec(ls_Message)
                            lf_DataIsValid = True
                    End Select

                Else ' The data is not a number

                    ' Text such as "7h" is invalid and leaves any existing record untouched.
                    lf_DataIsValid = False

                End If

                If lf_DataIsValid Then

                    ' No record yet: a zero amount adds nothing, otherwise a new entry is created
                    ' for the employee id in column 1.
                    If ln_Id = 0 Then

                        Select Case lo_Mode

                            Case TGeneral.ppTmMode.DHourly_Mode
                                If ln_Hours <> 0 Then
                                    lo_Tm = New TimeEntry(CInt(EntryGrid.Row(lr_Row).Cell(1).Text), TGeneral.ppTmMode.DHourly_Mode)
                                    lo_Tm.PunchIn = ld_TimeOfDay
                                    lo_Tm.PunchOut = ld_TimeOfDay
                                    lo_Tm.IdCoInc = CType(mc_RpIc.Item(lr_Item - 1), clsRpItem).IdItem
                                    ' Only hourly entries get an IncType, chosen from the item's
                                    ' overtime flag.
                                    If clsCoInc.GetOvertime(lo_Tm.IdCoInc) Then
                                        lo_Tm.IncType = TGeneral.ppTmIncType.Overtime
                                    Else
                                        lo_Tm.IncType = TGeneral.ppTmIncType.Straight
                                    End If
                                    lo_Tm.Hours = ln_Hours
                                    lo_Tm.Save()
                                    ' The cell now holds its record's id, so saving again after "stop and fix the data"
                                    ' changes that record instead of adding the amount a second time.
                                    EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3).Text = CStr(lo_Tm.Id)
                                End If
                            Case TGeneral.ppTmMode.DPiece_Mode
                                If ln_Hours <> 0 Then
                                    lo_Tm = New TimeEntry(CInt(EntryGrid.Row(lr_Row).Cell(1).Text), TGeneral.ppTmMode.DPiece_Mode)
                                    lo_Tm.PunchIn = ld_TimeOfDay
                                    lo_Tm.PunchOut = ld_TimeOfDay
                                    lo_Tm.IdCoInc = CType(mc_RpIc.Item(lr_Item - 1), clsRpItem).IdItem
                                    lo_Tm.Hours = ln_Hours
                                    lo_Tm.Save()
                                    EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3).Text = CStr(lo_Tm.Id)
                                End If

                            Case TGeneral.ppTmMode.DSales_Mode
                                If ln_Hours <> 0 Then
                                    lo_Tm = New TimeEntry(CInt(EntryGrid.Row(lr_Row).Cell(1).Text), TGeneral.ppTmMode.DSales_Mode)
                                    lo_Tm.PunchIn = ld_TimeOfDay
                                    lo_Tm.PunchOut = ld_TimeOfDay
                                    lo_Tm.IdCoInc = CType(mc_RpIc.Item(lr_Item - 1), clsRpItem).IdItem
                                    lo_Tm.Hours = ln_Hours
                                    lo_Tm.Save()
                                    EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3).Text = CStr(lo_Tm.Id)
                                End If

                            Case TGeneral.ppTmMode.DOther_Mode
                                If ln_Hours <> 0 Then
                                    lo_Tm = New TimeEntry(CInt(EntryGrid.Row(lr_Row).Cell(1).Text), TGeneral.ppTmMode.DOther_Mode)
                                    lo_Tm.PunchIn = ld_TimeOfDay
                                    lo_Tm.PunchOut = ld_TimeOfDay
                                    lo_Tm.IdCoInc = CType(mc_RpIc.Item(lr_Item - 1), clsRpItem).IdItem
                                    lo_Tm.Hours = ln_Hours
                                    lo_Tm.Save()
                                    EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3).Text = CStr(lo_Tm.Id)
                                End If

                        End Select

                    Else

                        ' Existing record: loaded by id, then either marked deleted for a zero
                        ' amount or given the new amount; mode, date and IncType are not set here.
                        lo_Tm = New TimeEntry(ln_Id)

                        If ln_Hours = 0 Then
                            lo_Tm.Status = Status.Deleted
                            ' The cell has no record now, so an amount typed in again after "stop
                            ' and fix the data" is added as a new record instead of lost.
                            EntryGrid.Row(lr_Row).Cell(3 + (lr_Item - 1) * 3).Text = "0"
                        Else
                            lo_Tm.Hours = ln_Hours
                        End If

                        lo_Tm.Save()

                    End If

                Else ' The data was not valid

                    ' Counted once per invalid cell; the total picks the wording of the message
                    ' below.
                    ln_InvalidDataOnLines += 1

                End If

            Next lr_Item

        Next lr_Row
        '   ----------------------------- End of Processing the data -----------------------------

        Cursor.Current = Cursors.Default

        If ln_InvalidDataOnLines > 0 Then

            ls_Message = "Not all of the data was saved!  "

            ' A total of 3 reads "3 employees had invalid data."; a total of 1 uses the singular
            ' sentence.
            If ln_InvalidDataOnLines > 1 Then
                ls_Message &= ln_InvalidDataOnLines & " employees had invalid data.  "
            Else
                ls_Message &= "One employee had invalid data.  "
            End If

            ls_Message &= "Do you want to stop and fix the data?"

            ' Yes returns False, so callers stay on this day with mf_DataChange as it was; No
            ' drops the invalid cells and returns True.
            If MessageBox.Show(ls_Message, _
                               "Invalid Data", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                lf_Cancel = False
            Else
                mf_DataChange = False
                lf_Cancel = True
            End If

        Else
            mf_DataChange = False
            lf_Cancel = True
        End If

        ' True lets callers move on or close; False keeps them on the current data.
        Return lf_Cancel

    End Function

    Private Sub frmTmModeC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Removes the top entry of the shared form stack once this form has closed.
        Global.Reports.AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the selected day. Each employee in mf_EmAL gets one row, each item's
    ''' cells are first reset to no record, then they are filled from that employee's entries for
    ''' the day, and the row status comes from GetOverallStatus over the per-item statuses.
    ''' </summary>
    Private Sub GetTimesheet()

        Dim lo_SqlData As OleDb.OleDbDataReader
        Dim ln_ColumnBase As Integer
        Dim ld_FirstTimeOfDay As Date
        Dim ld_LastTimeOfDay As Date
        Dim la_Status() As Status
        Dim ln_Columns As Integer
        Dim ln_Rows As Integer
        Dim lo_Item As cListItem
        Dim lo_Rp As clsRpItem

        ' Stays off until FormatForm has built the columns. Date changes raised earlier, including
        ' the designer's initial Value, do not load rows.
        If Not mf_Loading Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        ' The day runs from 00:00:00 to 23:59:59, and BETWEEN includes both ends, so the midnight
        ' entries written by Save are found.
        ld_FirstTimeOfDay = New Date(DateSelector.Value.Year, _
                                     DateSelector.Value.Month, _
                                     DateSelector.Value.Day, 0, 0, 0)

        ld_LastTimeOfDay = New Date(DateSelector.Value.Year, _
                                    DateSelector.Value.Month, _
                                    DateSelector.Value.Day, 23, 59, 59)

        ln_Columns = mc_RpIc.Count
        ' Indexed by item Index, 1 to Count; reused for each employee once its entries are reset.
        ReDim la_Status(ln_Columns)
        ln_Rows = -1

        EntryGrid.Clear()
        mf_CurRowIndex = -1

        For Each lo_Item In mf_EmAL

            ln_Rows += 1
            ' The grid grows by one row per employee.
            EntryGrid.Rows = ln_Rows + 1

            EntryGrid.Row(ln_Rows).Cell(1).Text = lo_Item.Id.ToString
            EntryGrid.Row(ln_Rows).Cell(2).Text = lo_Item.Display

            ' Reads this employee's entries in the listed modes whose PunchIn falls within the
            ' day.
            Global.Reports.AppState.Session.Co.Cmd.CommandText = "SELECT * FROM aTm " & _
                                       "WHERE (EntryMode = 40" & _
                                       " OR EntryMode = 41" & _
                                       " OR EntryMode = 42" & _
                                       " OR EntryMOde = 43" & _
                                       ") " & _
                                       "AND IdEm = ?" & _
                                       " AND PunchIn BETWEEN ? AND ?"
            ' OleDb binds ? placeholders by position, not by name, so the values must be added in
            ' the order IdEm, first time, last time.
            Global.Reports.AppState.Session.Co.Cmd.Parameters.Clear()
            Global.Reports.AppState.Session.Co.Cmd.Parameters.AddWithValue("@IdEm", lo_Item.Id)
            Global.Reports.AppState.Session.Co.Cmd.Parameters.AddWithValue("@FirstTime", ld_FirstTimeOfDay)
            Global.Reports.AppState.Session.Co.Cmd.Parameters.AddWithValue("@LastTime", ld_LastTimeOfDay)

            lo_SqlData = Global.Reports.AppState.Session.Co.Cmd.ExecuteReader()

            ' Each item starts with no record (id "0") and must be edited, so items with no entry
            ' that day save as new records.
            For Each lo_Rp In mc_RpIc
                la_Status(lo_Rp.Index) = Status.Undefined
                ' Item Index must equal its 1-based position in mc_RpIc to reach the columns
                ' FormatForm labelled for it.
                ln_ColumnBase = 3 + (lo_Rp.Index - 1) * 3

                EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase).Text = "0"
                EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 1).Text = Status.Undefined
                EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).ForeColor = SystemColors.ControlText
                EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).EditStatus = EditStatus.MustEdit
            Next

            ' An active entry fills its column in black as MustEdit; any other status shows grey
            ' as Enabled. If several entries match one item, the last one read fills the cell.
            Do While lo_SqlData.Read
                For Each lo_Rp In mc_RpIc
                    If lo_Rp.IdItem = CType(lo_SqlData.Item("IdCoInc"), Integer) Then
                        ln_ColumnBase = 3 + (lo_Rp.Index - 1) * 3

                        If CType(lo_SqlData.Item("Status"), Integer) = Status.Active Then
                            la_Status(lo_Rp.Index) = Status.Active
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase).Text = lo_SqlData("Id")
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 1).Text = Status.Active
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).ForeColor = SystemColors.ControlText
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).EditStatus = EditStatus.MustEdit

                        Else
                            la_Status(lo_Rp.Index) = Status.Disabled
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase).Text = lo_SqlData("Id")
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 1).Text = Status.Disabled
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).ForeColor = Color.Gray
                            EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).EditStatus = EditStatus.Enabled
                        End If

                        ' Keeps at least two and at most six decimals: 7.5 shows as 7.50 and
                        ' 1.2345678 as 1.234568.
                        EntryGrid.Row(ln_Rows).Cell(ln_ColumnBase + 2).Text = Format(lo_SqlData("Hours"), "0.00####")

                    End If
                Next
            Loop

            ' Closed before the next employee's query reuses the shared command.
            lo_SqlData.Close()
            Global.Reports.AppState.Session.Co.Cmd.Parameters.Clear()
            EntryGrid.Row(ln_Rows).Cell(0).Text = TGeneral.GetOverallStatus(la_Status)
        Next

        EntryGrid.Refresh()

        Cursor.Current = Cursors.Default

        ' No changes were made to the grid
        mf_DataChange = False

    End Sub

    Private Sub DateSelector_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateSelector.Enter

        EntryGrid.EnterAtBottom = False

    End Sub

    ''' <summary>
    ''' Runs after each cell edit. It checks the amount with the same rules as Save, reformats or
    ''' colours it, stores the item's status in its hidden status column and refreshes the row's
    ''' overall status in column 0.
    ''' </summary>
    Private Sub EntryGrid_EditComplete(ByVal ai_Row As Integer, ByVal ai_Column As Integer) Handles EntryGrid.EditComplete

        Dim ls_Cell As String = ""

        ' Reset the Progress array when we move to a new grid row
        If mf_CurRowIndex <> ai_Row Then
            ' Only cells edited since the row was entered hold a status here; the others keep the
            ' array's default.
            ReDim mf_PregressStatus(mc_RpIc.Count)
            mf_CurRowIndex = ai_Row
        End If

        ' Get the data and complete any initial clean-up of the data
        If EntryGrid.Row(ai_Row).Cell(ai_Column).Text Is Nothing Then
            ls_Cell = ""
        Else
            ls_Cell = EntryGrid.Row(ai_Row).Cell(ai_Column).Text.Trim
        End If

        ' Maps the amount column back to its item: column 3k+2 gives 3k/3 = k, so column 5 is item
        ' 1 and column 8 is item 2.
        Dim ln_Index As Integer = CInt((ai_Column - 2) / 3)
        If ls_Cell = "" Then
            mf_PregressStatus(ln_Index) = Status.Empty
            EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).ForeColor = SystemColors.ControlText
        ElseIf IsNumeric(ls_Cell) Then
            Dim ln_Hours As Decimal = CDec(ls_Cell)
            Select Case mf_ModeAR(ln_Index)
                Case TGeneral.ppTmMode.DHourly_Mode
                    If ln_Hours > 24 OrElse ln_Hours < 0 Then
                        mf_PregressStatus(ln_Index) = Status.Invalid
                        EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).ForeColor = Color.Red
                    Else
                        mf_PregressStatus(ln_Index) = Status.Active
                        EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).ForeColor = SystemColors.ControlText
                        ' Rewritten in the stored format, so 8 shows as 8.00.
                        EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).Text = Format(ln_Hours, "0.00####")
                    End If

                Case Else
                    mf_PregressStatus(ln_Index) = Status.Active
                    EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).ForeColor = SystemColors.ControlText
                    EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).Text = Format(ln_Hours, "0.00####")

            End Select

        Else ' The entry is not a valid number
            mf_PregressStatus(ln_Index) = Status.Invalid
            EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 2).ForeColor = Color.Red
        End If

        ' The hidden column 3k+1 keeps the item's status.
        EntryGrid.Row(ai_Row).Cell(3 + (ln_Index - 1) * 3 + 1).Text = mf_PregressStatus(ln_Index)


        EntryGrid.Row(ai_Row).Cell(0).Text = TGeneral.GetOverallStatus(mf_PregressStatus)

        ' This code checks to see if the progress is an error and if it is, highlights it
        If EntryGrid.Row(ai_Row).Cell(0).Text = "ERROR" Then
            EntryGrid.Row(ai_Row).Cell(0).ForeColor = Color.Red
        Else
            EntryGrid.Row(ai_Row).Cell(0).ForeColor = SystemColors.ControlText
        End If

        EntryGrid.Refresh()

    End Sub

    Private Sub EntryGrid_DataChanged() Handles EntryGrid.DataChanged

        ' Any grid edit marks the data as unsaved for the close prompt and the date-change check.
        mf_DataChange = True

    End Sub

    ''' <summary>
    ''' Loads the grid for each new date, starting with the date FormatForm sets.
    ''' </summary>
    Private Sub DateSelector_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateSelector.ValueChanged

        ' With edits pending after load, KeepsUnsavedEdits gets the selector and the last loaded
        ' date; a True result returns early so the grid and its edits stay as they are.
        If mf_Loading AndAlso mf_DataChange AndAlso TGeneral.KeepsUnsavedEdits(DateSelector, mf_LoadedDate) Then Return

        DayOfWeekBox.Text = DateSelector.Value.DayOfWeek.ToString
        GetTimesheet()
        ' Cleared here too, since GetTimesheet exits early and clears nothing until FormatForm
        ' enables loading.
        mf_DataChange = False
        ' Recorded after the load so the next change is checked against the date shown.
        mf_LoadedDate = DateSelector.Value

    End Sub

End Class

#End Region ' Form: Timesheet Entry for employee daily mode (D)

End Namespace
