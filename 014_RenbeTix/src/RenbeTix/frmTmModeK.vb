' Lets an operator enter time entries for a list of employees one at a time over a date period.
' The operator types punch times, quantities or amounts against each employee's income lines in a
' grid. ShowJob loads the current employee and that employee's stored entries for the period into
' DifferI, ShowDifferL lists them with totals, and ShowIncome rebuilds the entry grid from the
' employee's incomes. Each navigation action first calls GetDifferL, which validates the grid and
' appends new entries to DifferI; only the save actions then call SaveDifferL to write DifferI.
' The Loading flag keeps ShowJob inert until Me_Load finishes, and NavOption picks which action
' runs when focus reaches txtFocus; period dates, locks and the preferred action live in company
' settings.
Imports System.Data.OleDb
Imports System.Math
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' Per-form state sits in private fields shared by all handlers: the employee list and position,
''' the loaded Employee, and DifferI, the working list of entries for the current employee and
''' period.
''' </summary>
Public Class frmTmModeK

    Inherits System.Windows.Forms.Form

#Region " Initialization "

    ''' <summary>
    ''' ShowJob reads EmAL.Item(IndexEm), starting at 0, and casts it to cListItem for its Display
    ''' and Id, so the list needs at least one cListItem.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        ' --- Required by Windows Form Designer.
        ' --- Do not remove this line.
        InitializeComponent()

        ' --- Add any initialization after the InitializeComponent() call.
        ' * Arraylist holding cListItems of employees.
        EmAL = ao_EmAL

        ' * Set list view column widths.
        lsv.Columns(1).Width = lsv.Width * 0.08879781420765027
        ' Each width from column 1 onward is a fixed fraction of the list view's width at
        ' construction, so the columns scale with the designed size; column 0, the entry index,
        ' keeps its designer width.
        lsv.Columns(2).Width = lsv.Width * 0.1092896174863388
        lsv.Columns(3).Width = lsv.Width * 0.1051912568306011
        lsv.Columns(4).Width = lsv.Width * 0.1051912568306011
        lsv.Columns(5).Width = lsv.Width * 0.1051912568306011
        lsv.Columns(6).Width = lsv.Width * 0.1051912568306011
        lsv.Columns(7).Width = lsv.Width * 0.1051912568306011
        lsv.Columns(8).Width = lsv.Width * 0.08196721311475409
        lsv.Columns(9).Width = lsv.Width * 0.08196721311475409
        lsv.Columns(10).Width = lsv.Width * 0.08196721311475409

    End Sub

    ''' <summary>
    ''' Setup runs in a fixed order: combos, grid columns, options and dates are filled while
    ''' Loading is False, so the period pickers' ValueChanged handler, which ends in ShowJob, does
    ''' nothing yet. ShowJob runs for real once, at the end, after Loading turns True.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bm As Bitmap

        ' --- Prevent change events from occurring in combos and such.
        Loading = False

        ' * Arrows.
        bm = New Bitmap(btnLeftName.Image)
        ' One copy of each arrow bitmap, with white made transparent, is shared by the name and
        ' date buttons on the same side.
        bm.MakeTransparent(Color.White)
        btnLeftName.Image = bm
        btnLeftDate.Image = bm
        bm = New Bitmap(btnRightName.Image)
        bm.MakeTransparent(Color.White)
        btnRightName.Image = bm
        btnRightDate.Image = bm

        ' * DB objects.
        Dim cmd1 As New OleDbCommand
        Dim dr1 As OleDbDataReader
        Dim dt1 As DateTime

        ' * Connection for queries.
        cmd1.Connection = AppState.Company.Connection

        ' * Setup navigation options.
        If EmAL.Count > 1 _
        Then NavOption = CType(AppState.Company.GetSetting("Timesheet", "Mode K Nav Option", "1"), TGeneral.ppTmNavOption) _
        Else NavOption = CType(AppState.Company.GetSetting("Timesheet", "Mode K Nav Option", "2"), TGeneral.ppTmNavOption)

        ' The stored setting wins when present; only the fallback passed to GetSetting depends on
        ' whether more than one employee was passed in. SessDflNavOption keeps the preference for
        ' the session, while NavOption may be downgraded per employee by ChangeNavigationOption,
        ' which always starts again from SessDflNavOption.
        SessDflNavOption = NavOption

        ' Only marks the label; StoreOption stays False so the loaded value is not written back.
        ShowNavOption(NavOption)

        ' * Get list of departments and populate dp combo.
        cmd1.CommandText = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        ' The same command is reused for each lookup, and each reader is closed before the next
        ' ExecuteReader so no reader is still open on the shared connection.
        dr1 = cmd1.ExecuteReader
        cboDp.DisplayMember = "Display"
        cboDp.Items.Clear()
        Do While dr1.Read
            ' Each cListItem pairs the title shown through DisplayMember "Display" with the row Id
            ' that ShowJob, GetDifferL and cboDp_SelectedIndexChanged read back.
            cboDp.Items.Add(New cListItem(CType(dr1("Title"), String), CType(dr1("Id"), Integer)))
        Loop
        dr1.Close()

        ' * Enable or disable dp combo.
        If cboDp.Items.Count <= 1 Then
            ' With zero or one department there is nothing to choose, so the combo is disabled; a
            ' single item can still be selected by ShowJob and used by GetDifferL.
            lblDp.Enabled = False
            cboDp.Enabled = False
        End If

        ' * Get list of jobs codes and populate j1 combo.
        cmd1.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        dr1 = cmd1.ExecuteReader
        cboJ1.DisplayMember = "Display"
        cboJ1.Items.Clear()
        Do While dr1.Read
            cboJ1.Items.Add(New cListItem(CType(dr1("Title"), String), CType(dr1("Id"), Integer)))
        Loop
        dr1.Close()

        ' * Enable or disable combo.
        If cboJ1.Items.Count <= 1 Then
            ' Disabled job combos are also skipped by StartFocus when it picks where the operator
            ' starts.
            lblJ1.Enabled = False
            cboJ1.Enabled = False
        End If

        ' * Get list of jobs codes and populate j2 combo.
        cmd1.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        dr1 = cmd1.ExecuteReader
        cboJ2.DisplayMember = "Display"
        cboJ2.Items.Clear()
        Do While dr1.Read
            cboJ2.Items.Add(New cListItem(CType(dr1("Title"), String), CType(dr1("Id"), Integer)))
        Loop
        dr1.Close()

        ' * Enable or disable combo.
        If cboJ2.Items.Count <= 1 Then
            lblJ2.Enabled = False
            cboJ2.Enabled = False
        End If

        ' * Get list of jobs codes and populate j3 combo.
        cmd1.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        dr1 = cmd1.ExecuteReader
        cboJ3.DisplayMember = "Display"
        cboJ3.Items.Clear()
        Do While dr1.Read
            cboJ3.Items.Add(New cListItem(CType(dr1("Title"), String), CType(dr1("Id"), Integer)))
        Loop
        dr1.Close()

        ' * Enable or disable combo.
        If cboJ3.Items.Count <= 1 Then
            lblJ3.Enabled = False
            cboJ3.Enabled = False
        End If

        ' * Setup time tracking grid.
        grd.Clear()
        ' Columns 0 and 1 are hidden at zero width; ShowIncome writes the income id into column 1,
        ' and GetDifferL reads it back to find the matching income.
        grd.Column(0).Width = 0
        grd.Column(1).Width = 0
        ' Visible widths are fractions of the grid width rounded by CInt; ColumnCalc runs after
        ' all widths and captions are set.
        grd.Column(2).Width = CInt(grd.Width * 0.22857142857142856)
        grd.Column(2).Text = "Income"
        grd.Column(2).Alignment = ContentAlignment.MiddleLeft
        grd.Column(3).Width = CInt(grd.Width * 0.17142857142857143)
        grd.Column(3).Text = "Punch In"
        grd.Column(3).Alignment = ContentAlignment.MiddleLeft
        grd.Column(4).Width = CInt(grd.Width * 0.17142857142857143)
        grd.Column(4).Text = "Punch Out"
        grd.Column(4).Alignment = ContentAlignment.MiddleLeft
        grd.Column(5).Width = CInt(grd.Width * 0.17142857142857143)
        grd.Column(5).Text = "Rate"
        grd.Column(5).Alignment = ContentAlignment.MiddleRight
        grd.Column(6).Width = CInt(grd.Width * 0.2)
        grd.Column(6).Text = "Amount"
        grd.Column(6).Alignment = ContentAlignment.MiddleRight
        grd.ColumnCalc()
        grd.Refresh()

        ' * Get options.
        HoursFormat = CType(AppState.Company.GetSetting("Timesheet", "Type-4 Clock Option", "1"), TGeneral.ppTmClockOption)
        RoundOption = CType(AppState.Company.GetSetting("Timesheet", "Type-4 Round Option", "1"), TGeneral.ppTmRoundOption)

        ' * Get dates.
        chkBeginning.Checked = CBool(AppState.Company.GetSetting("Timesheet", "Mode K Beginning Lock", "0"))
        ' The saved beginning date is always read because it is also the fallback for the current
        ' date, but it is applied only when the beginning is locked; otherwise the period starts
        ' today.
        dt1 = CDate(AppState.Company.GetSetting("Timesheet", "Mode K Beginning Date", CStr(Today)))
        If chkBeginning.Checked _
        Then dtpBeginning.Value = dt1 _
        Else dtpBeginning.Value = Today
        ' Fallback chain: the current date defaults to the saved beginning date, and the ending
        ' date defaults to four days after the current date. Example: with nothing saved on the
        ' 10th, beginning and current are the 10th and ending is the 14th.
        dt1 = CDate(AppState.Company.GetSetting("Timesheet", "Mode K Current Date", CStr(dt1)))
        dtpDate.Value = dt1
        chkEnding.Checked = CBool(AppState.Company.GetSetting("Timesheet", "Mode K Ending Lock", "0"))
        dt1 = CDate(AppState.Company.GetSetting("Timesheet", "Mode K Ending Date", CStr(dt1.AddDays(4))))
        ' An ending before the beginning is raised to the beginning; an unlocked ending is always
        ' beginning plus four days, e.g. a beginning on the 10th gives the 14th.
        If dt1 < dtpBeginning.Value Then dt1 = dtpBeginning.Value
        If chkEnding.Checked _
        Then dtpEnding.Value = dt1 _
        Else dtpEnding.Value = dtpBeginning.Value.AddDays(4)

        ' * Set global values.
        IndexEm = 0

        ' * Enable change events from occurring in combos and such.
        Loading = True

        ' First real load of employee 0; every earlier ShowJob call triggered by control events
        ' was dropped by the Loading check.
        ShowJob()

    End Sub

    ''' <summary>
    ''' Persists the period, both locks and the current date on every close, including Cancel; these
    ''' settings feed the next Me_Load.
    ''' </summary>
    Private Sub Me_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' * Store options.
        AppState.Company.SaveSetting("Timesheet", "Mode K Beginning Lock", CStr(chkBeginning.Checked))
        AppState.Company.SaveSetting("Timesheet", "Mode K Beginning Date", CStr(dtpBeginning.Value))
        AppState.Company.SaveSetting("Timesheet", "Mode K Ending Lock", CStr(chkEnding.Checked))
        AppState.Company.SaveSetting("Timesheet", "Mode K Ending Date", CStr(dtpEnding.Value))
        AppState.Company.SaveSetting("Timesheet", "Mode K Current Date", CStr(dtpDate.Value))

        ' Removes the top entry of the application's form stack on each close.
        AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Sends focus to the first enabled job combo in J1, J2, J3 order so the operator starts by
    ''' picking a job; with all three disabled it goes to the grid.
    ''' </summary>
    Public Sub StartFocus()
        ' * Update screen.
        Me.Refresh()

        If cboJ1.Enabled Then
            cboJ1.Focus()
        ElseIf cboJ2.Enabled Then
            cboJ2.Focus()
        ElseIf cboJ3.Enabled Then
            cboJ3.Focus()
        Else
            ' * If it looks stupid but it works...
            ' * If you set .EnterAtBottom to False when the grd isn't enabled, it will
            ' * scroll to the top of the list and you can see the first row.
            grd.EnterAtBottom = False
            grd.Focus()
        End If
    End Sub

#End Region
#Region " Methods "

    ''' <summary>
    ''' True means setup is done and ShowJob may run; Me_Load holds it False while filling controls
    ''' so the change events raised there do not reload the employee.
    ''' </summary>
    Private Loading As Boolean
    Private ClearFocus As Boolean

    ' * Employee list and current employee variables.
    Private EmAL As ArrayList
    ''' <summary>
    ''' Zero-based position in EmAL; the navigation handlers clamp it to 0 through EmAL.Count - 1
    ''' before ShowJob reads it.
    ''' </summary>
    Private IndexEm As Integer
    Private IdEm As Integer
    ''' <summary>
    ''' Employee loaded by ShowJob; its IncAL drives the grid rows, and its own job codes pick the
    ''' job combo defaults.
    ''' </summary>
    Private wF As Employee

    ' * Time tracking variables.
    Private Index As Integer
    ''' <summary>
    ''' DifferI holds the TimeEntry objects for the current employee and period: those loaded by
    ''' ShowJob and those appended by GetDifferL. The Index field above numbers them from 1 upward
    ''' across both sources, and Btn_Delete maps a list row back to its entry through that number.
    ''' </summary>
    Private DifferI As ArrayList
    Private JobAL As ArrayList
    Private RowIndex As Integer
    Private TimeInDc As Decimal
    Private ColumnIndex As Integer
    Private TimeOutDc As Decimal
    Private RateDc As Decimal
    Private AmountTotalDc As Decimal
    Private OTOption As TGeneral.ppTmOTOption
    Private HoursFormat As TGeneral.ppTmClockOption
    Private RoundOption As TGeneral.ppTmRoundOption

    ' * Workmodes.
    Private NavOption As TGeneral.ppTmNavOption
    ''' <summary>
    ''' Stored preference for the session, changed only through ShowNavOption with StoreOption True.
    ''' </summary>
    Private SessDflNavOption As TGeneral.ppTmNavOption

    ' * A job or several jobs that need to be added or updated to the db.
    Private Job As TimeEntry

    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' Rebuilds everything for the employee at IndexEm. DifferI is replaced with that employee's
    ''' stored entries for the period, so entries collected but not saved are dropped; then the
    ''' list, combos, grid, arrows and navigation option are refreshed.
    ''' </summary>
    Private Sub ShowJob()

        If Not Loading Then Return

        ' * Update date if returning a previous employee.
        If SessDflNavOption = TGeneral.ppTmNavOption.AddNextDate Then
            ' When Add and next date is the stored action, each employee starts on the first day
            ' of the period so the operator walks the days forward again.
            dtpDate.Value = dtpBeginning.Value
        End If

        ' --- Get employee index.
        Dim cli As cListItem = CType(EmAL.Item(IndexEm), cListItem)

        ' --- Display employee name.
        txtEmployee.Text = cli.Display

        ' --- Get a clock flat for the employee.
        IdEm = cli.Id
        wF = New Employee(IdEm, True)

        ' --- Get a list of jobs between the week ending and beginning.
        Dim IdDp As Integer = wF.IdDp
        DifferI = New ArrayList
        ' The range runs from 00:00:00 on the beginning day to 23:59:59 on the ending day, and
        ' BETWEEN is inclusive, so a punch at 23:59:59 on the last day is included.
        Dim BeginningDt1 As DateTime = New DateTime(dtpBeginning.Value.Year, dtpBeginning.Value.Month, dtpBeginning.Value.Day, 0, 0, 0)
        Dim EndingDt1 As DateTime = New DateTime(dtpEnding.Value.Year, dtpEnding.Value.Month, dtpEnding.Value.Day, 23, 59, 59)
        Dim cmd1 As OleDbCommand = New OleDbCommand
        cmd1.Connection = AppState.Company.Connection
        cmd1.CommandText = "SELECT Id FROM aTm " _
            & "WHERE (EntryMode = 110" _
            & " OR EntryMode = 111" _
            & " OR EntryMode = 112" _
            & " OR EntryMOde = 113" _
            & ") AND IdEm = ?" _
            & " AND PunchIn BETWEEN ? AND ? ORDER BY PunchIn"
        ' OleDb binds ? markers by position, not by name, so these three Add calls must stay in
        ' the order employee, beginning, ending.
        cmd1.Parameters.Add("@IdEm", OleDbType.Integer).Value = IdEm
        cmd1.Parameters.Add("@Beginning", OleDbType.Date).Value = BeginningDt1
        cmd1.Parameters.Add("@Ending", OleDbType.Date).Value = EndingDt1
        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter
        da1.SelectCommand = cmd1
        Dim dt1 As DataTable = New DataTable
        da1.Fill(dt1)
        ' Loaded entries are numbered 1 to n in PunchIn order, and GetDifferL continues numbering
        ' from n.
        Index = 0
        Dim dr1 As DataRow
        For Each dr1 In dt1.Rows
            Index += 1
            Dim tm1 As TimeEntry = New TimeEntry(CType(dr1("Id"), Integer))
            tm1.Index = Index
            tm1.GetAbbreviations()
            DifferI.Add(tm1)
            ' IdDp ends as the department of the last loaded entry, the one with the latest
            ' PunchIn, or as the employee's own department when there are none. Example: entries
            ' in departments 3 then 5 select department 5.
            IdDp = tm1.IdDp
        Next

        ' --- Display.
        Call ShowDifferL()

        ' --- Update controls.
        Dim i1 As Integer

        ' * Select nearest dp.
        For i1 = 0 To cboDp.Items.Count - 1
            If CType(cboDp.Items(i1), cListItem).Id = IdDp Then
                ' Changing the index raises cboDp_SelectedIndexChanged, which retags only entries
                ' whose Id is 0.
                cboDp.SelectedIndex = i1
                Exit For
            End If
        Next
        ' * Select nearest j1.
        For i1 = 0 To cboJ1.Items.Count - 1
            ' Job combos default to the employee's own codes, not to those of loaded entries; when
            ' no item matches, the previous selection stays.
            If CType(cboJ1.Items(i1), cListItem).Id = wF.IdJ1 Then
                cboJ1.SelectedIndex = i1
                Exit For
            End If
        Next
        ' * Select nearest j2.
        For i1 = 0 To cboJ2.Items.Count - 1
            If CType(cboJ2.Items(i1), cListItem).Id = wF.IdJ2 Then
                cboJ2.SelectedIndex = i1
                Exit For
            End If
        Next
        ' * Select nearest j3.
        For i1 = 0 To cboJ3.Items.Count - 1
            If CType(cboJ3.Items(i1), cListItem).Id = wF.IdJ3 Then
                cboJ3.SelectedIndex = i1
                Exit For
            End If
        Next

        ' --- Re-display income lines.
        ShowIncome()

        ' * Update nav arrows.
        If IndexEm = 0 _
        Then btnLeftName.Enabled = False _
        Else btnLeftName.Enabled = True
        ' Moving right is offered only while another employee follows. ChangeNavigationOption
        ' below reads btnSaveNextEm.Enabled, so these updates must come before it.
        If IndexEm >= EmAL.Count - 1 Then
            btnRightName.Enabled = False
            btnSaveNextEm.Enabled = False
            lblSaveNextEm.Enabled = False
        Else
            btnRightName.Enabled = True
            btnSaveNextEm.Enabled = True
            lblSaveNextEm.Enabled = True
        End If
        ' Shown one-based, e.g. IndexEm 2 with five employees reads "3 of 5".
        lblIndex.Text = CType(IndexEm + 1, String) & " of " & EmAL.Count

        ' * Update screen.
        Cursor.Current = Cursors.Default
        ClearFocus = False

        ChangeNavigationOption()

    End Sub

    ''' <summary>
    ''' Rebuilds the entry grid with one row per income line of wF, in IncAL order, and sets which
    ''' cells of each row accept input according to how the income is calculated. The local Index is
    ''' only a row counter and leaves the entry-numbering field untouched.
    ''' </summary>
    Private Sub ShowIncome()

        ' * Show income lines.

        ' --- Clear grid.
        grd.Clear()

        Dim Index As Integer = -1
        Dim wF_Inc As Income2
        For Each wF_Inc In wF.IncAL

            ' --- Manage range.
            Index = Index + 1
            ' The row count grows by one each pass, so row Index exists before its cells are
            ' written; an employee with no incomes leaves the grid empty.
            grd.Rows = Index + 1

            ' --- Fill in income id and abbreviation.
            grd.Row(Index).Cell(0).Text = ""
            grd.Row(Index).Cell(1).Text = CStr(wF_Inc.IdCoInc)
            grd.Row(Index).Cell(2).Text = clsCoInc.GetAbbreviation(wF_Inc.IdCoInc)

            ' --- Set cells to match types of income lines.
            Select Case wF_Inc.Calculation

                ' Hourly and differential rows take punch in and punch out as times; the rate is
                ' prefilled from the income and marked calculated.
                Case cEnum.IncCalculation.TmStdHourRate_Calculation, _
                        cEnum.IncCalculation.TmShfHourRate_Calculation
                    ' * Hourly & differential income lines.
                    grd.Row(Index).Cell(3).Text = ""
                    grd.Row(Index).Cell(3).EditStatus = cEnum.EditStatus.Enabled
                    grd.Row(Index).Cell(3).KeyAction = cEnum.KeyAction.Normal
                    grd.Row(Index).Cell(4).Text = ""
                    grd.Row(Index).Cell(4).EditStatus = cEnum.EditStatus.Enabled
                    grd.Row(Index).Cell(4).KeyAction = cEnum.KeyAction.Normal
                    ' The format shows at least two and up to six decimals, e.g. 12.5 as 12.50.
                    grd.Row(Index).Cell(5).Text = Format(wF_Inc.Rate, "0.00####")
                    grd.Row(Index).Cell(5).EditStatus = cEnum.EditStatus.Calculated
                    grd.Row(Index).Cell(5).KeyAction = cEnum.KeyAction.Normal

                ' Piece and sales rows take a quantity or amount in the Punch Out column,
                ' prefilled with 0.00; ForceHours lets the grid's key action open the calculator
                ' in grd_KeyActivated.
                Case cEnum.IncCalculation.TmPiece_Calculation, _
                        cEnum.IncCalculation.TmStdSalesComm_Calculation
                    ' * Piece work & sales income lines.
                    grd.Row(Index).Cell(4).Text = "0.00"
                    grd.Row(Index).Cell(4).EditStatus = cEnum.EditStatus.Enabled
                    grd.Row(Index).Cell(4).KeyAction = cEnum.KeyAction.ForceHours
                    grd.Row(Index).Cell(5).Text = Format(wF_Inc.Rate, "0.00####")
                    grd.Row(Index).Cell(5).EditStatus = cEnum.EditStatus.Calculated
                    grd.Row(Index).Cell(5).KeyAction = cEnum.KeyAction.Normal

                ' All other incomes take only a direct amount in the Amount column.
                Case Else
                    ' * Other income lines.
                    grd.Row(Index).Cell(6).Text = "0.00"
                    grd.Row(Index).Cell(6).EditStatus = cEnum.EditStatus.Enabled
                    grd.Row(Index).Cell(6).KeyAction = cEnum.KeyAction.ForceHours
            End Select

        Next

        ' * Update screen.
        grd.EnterAtBottom = False
        StartFocus()

    End Sub

    ''' <summary>
    ''' Redraws the list view from DifferI after sorting it in place, skips entries marked
    ''' ImmediatelyDeleted, and recomputes both totals from the entries shown.
    ''' </summary>
    Private Sub ShowDifferL()

        ' * Show difference records.

        ' --- Clear list.
        lsv.Items.Clear()

        Dim lsi As ListViewItem
        Dim AmountDc, HoursDc As Decimal
        HoursDc = 0
        AmountDc = 0

        ' --- Sort jobs.
        DifferI.Sort()

        ' --- Populate list view.
        Dim tm1 As TimeEntry
        ' DifferI was sorted just above through TimeEntry's own comparison, so the list rows
        ' follow that order while the first column keeps each entry's Index for Btn_Delete.
        For Each tm1 In DifferI

            ' --- Manage abbreviations.
            tm1.GetAbbreviations()

            ' --- Show all but immediately deleted jobs.
            If tm1.Status <> cEnum.Status.ImmediatelyDeleted Then

                ' --- Create list view item.
                lsi = New ListViewItem()
                ' The first subitem is the entry's Index, which Btn_Delete parses back with CInt;
                ' the eleven subitems line up with list columns 0 to 10.
                lsi.SubItems(0).Text = tm1.Index.ToString
                lsi.SubItems.Add(tm1.Status.ToString)
                lsi.SubItems.Add(Format(tm1.PunchIn, AppState.Company.DateFormat))
                lsi.SubItems.Add(tm1.DpAbbreviation)
                lsi.SubItems.Add(tm1.J1Abbreviation)
                lsi.SubItems.Add(tm1.J2Abbreviation)
                lsi.SubItems.Add(tm1.J3Abbreviation)
                lsi.SubItems.Add(tm1.IncAbbreviation)
                ' Hours means different things by mode: hours for hourly entries, a quantity or
                ' amount for piece and sales, an amount for other incomes, so it lands in
                ' different columns and totals.
                Select Case tm1.Mode

                    Case TGeneral.ppTmMode.KHourly_Mode
                        lsi.SubItems.Add(Format(tm1.Hours, "0.00"))
                        lsi.SubItems.Add(Format(tm1.Rate, "0.00####"))
                        ' Only hourly entries count toward total hours; piece and sales entries
                        ' count toward neither total.
                        HoursDc = HoursDc + tm1.Hours
                        lsi.SubItems.Add("")

                    Case TGeneral.ppTmMode.KPiece_Mode, TGeneral.ppTmMode.KSales_Mode
                        lsi.SubItems.Add(Format(tm1.Hours, "0.00"))
                        lsi.SubItems.Add(Format(tm1.Rate, "0.00####"))
                        lsi.SubItems.Add("")

                    Case Else
                        lsi.SubItems.Add("")
                        lsi.SubItems.Add("")
                        lsi.SubItems.Add(Format(tm1.Hours, "0.00"))
                        ' Example: hourly entries of 8.00 and 4.50 plus an other-income entry of
                        ' 25.00 give total hours 12.50 and total amount 25.00.
                        AmountDc = AmountDc + tm1.Hours
                End Select

                ' --- Add list view item to list view.
                lsv.Items.Add(lsi)

            End If

        Next

        ' --- Update totals box.
        txtTotalHours.Text = Format(HoursDc, "0.00")
        txtTotalAmount.Text = Format(AmountDc, "0.00")

    End Sub

    ''' <summary>
    ''' Turns grid rows into new TimeEntry objects and appends them to DifferI without saving. On
    ''' the first punch time that fails validation it removes every entry this call added, leaves
    ''' the grid as typed for correction and returns False. On success it clears the grid and
    ''' returns True, and callers only redraw or move on then.
    ''' </summary>
    Private Function GetDifferL() As Boolean

        ' * Run data validation on time entry grid.
        ' * Add data from grid to DifferI.

        ' --- Set work date.
        Dim dt1 As DateTime = dtpDate.Value
        ' WorkDate is the selected day at midnight; piece, sales and other entries use it for both
        ' punch in and punch out.
        Dim WorkDate As DateTime = New DateTime(dt1.Year, dtpDate.Value.Month, dtpDate.Value.Day, 0, 0, 0)

        ' --- Validate grid data.
        Dim Row As Integer
        Dim IdCoInc As Integer
        Dim F_Inc As Income2
        Dim ModeE As TGeneral.ppTmMode
        Dim Tm1 As TimeEntry
        ' StartCount marks where this call's additions begin, so a failure can roll back exactly
        ' those.
        Dim StartCount As Integer = DifferI.Count
        For Row = 0 To grd.Rows - 1

            ' * Get row info.
            IdCoInc = CInt(grd.Row(Row).Cell(1).Text)

            ' * Get income.
            For Each F_Inc In wF.IncAL
                ' Each income in IncAL whose IdCoInc matches the row's hidden id builds its own
                ' entry, so duplicate ids would yield one entry per match.
                If F_Inc.IdCoInc = IdCoInc Then

                    ' * Determine mode.
                    Select Case F_Inc.Calculation
                        ' Mirrors the grouping in ShowIncome, so each row is read from the same
                        ' cells it was set up with.
                        Case cEnum.IncCalculation.TmStdHourRate_Calculation, _
                                cEnum.IncCalculation.TmShfHourRate_Calculation
                            ModeE = TGeneral.ppTmMode.KHourly_Mode
                        Case cEnum.IncCalculation.TmPiece_Calculation
                            ModeE = TGeneral.ppTmMode.KPiece_Mode
                        Case cEnum.IncCalculation.TmStdSalesComm_Calculation
                            ModeE = TGeneral.ppTmMode.KSales_Mode
                        Case Else
                            ModeE = TGeneral.ppTmMode.KOther_Mode
                    End Select

                    ' * Setup job.
                    Tm1 = New TimeEntry(wF.Id, ModeE)
                    Index = Index + 1
                    Tm1.Index = Index
                    ' Department and job codes come from the combos at the moment of collection,
                    ' not from the employee; all four combos must have a selected cListItem here.
                    Tm1.IdDp = CType(cboDp.SelectedItem, cListItem).Id
                    Tm1.IdJ1 = CType(cboJ1.SelectedItem, cListItem).Id
                    Tm1.IdJ2 = CType(cboJ2.SelectedItem, cListItem).Id
                    Tm1.IdJ3 = CType(cboJ3.SelectedItem, cListItem).Id
                    Tm1.IdCoInc = F_Inc.IdCoInc

                    ' * Set data on job.
                    Select Case ModeE

                        Case TGeneral.ppTmMode.KHourly_Mode
                            ' A row with either punch cell empty is skipped without error, so
                            ' unused hourly rows add nothing.
                            Dim TypeIn As String = grd.Row(Row).Cell(3).Text
                            Dim TypeOut As String = grd.Row(Row).Cell(4).Text

                            ' * Check for and store punch in/out only if both are entered.
                            If (TypeIn.Length <> 0) And (TypeOut.Length <> 0) Then

                                ' * Store punch in (if valid).
                                Dim TimeIn As Decimal
                                If TGeneral.TimeIsValid(TypeIn, HoursFormat) Then
                                    TimeIn = TGeneral.TimeAsMinutes(TypeIn, HoursFormat)
                                    Dim NewTimeS As String = TGeneral.FormatFromMinutes(TimeIn, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                                    ' The minutes are reformatted as hours, minutes and seconds,
                                    ' and the Substring calls expect two-digit fields at offsets
                                    ' 0, 3 and 6, e.g. "08:30:00" gives 8, 30 and 0.
                                    Tm1.PunchIn = New DateTime(dtpDate.Value.Year, dtpDate.Value.Month, dtpDate.Value.Day, CType(NewTimeS.Substring(0, 2), Integer), CType(NewTimeS.Substring(3, 2), Integer), CType(NewTimeS.Substring(6, 2), Integer))
                                Else
                                    ' Rolls back every entry added during this call, including
                                    ' earlier valid rows, so a retry after correcting the grid
                                    ' does not add them twice.
                                    DifferI.RemoveRange(StartCount, DifferI.Count - StartCount)
                                    Return False
                                End If

                                ' * Store punch out (if valid).
                                Dim TimeOut As Decimal
                                If TGeneral.TimeIsValid(TypeOut, HoursFormat) Then
                                    TimeOut = TGeneral.TimeAsMinutes(TypeOut, HoursFormat)
                                    Dim NewTimeS As String = TGeneral.FormatFromMinutes(TimeOut, TGeneral.ppTmClockOption.HoursMinutesSeconds)
                                    ' Both punches use the selected day, so a punch out earlier
                                    ' than the punch in stays on the same day here; hours come
                                    ' from HoursFromTimes on the two minute values.
                                    Tm1.PunchOut = New DateTime(dtpDate.Value.Year, dtpDate.Value.Month, dtpDate.Value.Day, CType(NewTimeS.Substring(0, 2), Integer), CType(NewTimeS.Substring(3, 2), Integer), CType(NewTimeS.Substring(6, 2), Integer))
                                Else
                                    DifferI.RemoveRange(StartCount, DifferI.Count - StartCount)
                                    Return False
                                End If

                                ' * Store calculated hours.
                                Tm1.Hours = TGeneral.HoursFromTimes(TimeIn, TimeOut, HoursFormat, RoundOption)

                                ' * Store rate.
                                If IsNumeric(grd.Row(Row).Cell(5).Text) _
                                Then Tm1.Rate = CType(grd.Row(Row).Cell(5).Text, Decimal) _
                                Else Tm1.Rate = 0D

                                ' * Store income type.
                                If clsCoInc.GetOvertime(Tm1.IdCoInc) _
                                Then Tm1.IncType = TGeneral.ppTmIncType.Overtime _
                                Else Tm1.IncType = TGeneral.ppTmIncType.Straight

                                ' * Add job to list.
                                DifferI.Add(Tm1)
                            End If

                        ' Non-numeric text skips the row silently, and a zero value is read but
                        ' not kept, so rows left at 0.00 add nothing.
                        Case TGeneral.ppTmMode.KPiece_Mode, TGeneral.ppTmMode.KSales_Mode
                            If IsNumeric(grd.Row(Row).Cell(4).Text) Then

                                ' * Store hours.
                                Tm1.Hours = CType(grd.Row(Row).Cell(4).Text, Decimal)

                                ' * Store rate.
                                If IsNumeric(grd.Row(Row).Cell(5).Text) _
                                Then Tm1.Rate = CType(grd.Row(Row).Cell(5).Text, Decimal) _
                                Else Tm1.Rate = 0D

                                ' * Store punch in and punch out as date.
                                Tm1.PunchIn = WorkDate
                                ' Both punches sit at midnight of the work date, so these entries
                                ' carry no time span of their own.
                                Tm1.PunchOut = WorkDate

                                ' * Store income type.
                                Tm1.IncType = TGeneral.ppTmIncType.NoCount

                                ' * Add job to list.
                                If Tm1.Hours <> 0 Then DifferI.Add(Tm1)
                            End If

                        ' Other incomes store their amount in Hours, read from the Amount column,
                        ' with the same non-numeric and zero skips.
                        Case Else
                            If IsNumeric(grd.Row(Row).Cell(6).Text) Then

                                ' * Store hours.
                                Tm1.Hours = CType(grd.Row(Row).Cell(6).Text, Decimal)

                                ' * Store punch in and punch out as date.
                                Tm1.PunchIn = WorkDate
                                Tm1.PunchOut = WorkDate

                                ' * Store income type.
                                Tm1.IncType = TGeneral.ppTmIncType.NoCount

                                ' * Add job to list.
                                If Tm1.Hours <> 0 Then DifferI.Add(Tm1)
                            End If
                    End Select

                End If

            Next

        Next

        ' * Clear grid.
        grd.Clear()

        ' * Return successful.
        Return True

    End Function

    ''' <summary>
    ''' Calls Save on every entry in DifferI, loaded and new alike, including those marked
    ''' ImmediatelyDeleted; what Save does for each status is up to TimeEntry.
    ''' </summary>
    Private Sub SaveDifferL()
        Dim Tm1 As TimeEntry
        For Each Tm1 In DifferI
            Tm1.Save()
        Next
    End Sub

    ''' <summary>
    ''' Recomputes the effective action from the session preference and the buttons enabled right
    ''' now, so a preference that cannot run here falls back. Example: with Save and next employee
    ''' preferred, the last employee gets Save and close. Preferences of Add or Save and close leave
    ''' NavOption as it is.
    ''' </summary>
    Private Sub ChangeNavigationOption()

        Select Case SessDflNavOption

            Case TGeneral.ppTmNavOption.SaveNextEm
                If btnSaveNextEm.Enabled _
                Then NavOption = TGeneral.ppTmNavOption.SaveNextEm _
                Else NavOption = TGeneral.ppTmNavOption.SaveClose

            Case TGeneral.ppTmNavOption.AddNextDate
                ' Falls through in order: add and next date, then save and next employee, then
                ' save and close.
                If btnAddNextDate.Enabled Then
                    NavOption = TGeneral.ppTmNavOption.AddNextDate
                ElseIf btnSaveNextEm.Enabled Then
                    NavOption = TGeneral.ppTmNavOption.SaveNextEm
                Else
                    NavOption = TGeneral.ppTmNavOption.SaveClose
                End If

        End Select

        ShowNavOption(NavOption)

        ' * Update screen.
        StartFocus()

    End Sub

    ''' <summary>
    ''' Marks the label for SelNavOption with an arrow and makes it the current action. With
    ''' StoreOption True it also saves the option as an integer company setting and as the session
    ''' preference, which is how label clicks and drops change the default.
    ''' </summary>
    Private Sub ShowNavOption(ByVal SelNavOption As TGeneral.ppTmNavOption, Optional _
      ByVal StoreOption As Boolean = False)

        ' * Determine Nav Option.

        lblSaveNextEm.Text = ""
        ' All four labels are cleared first so only the chosen one keeps the arrow.
        lblAddNextDate.Text = ""
        lblAdd.Text = ""
        lblSaveClose.Text = ""

        Select Case SelNavOption

            Case TGeneral.ppTmNavOption.SaveNextEm
                lblSaveNextEm.Text = "-->"

            Case TGeneral.ppTmNavOption.AddNextDate
                lblAddNextDate.Text = "-->"

            Case TGeneral.ppTmNavOption.Add
                lblAdd.Text = "-->"

            Case TGeneral.ppTmNavOption.SaveClose
                lblSaveClose.Text = "-->"

        End Select

        NavOption = SelNavOption
        If StoreOption = True Then
            AppState.Company.SaveSetting("Timesheet", "Mode K Nav Option", CStr(CInt(SelNavOption)))
            SessDflNavOption = NavOption
        End If

    End Sub

#End Region
#Region " Event Handlers "

    ''' <summary>
    ''' Shared by the Save and next button and the right name arrow, so both save before moving.
    ''' </summary>
    Private Sub btnSaveNextEm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNextEm.Click, btnRightName.Click
        ' * Save and next employee.
        Btn_SaveNextEm()
    End Sub


    ''' <summary>
    ''' Collects the grid, saves all of DifferI, then moves to the next employee. Past the last
    ''' employee the index is clamped with a beep, and ShowJob still reloads the current employee
    ''' from the database. If collection fails, nothing is saved and the screen stays as is.
    ''' </summary>
    Private Sub Btn_SaveNextEm()
        ' * Save and next employee.
        If GetDifferL() Then
            SaveDifferL()
            IndexEm = IndexEm + 1
            If IndexEm > EmAL.Count - 1 Then
                IndexEm = EmAL.Count - 1
                Beep()
            End If
            ShowJob()
        End If
    End Sub


    ''' <summary>
    ''' Same pattern moving back: the save still happens at the first employee, where the index is
    ''' clamped to 0 with a beep.
    ''' </summary>
    Private Sub lblLeftName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeftName.Click
        ' * Left name.
        If GetDifferL() Then
            SaveDifferL()
            IndexEm = IndexEm - 1
            If IndexEm < 0 Then
                IndexEm = 0
                Beep()
            End If
            ShowJob()
        End If

    End Sub


    Private Sub lblRightDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightDate.Click, btnAddNextDate.Click
        ' * Right date.
        Btn_RightDate()
    End Sub


    ''' <summary>
    ''' Collects the grid into DifferI without saving and moves one day forward within the period;
    ''' on the ending date the date stays put and the grid is rebuilt for another entry on that day.
    ''' </summary>
    Private Sub Btn_RightDate()
        ' * Right date.
        If Not GetDifferL() Then Return
        ShowDifferL()
        Dim NewDate As DateTime = dtpDate.Value.AddDays(1)
        ' Comparing against dtpEnding.Value keeps the new date within the MaxDate set by
        ' dtpEnding_ValueChanged.
        If NewDate <= dtpEnding.Value Then dtpDate.Value = NewDate
        ShowIncome()
    End Sub


    ''' <summary>
    ''' Mirrors Btn_RightDate, moving back one day but not before the beginning date.
    ''' </summary>
    Private Sub lblLeftDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeftDate.Click
        ' * Left date.
        If Not GetDifferL() Then Return
        ShowDifferL()
        Dim NewDate As DateTime = dtpDate.Value.AddDays(-1)
        If NewDate >= dtpBeginning.Value Then dtpDate.Value = NewDate
        ShowIncome()
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' * Add.
        Btn_Add()
    End Sub


    ''' <summary>
    ''' Collects and redisplays without saving or changing the date, so several sets of entries can
    ''' be added for the same day.
    ''' </summary>
    Private Sub Btn_Add()

        If GetDifferL() Then
            ShowDifferL()
            ShowIncome()
        End If

    End Sub


    Private Sub btnSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        ' * Save and close.
        Btn_SaveClose()
    End Sub


    ''' <summary>
    ''' The form closes only after a successful collection and save; an invalid punch time keeps it
    ''' open.
    ''' </summary>
    Private Sub Btn_SaveClose()
        ' * Save and close.
        If GetDifferL() Then
            SaveDifferL()
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Closes without calling SaveDifferL, so entries collected but not saved are not written;
    ''' Me_Closing still stores the dates and locks.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' * Cancel.
        Me.Close()
    End Sub


    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' * Delete.
        Btn_Delete()
    End Sub


    ''' <summary>
    ''' Runs for changes to either period picker, including those made in Me_Load, where the final
    ''' ShowJob call does nothing because Loading is still False.
    ''' </summary>
    Private Sub dtpEnding_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles dtpEnding.ValueChanged, dtpBeginning.ValueChanged

        ' * Period date changed.

        ' * Validate date input.
        If dtpEnding.Value < dtpBeginning.Value Then
            ' Pulling the ending up to the beginning raises this handler again, this time with a
            ' valid range.
            MessageBox.Show("The ending date must be after the beginning date.", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpEnding.Value = dtpBeginning.Value
        End If
        ' The current date is clamped into the period before the picker's limits are narrowed.
        If dtpDate.Value < dtpBeginning.Value Then dtpDate.Value = dtpBeginning.Value
        If dtpDate.Value > dtpEnding.Value Then dtpDate.Value = dtpEnding.Value

        ' * Update date ranges.
        dtpDate.MinDate = New DateTime(1753, 1, 1)
        ' The limits are first widened to the picker's full range so that setting the new MinDate
        ' and MaxDate cannot clash with the old ones, e.g. a new MinDate later than the old
        ' MaxDate. ShowJob then reloads the entries for the new period, dropping unsaved ones in
        ' DifferI.
        dtpDate.MaxDate = New DateTime(2100, 12, 31)
        dtpDate.MinDate = dtpBeginning.Value
        dtpDate.MaxDate = dtpEnding.Value

        ' * Redo jobs.
        ShowJob()

    End Sub


    ''' <summary>
    ''' Shows the weekday name of the selected day, e.g. Monday.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      dtpDate.ValueChanged

        ' * Display day of week when date changed.
        txtDay.Text = dtpDate.Value.DayOfWeek.ToString

    End Sub


    ''' <summary>
    ''' A locked beginning cannot be edited and is restored from settings on the next load; the
    ''' caption names what the box will do when clicked next.
    ''' </summary>
    Private Sub chkBeginning_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      chkBeginning.CheckedChanged

        ' * Enable/disable beginning date entry fields.
        lblBeginning.Enabled = Not chkBeginning.Checked
        dtpBeginning.Enabled = Not chkBeginning.Checked
        If chkBeginning.Checked Then

            chkBeginning.Text = "Unlock"

        Else

            chkBeginning.Text = "Lock"

        End If

    End Sub


    ''' <summary>
    ''' Same lock handling for the ending date, whose locked value Me_Load restores from settings.
    ''' </summary>
    Private Sub chkEnding_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      chkEnding.CheckedChanged

        ' * Enable/disable ending date entry fields.
        lblEnding.Enabled = Not chkEnding.Checked
        dtpEnding.Enabled = Not chkEnding.Checked
        If chkEnding.Checked Then

            chkEnding.Text = "Unlock"

        Else

            chkEnding.Text = "Lock"

        End If

    End Sub


    ''' <summary>
    ''' Starts a drag from one of the four action labels with an empty DataObject. The arrow is
    ''' cleared from the source label, and ShowNavOption redraws it on whichever label receives the
    ''' drop.
    ''' </summary>
    Private Sub Tm_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
      Handles lblSaveClose.MouseDown, lblAdd.MouseDown, lblAddNextDate.MouseDown, lblSaveNextEm.MouseDown

        ' * Start drag of Tm.
        Dim Label As Label
        Label = CType(sender, Label)
        Label.Image = Nothing
        Label.Text = ""

        ' --- Create data target.
        Dim x As New DataObject

        ' --- Start drag.
        Label.DoDragDrop(x, DragDropEffects.Copy)

    End Sub


    ''' <summary>
    ''' Accepting Copy on all four labels is what lets the drag above drop onto any of them.
    ''' </summary>
    Private Sub lblTm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
      Handles lblSaveClose.DragEnter, lblAdd.DragEnter, lblAddNextDate.DragEnter, lblSaveNextEm.DragEnter
        ' * Allow move.
        e.Effect = DragDropEffects.Copy
    End Sub

#End Region
#Region " Navigation Option Label Events "

    ''' <summary>
    ''' Dropping on or clicking an action label makes that action the stored preference.
    ''' </summary>
    Private Sub Skip_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblSaveNextEm.DragDrop

        ' * Save and next employee.
        ShowNavOption(TGeneral.ppTmNavOption.SaveNextEm, True)

    End Sub

    Private Sub lblNextEm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveNextEm.Click

        ' * Save and next employee.
        ShowNavOption(TGeneral.ppTmNavOption.SaveNextEm, True)

    End Sub

    Private Sub lblAdd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblAdd.DragDrop

        ' * Add.
        ShowNavOption(TGeneral.ppTmNavOption.Add, True)

    End Sub

    Private Sub lblAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAdd.Click

        ' * Add.
        ShowNavOption(TGeneral.ppTmNavOption.Add, True)

    End Sub

    Private Sub lblAddNextDate_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblAddNextDate.DragDrop

        ' * Add and next date.
        ShowNavOption(TGeneral.ppTmNavOption.AddNextDate, True)

    End Sub
    Private Sub lblAddNextDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddNextDate.Click

        ' * Add and next date.
        ShowNavOption(TGeneral.ppTmNavOption.AddNextDate, True)

    End Sub

    Private Sub lblSaveClose_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblSaveClose.DragDrop

        ' * Save and close.
        ShowNavOption(TGeneral.ppTmNavOption.SaveClose, True)

    End Sub

    Private Sub lblSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveClose.Click

        ' * Save and close.
        ShowNavOption(TGeneral.ppTmNavOption.SaveClose, True)

    End Sub

#End Region

    ''' <summary>
    ''' Moves new entries to the chosen department and refreshes the list; it also runs when ShowJob
    ''' selects the department.
    ''' </summary>
    Private Sub cboDp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDp.SelectedIndexChanged
        ' SelectedItem is read as a cListItem, the only type Me_Load adds to this combo.
        Dim IdDp As Integer = CType(cboDp.SelectedItem, cListItem).Id
        Dim Tm1 As TimeEntry
        Dim DpAbbreviation As String = JobRecord.GetAbbreviation(IdDp, cEnum.JobType.Department)
        For Each Tm1 In DifferI
            ' Only entries not yet saved (Id 0) follow the new department. Entries loaded from
            ' the database keep their own.
            If Tm1.Id = 0 Then
                Tm1.IdDp = IdDp
                Tm1.DpAbbreviation = DpAbbreviation
            End If
        Next

        ShowDifferL()


    End Sub

    ''' <summary>
    ''' Enter acts as Tab only when the user's setting is on; 13 is the character code of Enter.
    ''' </summary>
    Private Sub Ctl_KeyPress(ByVal sender As Object, ByVal EntKey As System.Windows.Forms.KeyPressEventArgs) _
      Handles dtpDate.KeyPress, cboDp.KeyPress, dtpEnding.KeyPress, dtpBeginning.KeyPress, cboJ1.KeyPress, cboJ2.KeyPress, cboJ3.KeyPress

        ' * Send Tab when Enter is pressed.
        ' * Convert key press to ascii value.
        If Convert.ToInt32(EntKey.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then

            ' * Send tab.
            cGen.SendTab()

            ' * Eliminate beep.
            EntKey.Handled = True

        End If

    End Sub


    ''' <summary>
    ''' Reformats a cell after editing. Text that IsNumeric rejects returns at once, unchanged and
    ''' with its colour as before. Time punch cells are parsed with HoursFormat and redisplayed in
    ''' it, turning red when invalid; ForceHours punch cells, Rate and Amount show two to six
    ''' decimals.
    ''' </summary>
    Private Sub ValidateGrid(ByVal Row As Integer, ByVal Col As Integer) Handles grd.EditComplete

        If Not IsNumeric(grd.Row(Row).Cell(Col).Text) Then Exit Sub

        Dim NewTimeDc As Decimal

        Select Case Col

            Case 3, 4 ' * Punch In/Punch Out.
                If grd.Row(Row).Cell(Col).KeyAction = cEnum.KeyAction.ForceHours Then

                    ' * Force hours.
                    NewTimeDc = CType(grd.Row(Row).Cell(Col).Text, Decimal)
                    ' Example: 3 becomes 3.00 and 1.2345678 becomes 1.234568.
                    grd.Row(Row).Cell(Col).Text = Format(NewTimeDc, "0.00####")

                Else

                    ' * Entering Time.
                    Dim InS As String
                    InS = grd.Row(Row).Cell(Col).Text
                    If InS.Length > 0 AndAlso TGeneral.TimeIsValid(InS, HoursFormat) Then

                        ' * Correct formatting.
                        NewTimeDc = TGeneral.TimeAsMinutes(InS, HoursFormat)
                        ' A valid entry resets the red colour left by an earlier invalid attempt.
                        grd.Row(Row).Cell(Col).ForeColor = SystemColors.ControlText
                        grd.Row(Row).Cell(Col).Text = TGeneral.FormatFromMinutes(NewTimeDc, HoursFormat)

                    Else

                        ' * Incorrect format.
                        grd.Row(Row).Cell(Col).ForeColor = Color.Red

                    End If

                End If

            Case 5, 6 ' * Rate and Amount.
                ' Same two-to-six decimal format as the rate cells prefilled by ShowIncome.
                NewTimeDc = CType(grd.Row(Row).Cell(Col).Text, Decimal)
                grd.Row(Row).Cell(Col).Text = Format(NewTimeDc, "0.00####")

        End Select

    End Sub


    ''' <summary>
    ''' Focus reaching txtFocus runs the action the arrow currently marks, the same routine its
    ''' button would run.
    ''' </summary>
    Private Sub Me_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFocus.GotFocus
        Select Case NavOption
            Case TGeneral.ppTmNavOption.SaveNextEm
                Btn_SaveNextEm()
            Case TGeneral.ppTmNavOption.AddNextDate
                Btn_RightDate()
            Case TGeneral.ppTmNavOption.Add
                Btn_Add()
            Case TGeneral.ppTmNavOption.SaveClose
                Btn_SaveClose()
        End Select
    End Sub


    Private Sub lsv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv.KeyDown

        ' The Delete key in the list does the same as the Delete button.
        If e.KeyCode = Keys.Delete Then Btn_Delete()

    End Sub


    ''' <summary>
    ''' Marks selected list rows as ImmediatelyDeleted, but only entries whose status is ToBeAdded;
    ''' entries in any other status stay as they are. Each row's first column holds the entry's
    ''' Index, which is compared with every entry in DifferI. ShowDifferL then hides the marked
    ''' entries.
    ''' </summary>
    Private Sub Btn_Delete()

        Dim i1, IndexTm As Integer
        Dim lsi As ListViewItem
        Dim Tm1 As TimeEntry

        ' * Mark selected entries that are not yet saved as deleted.
        For Each lsi In lsv.SelectedItems
            IndexTm = CInt(lsi.SubItems(0).Text)
            For i1 = 0 To DifferI.Count - 1
                If CType(DifferI(i1), TimeEntry).Index = IndexTm Then
                    Tm1 = CType(DifferI(i1), TimeEntry)
                    If Tm1.Status = cEnum.Status.ToBeAdded Then
                        Tm1.Status = cEnum.Status.ImmediatelyDeleted
                    End If
                End If
            Next
        Next

        ShowDifferL()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Btn_Help()

    End Sub

    ''' <summary>
    ''' Handled stops the default help processing so only the topic below opens.
    ''' </summary>
    Private Sub Me_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Btn_Help()
    End Sub


    ''' <summary>
    ''' Shared by the Help button and help requests on the form.
    ''' </summary>
    Private Sub Btn_Help()
        cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeK")
    End Sub


    ''' <summary>
    ''' Opens the calculator for ForceHours or MinusKey cells and, on OK, writes its value with two
    ''' decimals into the cell being edited; the dialog is disposed after each use.
    ''' </summary>
    Private Sub grd_KeyActivated(ByVal KeyAction As cEnum.KeyAction, ByVal Col As Integer, ByVal Row As Integer) Handles grd.KeyActivated

        Dim frmCalc As frmSpCalculator = Nothing

        Select Case KeyAction
            Case cEnum.KeyAction.ForceHours
                frmCalc = New frmSpCalculator(cEnum.KeyAction.ForceHours)
            Case cEnum.KeyAction.MinusKey
                frmCalc = New frmSpCalculator(cEnum.KeyAction.MinusKey)
        End Select

        frmCalc.ShowDialog()

        If frmCalc.DialogResult = DialogResult.OK Then
            grd.CurrentText = Format(frmCalc.Value, "0.00")
        End If

        frmCalc.Dispose()

    End Sub

End Class
End Namespace
