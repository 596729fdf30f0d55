' Shows a grid with one row per day and one value per pay item, for one employee at a time from a
' list, starting at a chosen date. The constructor sizes the form from the number of items. Load
' sets up the columns and each item's entry mode. Setting the start date then runs sb_Display,
' which reads each day's stored time entries into the grid. EditComplete checks each cell as it is
' finished and keeps the row's Status column current. fb_ProcessChanges writes every row back
' before the date, the employee or the form changes, using the hidden Id and status cells kept
' beside each value cell.
Option Explicit On 

Imports System.Data.OleDb 

Imports RenbeTix.TGeneral
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Each item k (counted from 1) owns three grid columns after the fixed Status, Date and Day
''' columns: 3k holds the stored record Id ("0" when there is none), 3k+1 holds the numeric Status,
''' and 3k+2 holds the editable value. For example, item 2 uses columns 6, 7 and 8, and every method
''' here finds cells with that arithmetic.
''' </summary>
Public Class frmTmModeG

#Region "Class Global Variables"

    ''' <summary>
    ''' Set to True by DataChanged and cleared after each display or completed save. Only the
    ''' start-date handler checks it; the navigation and save buttons always run fb_ProcessChanges.
    ''' </summary>
    Private wvl_SaveCount As Boolean
    Private wvl_SaveCountErr As Boolean

    ''' <summary>
    ''' Entry mode per item, indexed from 1 like the grid's item numbering, so slot 0 is never
    ''' filled.
    ''' </summary>
    Private wva_Mode() As ppTmMode
    ''' <summary>
    ''' Per-item status for the row being built or edited, also indexed from 1. GetOverallStatus
    ''' reads it to produce the row's Status column text.
    ''' </summary>
    Private wva_Status() As Status
    Private wvc_RpItemAL As New ArrayList
    ''' <summary>
    ''' Index into wvc_EmployeeAL, kept between 0 and Count - 1 by the navigation handlers.
    ''' </summary>
    Private wvi_CurEmployee As Integer
    ''' <summary>
    ''' Holds the current employee's Id (set in sb_Display) and is passed to every new TimeEntry
    ''' created on save.
    ''' </summary>
    Private wvi_CurPeriod As Integer
    ''' <summary>
    ''' Date of grid row 0; row r shows and saves the date wvk_StartDate + r days.
    ''' </summary>
    Private wvk_StartDate As Date
    Private wvc_EmployeeAL As ArrayList
    ''' <summary>
    ''' Rows shown per employee, read from the company setting with "5" as the default when it is
    ''' absent.
    ''' </summary>
    Private wvi_DayCount As Integer
    ''' <summary>
    ''' Screen scale factor: 120 DPI gives 1.25, and all pixel widths below are multiplied by it.
    ''' </summary>
    Private DpiAdjust As Single
#End Region

    ''' <summary>
    ''' ao_EmAL must hold cListItem entries, since sb_Display casts each one to read Display and Id.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim li_RowCount As Integer
        '======================================================================
        ' Compensate for the screen font size.
        '======================================================================
        Dim gr As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
        ' Layouts are given in pixels at 96 DPI, so the measured horizontal DPI over 96 scales
        ' them to the actual screen.
        Me.DpiAdjust = gr.DpiX / 96
        gr.Dispose()

        wvc_EmployeeAL = ao_EmAL
        wvc_RpItemAL = Reports.ReportItemBase.LoadRpItems(RpIdentifier.TimePayInclude, True)
        wvi_DayCount = CInt(Reports.AppState.Company.ReadSetting("Timesheet", "Type-2 Days Displayed", "5"))

        li_RowCount = wvc_RpItemAL.Count
        ' A fixed 280 px for the date columns plus 58 px per item. With 4 items at 96 DPI the grid
        ' is 280 + 232 = 512 px wide, but never narrower than pnlSize.
        EntryGrid.Width = 280 * DpiAdjust + (li_RowCount * 58 * DpiAdjust)
        If EntryGrid.Width < pnlSize.Width Then
            EntryGrid.Width = pnlSize.Width
        End If
        ' Three fixed columns plus three per item, so 4 items need 3 + 12 = 15 columns.
        EntryGrid.Columns = 3 + (li_RowCount * 3)
        ' The form gets 40 px more than the grid formula for its borders, but is never narrower
        ' than pnlSize plus 50.
        Me.Width = 320 * DpiAdjust + (li_RowCount * 58 * DpiAdjust)
        If Me.Width < pnlSize.Width + 50 Then
            Me.Width = pnlSize.Width + 50
        End If
    End Sub

#Region "Form/Controls Events"

    Private Sub frmTmModeG_load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '======================================================================
        ' Load all of the data we need for this form.  
        '======================================================================
        Dim lo_Img As Bitmap
        Dim lc_RpItem As clsRpItem
        Dim li_RpVbl As Integer
        Dim li_Seq As Integer

        '======================================================================
        ' Get the information for all of the period item
        ' that can put time onto a Timesheet.
        '======================================================================
        wvl_SaveCountErr = False

        ' The item list is read again here, and its count must match the column count set in the
        ' constructor, because each item writes to columns up to 3k+2.
        wvc_RpItemAL = Reports.ReportItemBase.LoadRpItems(RpIdentifier.TimePayInclude, True)
        '----------------------------------------------------------------------
        ' Initialize the grid.
        '----------------------------------------------------------------------
        EntryGrid.Clear()

        '======================================================================
        ' setup the columns for catergories
        ' Columns 0-2 - Date information
        ' then each Item has 3 columns
        ' the record Id, the status and the value
        '======================================================================
        EntryGrid.Column(0).Width = 60 * DpiAdjust
        EntryGrid.Column(0).Text = "Status"
        EntryGrid.Column(1).Width = 100 * DpiAdjust
        EntryGrid.Column(1).Text = "Date"
        EntryGrid.Column(2).Width = 100 * DpiAdjust
        EntryGrid.Column(2).Text = "Day"

        '======================================================================
        ' Read the Rate Items and Mode into ArrayList items for each
        ' column which  is an Item that holds the mode and the table field
        '======================================================================
        li_RpVbl = 0
        li_Seq = 0
        ' Sized Count so indexes 1..Count are usable, matching li_Seq, which starts at 1.
        ReDim wva_Mode(wvc_RpItemAL.Count)
        Dim lc_RpItemEnum As IEnumerator
        lc_RpItemEnum = wvc_RpItemAL.GetEnumerator
        Do While lc_RpItemEnum.MoveNext
            lc_RpItem = (CType(lc_RpItemEnum.Current, clsRpItem))
            ' li_RpVbl steps 3, 6, 9 and so on, giving the first of the item's three columns.
            li_RpVbl = li_RpVbl + 3
            li_Seq = li_Seq + 1
            ' The Id and status columns get zero width so they stay hidden but still carry data
            ' for saving and status checks.
            EntryGrid.Column(li_RpVbl).Width = 0
            EntryGrid.Column(li_RpVbl + 1).Width = 0
            EntryGrid.Column(li_RpVbl + 2).Width = 58 * DpiAdjust
            EntryGrid.Column(li_RpVbl + 2).Alignment = ContentAlignment.MiddleRight
            EntryGrid.Column(li_RpVbl + 2).Text = lc_RpItem.Abbreviation
            '------------------------------------------------------------------
            ' Set the Mode for the item
            '------------------------------------------------------------------
            Select Case lc_RpItem.Family
                Case RpItemFamily.Hourlyall
                    wva_Mode(li_Seq) = ppTmMode.GHourly_Mode
                Case RpItemFamily.PieceRate
                    wva_Mode(li_Seq) = ppTmMode.GPiece_Mode
                Case RpItemFamily.SalesCommission
                    wva_Mode(li_Seq) = ppTmMode.GSales_Mode
                Case Else
                    wva_Mode(li_Seq) = ppTmMode.GOther_Mode
            End Select
        Loop
        '----------------------------------------------------------------------
        ' Fix up the widths of the columns.
        '----------------------------------------------------------------------
        EntryGrid.ColumnCalc()
        EntryGrid.Refresh()
        '----------------------------------------------------------------------
        ' Set the images 
        '----------------------------------------------------------------------
        lo_Img = New Bitmap(btnLeft.Image)
        lo_Img.MakeTransparent(Color.White)
        btnLeft.Image = lo_Img
        lo_Img = New Bitmap(btnRight.Image)
        lo_Img.MakeTransparent(Color.White)
        btnRight.Image = lo_Img
        '----------------------------------------------------------------------
        EntryGrid.Rows = wvi_DayCount
        wvi_CurEmployee = 0
        ' The window ends on today: with 5 days the first row is today minus 4.
        StartDatePicker.Value = Today().AddDays(0 - (wvi_DayCount - 1))
        wvl_SaveCount = False

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid for the employee at wvi_CurEmployee with one database query per
    ''' displayed day, then updates the navigation buttons and the position label.
    ''' </summary>
    Private Sub sb_Display()
        '======================================================================
        ' Get all of the time for the current row and display it.
        '======================================================================
        Dim lc_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        Dim li_DateCnt As Integer
        Dim li_GridCol As Integer
        Dim ldt_PunchDate As Date
        Dim ldt_StartDay As Date
        Dim ldt_EndDay As Date
        Dim lc_Em As cListItem
        Dim li_Cnt As Integer
        Dim lc_RpItem As clsRpItem
        Dim lb_ItemFound() As Boolean

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        lc_Cmd.Connection = Reports.AppState.Company.Connection
        '----------------------------------------------------------------------
        ' Show the Employee for this row.
        '----------------------------------------------------------------------
        lc_Em = CType(wvc_EmployeeAL(wvi_CurEmployee), cListItem)
        txtEmployee.Text = lc_Em.Display
        wvi_CurPeriod = lc_Em.Id
        '----------------------------------------------------------------------
        ' Set the size of the status array list.
        '----------------------------------------------------------------------
        li_Cnt = wvc_RpItemAL.Count
        ' Sized so that each item's Index can be used directly as a subscript.
        ReDim wva_Status(li_Cnt)
        '----------------------------------------------------------------------
        ' Now go through each item for the employee
        '----------------------------------------------------------------------
        EntryGrid.Clear()
        EntryGrid.Rows = wvi_DayCount

        For li_DateCnt = 0 To wvi_DayCount - 1
            '------------------------------------------------------------------
            ' Get the date ranges and show the date on the display
            '------------------------------------------------------------------
            ldt_PunchDate = wvk_StartDate.AddDays(li_DateCnt)
            ' The start and end of the same calendar day. BETWEEN includes both ends, so any
            ' PunchIn from 00:00:00 through 23:59:59 on that date matches.
            ldt_StartDay = New DateTime(ldt_PunchDate.Year, ldt_PunchDate.Month, ldt_PunchDate.Day, 0, 0, 0)
            ldt_EndDay = New DateTime(ldt_PunchDate.Year, ldt_PunchDate.Month, ldt_PunchDate.Day, 23, 59, 59)

            lc_Cmd.CommandText = "SELECT * FROM aTm WHERE (EntryMode = " & CType(70, String) & _
                                                    " OR EntryMode = " & CType(71, String) & _
                                                    " OR EntryMode = " & CType(72, String) & _
                                                    " OR EntryMOde = " & CType(73, String) & _
                                                 ") AND IdEm = ?" & _
                                                 " AND PunchIn BETWEEN ? AND ?"
            ' OLE DB binds ? markers by position, not by name, so these three Adds must stay in
            ' the same order as IdEm, start and end in the SQL.
            lc_Cmd.Parameters.Clear()
            lc_Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = lc_Em.Id
            lc_Cmd.Parameters.Add("@StartDay", OleDbType.Date).Value = ldt_StartDay
            lc_Cmd.Parameters.Add("@EndDay", OleDbType.Date).Value = ldt_EndDay
            '------------------------------------------------------------------
            ' Set all of the rows.
            '------------------------------------------------------------------
            lo_Rdr = lc_Cmd.ExecuteReader
            ' Cleared for each day, so an item found on an earlier day is not treated as found on
            ' this one.
            ReDim lb_ItemFound(li_Cnt)
            EntryGrid.Row(li_DateCnt).Cell(1).Text = Format(ldt_PunchDate, Reports.AppState.Company.DateFormat)
            EntryGrid.Row(li_DateCnt).Cell(2).Text = ldt_PunchDate.DayOfWeek.ToString
            '------------------------------------------------------------------
            ' Start setting the day information that was found in the database
            '------------------------------------------------------------------
            If lo_Rdr.HasRows = False Then 'No day records found
                Dim lc_RpItemEnum As IEnumerator
                lc_RpItemEnum = wvc_RpItemAL.GetEnumerator
                Do While lc_RpItemEnum.MoveNext
                    lc_RpItem = (CType(lc_RpItemEnum.Current, clsRpItem))
                    wva_Status(lc_RpItem.Index) = 0
                    li_GridCol = 3 + ((lc_RpItem.Index - 1) * 3)
                    EntryGrid.Row(li_DateCnt).Cell(li_GridCol).Text = "0"
                    EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 1).Text = CType(Status.NotFound, String)
                    EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).ForeColor = System.Drawing.SystemColors.ControlText
                    EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).EditStatus = EditStatus.Editable
                Loop

            Else 'Records were found
                ' Each record is compared against all items. The matching item takes the record's
                ' Id, status and amount. Any item not yet matched on this day is set to NotFound,
                ' so every item has cell values after the first record. A later record for the
                ' same item overwrites the earlier one's cells.
                Do While lo_Rdr.Read
                    Dim lc_RpItemEnum As IEnumerator
                    lc_RpItemEnum = wvc_RpItemAL.GetEnumerator
                    Do While lc_RpItemEnum.MoveNext
                        lc_RpItem = (CType(lc_RpItemEnum.Current, clsRpItem))
                        '--------------------------------------------------------------
                        ' The column to set is based Item
                        '--------------------------------------------------------------
                        If lc_RpItem.IdItem = CType(lo_Rdr.Item("IdCoInc"), Integer) Then
                            li_GridCol = 3 + ((lc_RpItem.Index - 1) * 3)
                            lb_ItemFound(lc_RpItem.Index) = True
                            ' Only a record whose stored Status is Found stays editable. Any other
                            ' status is shown as Locked, greyed out and read-only, and
                            ' fb_ProcessChanges skips cells marked Locked.
                            If CType(lo_Rdr.Item("Status"), Status) = Status.Found Then
                                wva_Status(lc_RpItem.Index) = Status.Found
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol).Text = CType(lo_Rdr.Item("Id"), String)
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 1).Text = CType(Status.Found, String)
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).ForeColor = System.Drawing.SystemColors.ControlText
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).EditStatus = EditStatus.Editable
                            Else
                                wva_Status(lc_RpItem.Index) = Status.Locked
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol).Text = CType(lo_Rdr.Item("Id"), String)
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 1).Text = CType(Status.Locked, String)
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).ForeColor = System.Drawing.Color.Gray
                                EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).EditStatus = EditStatus.ReadOnly
                            End If
                            ' The format shows at least two and up to six decimals: 7.5 becomes
                            ' "7.50" and 1.2345 stays "1.2345".
                            EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).Text = Format(lo_Rdr.Item("Hours"), "0.00####")
                        ElseIf lb_ItemFound(lc_RpItem.Index) = False Then
                            wva_Status(lc_RpItem.Index) = Status.NotFound
                            li_GridCol = 3 + ((lc_RpItem.Index - 1) * 3)
                            EntryGrid.Row(li_DateCnt).Cell(li_GridCol).Text = "0"
                            EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 1).Text = CType(Status.NotFound, String)
                            EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).ForeColor = System.Drawing.SystemColors.ControlText
                            EntryGrid.Row(li_DateCnt).Cell(li_GridCol + 2).EditStatus = EditStatus.Editable
                        End If
                    Loop
                Loop
            End If
            ' The reader is closed before the next pass of the loop because the same command and
            ' connection run the next day's query.
            lo_Rdr.Close()
            ' wva_Status now holds a status for every item of this day, either from the no-rows
            ' branch or from the first record's pass over all items.
            EntryGrid.Row(li_DateCnt).Cell(0).Text = GetOverallStatus(wva_Status)
        Next

        EntryGrid.Refresh()
        ' Prev is disabled on the first employee and Next / Save-Next on the last. With 3
        ' employees at index 2 the label reads "3 of 3" and both forward buttons are off.
        If wvi_CurEmployee = 0 Then
            btnLeft.Enabled = False
        Else
            btnLeft.Enabled = True
        End If

        If wvi_CurEmployee >= wvc_EmployeeAL.Count - 1 Then
            btnRight.Enabled = False
            btnSaveNext.Enabled = False
        Else
            btnRight.Enabled = True
            btnSaveNext.Enabled = True
        End If
        lblIndex.Text = CType(wvi_CurEmployee + 1, String) + " of " + CType(wvc_EmployeeAL.Count, String)
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Filling the grid is not a user edit, so the unsaved-changes flag is cleared after
        ' loading.
        wvl_SaveCount = False
    End Sub

    ''' <summary>
    ''' A new start date reloads the grid. Unsaved edits are offered for saving first. Answering No,
    ''' or a save that the user stops to fix, keeps the old date and puts the picker back instead of
    ''' discarding the edits.
    ''' </summary>
    Private Sub StartDatePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartDatePicker.ValueChanged
        '======================================================================
        ' User changed the starting date on the date picker.
        '======================================================================
        Dim li_Ans As Int32
        Dim lb_Change As Boolean

        lb_Change = True
        If wvl_SaveCount = True Then
            li_Ans = MessageBox.Show("Do you want to save the current data?", "Save Current Data", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If li_Ans <> System.Windows.Forms.DialogResult.Yes Then
                lb_Change = False
            ElseIf fb_ProcessChanges() = False Then
                lb_Change = False
            End If
        End If
        '----------------------------------------------------------------------
        ' Change the starting date and redisplay...
        '   but not if the user declined.
        '----------------------------------------------------------------------
        If lb_Change = True Then
            wvk_StartDate = StartDatePicker.Value
            sb_Display()
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        Else
            ' Resetting Value raises ValueChanged again with the old date.
            StartDatePicker.Value = wvk_StartDate
        End If

    End Sub

    ''' <summary>
    ''' Saves every row first, and only moves to the previous employee when the save succeeds or the
    ''' user chooses not to fix invalid cells.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        '======================================================================
        'User pushed the Prev arrow
        '======================================================================

        If fb_ProcessChanges() = True Then
            wvi_CurEmployee = wvi_CurEmployee - 1
            '----------------------------------------------------------------------
            ' If they dragged the prev arrow too far, set them to the first employee
            '----------------------------------------------------------------------
            If wvi_CurEmployee < 0 Then
                wvi_CurEmployee = 0
                Beep()
            End If
            sb_Display()
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Shared by the Next arrow and Save-Next: both save, then move forward, clamping at the last
    ''' employee with a beep.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
        '======================================================================
        'User pushed the next arrow
        '======================================================================

        If fb_ProcessChanges() = True Then
            wvi_CurEmployee = wvi_CurEmployee + 1
            '----------------------------------------------------------------------
            ' If they dragged the next arrow too far, 
            ' set them to the last employee
            '----------------------------------------------------------------------
            If wvi_CurEmployee > wvc_EmployeeAL.Count - 1 Then
                wvi_CurEmployee = wvc_EmployeeAL.Count - 1
                Beep()
            End If
            sb_Display()
            EntryGrid.EnterAtBottom = False
            EntryGrid.Focus()
        End If

    End Sub


#End Region

#Region "Form Functions"

    ''' <summary>
    ''' Returns True when the caller may move on: either everything saved, or the user declined to
    ''' fix invalid cells. Valid cells are written in every case; False only means the user chose to
    ''' stay and correct the invalid ones.
    ''' </summary>
    Private Function fb_ProcessChanges() As Boolean
        '======================================================================
        ' Go thru all of the rows on display and update all of the changes
        ' to the database.
        '======================================================================
        Dim lu_Hours As Decimal
        Dim li_Em As Integer
        Dim li_Id As Integer
        Dim lb_ValidEntry As Boolean
        Dim ldt_PunchDate As Date
        Dim le_Mode As ppTmMode
        Dim li_Field As Integer
        Dim lc_Tm As TimeEntry
        Dim li_DataError As Integer
        Dim ls_Display As String
        Dim ls_Temp As String

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        '----------------------------------------------------------------------
        ' Save all of the data 
        '----------------------------------------------------------------------
        li_DataError = 0

        ' li_Em is a grid row, which is a day offset from wvk_StartDate, not an employee; every
        ' row belongs to the current employee.
        For li_Em = 0 To EntryGrid.Rows - 1

            '------------------------------------------------------------------
            ' Get the Starting date of the day
            '------------------------------------------------------------------
            ldt_PunchDate = wvk_StartDate.AddDays(li_Em)
            ' Items are counted from 1 to match wva_Mode and the 3k column arithmetic.
            ' wvc_RpItemAL.Item(li_Field - 1) is the same item, taken from the zero-based list.
            For li_Field = 1 To wvc_RpItemAL.Count
                '--------------------------------------------------------------
                ' Fix up the data.
                '--------------------------------------------------------------
                le_Mode = wva_Mode(li_Field)
                ' An Id of 0 means the cell has no stored record: a nonzero value inserts a new
                ' entry, and zero saves nothing. Any other Id that is not locked loads that record,
                ' and then zero marks it ToBeDeleted while any other value updates its Hours.
                li_Id = CType(EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3).Text, Integer)
                ls_Temp = EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3 + 2).Text

                'Check to see if the entered data is valid
                If ls_Temp = "" Then
                    lu_Hours = 0
                    lb_ValidEntry = True
                ElseIf IsNumeric(ls_Temp) = True Then
                    Select Case le_Mode
                        ' Hourly amounts must fall from 0 to 24 inclusive: 24 passes, while 24.5
                        ' or -1 is invalid. The other modes accept any number, negatives included.
                        Case ppTmMode.GHourly_Mode
                            lu_Hours = CType(ls_Temp, Decimal)
                            If lu_Hours > 24 OrElse lu_Hours < 0 Then
                                lb_ValidEntry = False
                            Else
                                lb_ValidEntry = True
                            End If
                        Case ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode
                            lu_Hours = CType(ls_Temp, Decimal)
                            lb_ValidEntry = True
                    End Select
                Else
                    lb_ValidEntry = False
                End If


                If lb_ValidEntry = True Then
                    If li_Id = 0 Then
                        Select Case le_Mode
                            Case ppTmMode.GHourly_Mode
                                If lu_Hours <> 0 Then
                                    lc_Tm = New TimeEntry(wvi_CurPeriod, ppTmMode.GHourly_Mode)
                                    lc_Tm.PunchIn = ldt_PunchDate
                                    lc_Tm.PunchOut = ldt_PunchDate
                                    lc_Tm.IdCoInc = CType(wvc_RpItemAL.Item(li_Field - 1), clsRpItem).IdItem
                                    ' Only hourly entries get an income type, chosen by
                                    ' clsCoInc.GetOvertime for the item.
                                    If clsCoInc.GetOvertime(lc_Tm.IdCoInc) = True Then
                                        lc_Tm.IncType = ppTmIncType.Overtime
                                    Else
                                        lc_Tm.IncType = ppTmIncType.Straight
                                    End If
                                    lc_Tm.Hours = lu_Hours
                                    lc_Tm.Save()
                                    ' The cell now holds its record's id, so saving again after "stop and fix the
                                    ' data" changes that record instead of adding the amount a second time.
                                    EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3).Text = CType(lc_Tm.Id, String)
                                End If
                            Case ppTmMode.GPiece_Mode
                                If lu_Hours <> 0 Then
                                    lc_Tm = New TimeEntry(wvi_CurPeriod, ppTmMode.GPiece_Mode)
                                    lc_Tm.PunchIn = ldt_PunchDate
                                    lc_Tm.PunchOut = ldt_PunchDate
                                    lc_Tm.IdCoInc = CType(wvc_RpItemAL.Item(li_Field - 1), clsRpItem).IdItem
                                    lc_Tm.Hours = lu_Hours
                                    lc_Tm.Save()
                                    EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3).Text = CType(lc_Tm.Id, String)
                                End If
                            Case ppTmMode.GSales_Mode
                                If lu_Hours <> 0 Then
                                    lc_Tm = New TimeEntry(wvi_CurPeriod, ppTmMode.GSales_Mode)
                                    lc_Tm.PunchIn = ldt_PunchDate
                                    lc_Tm.PunchOut = ldt_PunchDate
                                    lc_Tm.IdCoInc = CType(wvc_RpItemAL.Item(li_Field - 1), clsRpItem).IdItem
                                    lc_Tm.Hours = lu_Hours
                                    lc_Tm.Save()
                                    EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3).Text = CType(lc_Tm.Id, String)
                                End If
                            Case ppTmMode.GOther_Mode
                                If lu_Hours <> 0 Then
                                    lc_Tm = New TimeEntry(wvi_CurPeriod, ppTmMode.GOther_Mode)
                                    lc_Tm.PunchIn = ldt_PunchDate
                                    lc_Tm.PunchOut = ldt_PunchDate
                                    lc_Tm.IdCoInc = CType(wvc_RpItemAL.Item(li_Field - 1), clsRpItem).IdItem
                                    lc_Tm.Hours = lu_Hours
                                    lc_Tm.Save()
                                    EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3).Text = CType(lc_Tm.Id, String)
                                End If
                        End Select
                    ElseIf EntryGrid.Row(li_Em).Cell(3 + (li_Field - 1) * 3 + 1).Text <> CType(Status.Locked, String) Then
                        lc_Tm = New TimeEntry(li_Id)
                        If lu_Hours = 0 Then
                            lc_Tm.Status = Status.ToBeDeleted
                        Else
                            lc_Tm.Hours = lu_Hours
                        End If
                        lc_Tm.Save()
                    End If
                Else
                    ' Counts each invalid cell, so two bad items on one day add 2.
                    li_DataError = li_DataError + 1
                End If
            Next
        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default
        If li_DataError > 0 Then
            ls_Display = "Not all of the data was saved!  "
            If li_DataError > 1 Then
                ls_Display = ls_Display + CType(li_DataError, String) + " dates had invalid data.  "
            Else
                ls_Display = ls_Display + "One date had invalid data.  "
            End If
            ls_Display = ls_Display + "Do you want to stop and fix the data?"
            ' Yes returns False and keeps wvl_SaveCount set, so the caller stays on the current
            ' data. No clears the flag and lets the caller continue, leaving the invalid cells
            ' unsaved.
            Select Case MessageBox.Show(ls_Display, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Case DialogResult.Yes
                    fb_ProcessChanges = False
                Case Else
                    wvl_SaveCount = False
                    fb_ProcessChanges = True
            End Select
        Else
            wvl_SaveCount = False
            fb_ProcessChanges = True
        End If

    End Function

#End Region

    ''' <summary>
    ''' Runs on every close, including from Save and Close, and takes this form off the
    ''' application's form stack.
    ''' </summary>
    Private Sub frmTmModeG_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '======================================================================
        'Remove this form from the form stack
        '======================================================================
        Reports.AppState.FormStack.Pop()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '======================================================================
        ' User wants to leave...
        '======================================================================
        Me.Close()
    End Sub


    ''' <summary>
    ''' Runs when one cell is finished. It revalidates that value cell, writes the item's new status
    ''' into its hidden status cell, and recomputes the row's Status column. It changes no Id, so
    ''' the save path still decides between insert, update and delete.
    ''' </summary>
    Private Sub EntryGrid_EditComplete(ByVal ai_CurRow As Integer, ByVal ai_CurCol As Integer) Handles EntryGrid.EditComplete
        '======================================================================
        ' User finished editing a cell.
        '======================================================================
        Dim lu_Hours As Decimal
        Dim ls_Temp As String
        Dim li_Item As Integer

        ' The status array is rebuilt from this row's status cells, so the Status column sums up
        ' every cell of the row.
        ReDim wva_Status(wvc_RpItemAL.Count)
        ' Status cells hold the Status value's number as text, written by sb_Display and below, so
        ' CType turns them back into Status values.
        For li_Item = 1 To wvc_RpItemAL.Count
            wva_Status(li_Item) = CType(CType(EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 1).Text, Integer), Status)
        Next

        ' The text is trimmed, so input made only of spaces counts as blank.
        If EntryGrid.Row(ai_CurRow).Cell(ai_CurCol).Text Is Nothing Then
            ls_Temp = ""
        Else
            ls_Temp = EntryGrid.Row(ai_CurRow).Cell(ai_CurCol).Text.Trim
        End If
        ' This finds the item from a value column, which is 3k+2: column 8 gives (8 - 2) / 3 = 2.
        ' Only value columns are editable, so the division is exact.
        li_Item = CType((ai_CurCol - 2) / 3, Integer)


        If ls_Temp = "" Then
            wva_Status(li_Item) = Status.Blank
            EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).ForeColor = SystemColors.ControlText
        ElseIf IsNumeric(ls_Temp) = True Then
            lu_Hours = CType(ls_Temp, Decimal)
            ' The same checks as fb_ProcessChanges: hourly values outside 0 to 24 are marked
            ' BadHours in red. Valid numbers are rewritten with up to six decimals.
            Select Case wva_Mode(li_Item)
                Case ppTmMode.GHourly_Mode
                    If lu_Hours > 24 OrElse lu_Hours < 0 Then
                        wva_Status(li_Item) = Status.BadHours
                        EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).ForeColor = Color.Red
                    Else
                        wva_Status(li_Item) = Status.Found
                        EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).ForeColor = SystemColors.ControlText
                        EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).Text = Format(lu_Hours, "0.00####")
                    End If
                Case Else
                    wva_Status(li_Item) = Status.Found
                    EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).ForeColor = SystemColors.ControlText
                    EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).Text = Format(lu_Hours, "0.00####")
            End Select

        Else
            ' Non-numeric text is kept in the cell but marked BadHours, and fb_ProcessChanges
            ' counts it as invalid when saving.
            wva_Status(li_Item) = Status.BadHours
            EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 2).ForeColor = Color.Red
        End If

        EntryGrid.Row(ai_CurRow).Cell(3 + ((li_Item - 1) * 3) + 1).Text = CType(wva_Status(li_Item), String)
        EntryGrid.Row(ai_CurRow).Cell(0).Text = GetOverallStatus(wva_Status)
        ' GetOverallStatus returns "ERROR" for rows it rejects, and those rows are shown in red.
        If EntryGrid.Row(ai_CurRow).Cell(0).Text = "ERROR" Then
            EntryGrid.Row(ai_CurRow).Cell(0).ForeColor = Color.Red
        Else
            EntryGrid.Row(ai_CurRow).Cell(0).ForeColor = SystemColors.ControlText
        End If
        EntryGrid.Refresh()

    End Sub

    Private Sub EntryGrid_DataChanged() Handles EntryGrid.DataChanged
        ' Any grid edit marks the data as unsaved for the start-date prompt.
        wvl_SaveCount = True
    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        '======================================================================
        ' User wants to leave/save...
        '======================================================================
        If fb_ProcessChanges() = True Then
            Me.Close()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        sub_ShowHelp()
    End Sub

    Private Sub frmTmModeG_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the F1 request handled stops it from reaching parent controls, so only this
        ' form's topic opens.
        hlpevent.Handled = True
        sub_ShowHelp()
    End Sub

    Private Sub sub_ShowHelp()
        ' Both the Help button and F1 open the same topic, shown over the main form.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeG")
    End Sub
End Class
End Namespace
