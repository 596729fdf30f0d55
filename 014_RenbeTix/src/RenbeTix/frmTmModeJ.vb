' Provides a time-entry form that walks through a list of employees and, for each one, shows the
' existing time entries in a date range and lets the user add new entries for one date at a time.
' LoadValues loads the entries from aTm for the current employee into mal_Tr, and LoadTransactions
' displays them in EntryListView. LoadIncomeGrid builds one IncomeGrid row for each of the
' employee's incomes. GetTransactions turns the grid rows into new TimeEntry objects in mal_Tr,
' and SaveTransactions saves the whole list. The navigation buttons and txtFocus_GotFocus combine
' these steps, and the chosen navigation option and the date range persist in company settings.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports RenbeTix.TGeneral
Imports Reports

Namespace RenbeTix
Public Class frmTmModeJ

    ''' <summary>
    ''' Set to True only at the end of Load. LoadValues returns at once while it is False, so the
    ''' ValueChanged events raised while Load sets the date pickers do not load data before the
    ''' lists, combos and grid exist.
    ''' </summary>
    Private mbl_Loaded As Boolean
    Private mbl_Dirty As Boolean
    ''' <summary>
    ''' Id of the employee at min_EmIndex. It is the IdEm parameter of the entry query in
    ''' LoadValues.
    ''' </summary>
    Private min_IdEm As Integer
    ''' <summary>
    ''' Built with the flag True from min_IdEm. It supplies the default department, the three job
    ''' ids, and IncAL, which drives both the grid rows and the entry modes in GetTransactions.
    ''' </summary>
    Private mob_Em As Employee
    ''' <summary>
    ''' Zero-based position in mal_Em. The navigation handlers clamp it to 0 through Count - 1.
    ''' </summary>
    Private min_EmIndex As Integer
    ''' <summary>
    ''' Running counter for TimeEntry.Index. LoadValues resets it to 0 and numbers the loaded
    ''' entries 1 to n, and GetTransactions continues from n + 1. This keeps indices unique within
    ''' one employee's list, which DeleteTrans relies on to map list rows back to entries.
    ''' </summary>
    Private min_TrIndex As Integer
    ''' <summary>
    ''' Holds cListItem objects whose Display and Id give each employee's name and id, as LoadValues
    ''' casts them.
    ''' </summary>
    Private mal_Em As ArrayList
    Private mal_Temp As ArrayList
    ''' <summary>
    ''' Both the entries loaded from the database and the new ones built by GetTransactions.
    ''' LoadValues replaces it for each employee.
    ''' </summary>
    Private mal_Tr As ArrayList
    Private min_Row As Integer
    Private min_Cell As Integer
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' mtm_Nav is the action currently marked with the arrow and run by txtFocus_GotFocus.
    ''' mtm_NavDefault is the remembered preference that ResetNavOption falls back from when its
    ''' button is disabled.
    ''' </summary>
    Private mtm_OTOption As ppTmOTOption
    Private mtm_Nav As ppTmNavOption
    Private mtm_NavDefault As ppTmNavOption
    Private mtm_Clock As ppTmClockOption
    Private mtm_Round As ppTmRoundOption

    ''' <summary>
    ''' Stores the caller's employee list by reference and sizes the entry list's columns once from
    ''' the width the list has at construction.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mal_Em = ao_EmAL

        ' Column 0 is hidden but carries each entry's Index. DeleteTrans reads it back from
        ' SubItems(0).
        EntryListView.Columns(0).Width = 0
        EntryListView.Columns(1).Width = EntryListView.Width * 0.08879781420765027
        EntryListView.Columns(2).Width = EntryListView.Width * 0.1092896174863388
        EntryListView.Columns(3).Width = EntryListView.Width * 0.1051912568306011
        EntryListView.Columns(4).Width = EntryListView.Width * 0.1051912568306011
        EntryListView.Columns(5).Width = EntryListView.Width * 0.1051912568306011
        EntryListView.Columns(6).Width = EntryListView.Width * 0.1051912568306011
        EntryListView.Columns(7).Width = EntryListView.Width * 0.1051912568306011
        EntryListView.Columns(8).Width = EntryListView.Width * 0.08196721311475409
        EntryListView.Columns(9).Width = EntryListView.Width * 0.08196721311475409
        EntryListView.Columns(10).Width = EntryListView.Width * 0.08196721311475409
    End Sub

#Region "Form Overrides"

    Private Sub frmTmModeJ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim l_Bmp As Bitmap
        Dim lcm_List As OleDb.OleDbCommand
        Dim lrd_List As OleDb.OleDbDataReader
        Dim ldt_Date As Date

        mbl_Loaded = False

        ' Makes white transparent on a copy of each arrow image. The same bitmap then serves both
        ' the employee arrow and the date arrow on that side.
        l_Bmp = New Bitmap(btnLeftName.Image)
        l_Bmp.MakeTransparent(Color.White)
        btnLeftName.Image = l_Bmp
        btnLeftDate.Image = l_Bmp

        l_Bmp = New Bitmap(btnRightName.Image)
        l_Bmp.MakeTransparent(Color.White)
        btnRightName.Image = l_Bmp
        btnRightDate.Image = l_Bmp

        lcm_List = New OleDb.OleDbCommand
        lcm_List.Connection = AppState.Company.Connection

        '-----------------------------------------------------
        'Get default navigation option
        '-----------------------------------------------------
        If mal_Em.Count > 1 Then
            mtm_Nav = AppState.Company.GetSetting("Timesheet", "Mode J Nav Option", 1)
        Else
            mtm_Nav = AppState.Company.GetSetting("Timesheet", "Mode J Nav Option", 2)
        End If
        mtm_NavDefault = mtm_Nav

        ' Passes False so the value just read is shown but not written back as a new preference.
        SetNavOption(mtm_Nav, False)

        '-----------------------------------------------------
        'Load departments
        '-----------------------------------------------------
        lcm_List.CommandText = "SELECT Id, Title FROM aDp ORDER BY ListPosition"

        ' Each list query fills a combo with cListItem objects (title and id) in ListPosition
        ' order. The reader is closed before the command text changes, because the command is
        ' reused for the next query.
        lrd_List = lcm_List.ExecuteReader
        DepartmentComboBox.DisplayMember = "Display"
        DepartmentComboBox.Items.Clear()
        Do While lrd_List.Read
            DepartmentComboBox.Items.Add(New cListItem(CStr(lrd_List.Item("Title")), CInt(lrd_List.Item("Id"))))
        Loop
        lrd_List.Close()
        ' A list with one item or none leaves nothing to choose, so the combo and its label are
        ' disabled. StartFocus then skips the disabled job combos.
        If DepartmentComboBox.Items.Count <= 1 Then
            DepartmentLabel.Enabled = False
            DepartmentComboBox.Enabled = False
        End If
        '-----------------------------------------------------
        'Load Job1
        '-----------------------------------------------------
        lcm_List.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"

        lrd_List = lcm_List.ExecuteReader
        JobCodeComboBox.DisplayMember = "Display"
        JobCodeComboBox.Items.Clear()
        Do While lrd_List.Read
            JobCodeComboBox.Items.Add(New cListItem(CStr(lrd_List.Item("Title")), CInt(lrd_List.Item("Id"))))
        Loop
        lrd_List.Close()
        If JobCodeComboBox.Items.Count <= 1 Then
            JobCodeLabel.Enabled = False
            JobCodeComboBox.Enabled = False
        End If
        '-----------------------------------------------------
        'Load Job2
        '-----------------------------------------------------
        lcm_List.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"

        lrd_List = lcm_List.ExecuteReader
        JobClassComboBox.DisplayMember = "Display"
        JobClassComboBox.Items.Clear()
        Do While lrd_List.Read
            JobClassComboBox.Items.Add(New cListItem(CStr(lrd_List.Item("Title")), CInt(lrd_List.Item("Id"))))
        Loop
        lrd_List.Close()
        If JobClassComboBox.Items.Count <= 1 Then
            JobClassLabel.Enabled = False
            JobClassComboBox.Enabled = False
        End If
        '-----------------------------------------------------
        'Load Job3
        '-----------------------------------------------------
        lcm_List.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"

        lrd_List = lcm_List.ExecuteReader
        JobCategoryComboBox.DisplayMember = "Display"
        JobCategoryComboBox.Items.Clear()
        Do While lrd_List.Read
            JobCategoryComboBox.Items.Add(New cListItem(CStr(lrd_List.Item("Title")), CInt(lrd_List.Item("Id"))))
        Loop
        lrd_List.Close()
        If JobCategoryComboBox.Items.Count <= 1 Then
            JobCategoryLabel.Enabled = False
            JobCategoryComboBox.Enabled = False
        End If

        IncomeGrid.Clear()

        ' Set column widths
        IncomeGrid.Column(0).Width = 0
        IncomeGrid.Column(1).Width = 0
        IncomeGrid.Column(2).Width = IncomeGrid.Width * 0.27586206896551724
        IncomeGrid.Column(2).Text = "Income"
        IncomeGrid.Column(3).Width = IncomeGrid.Width * 0.20689655172413793
        IncomeGrid.Column(3).Text = "Hours"
        IncomeGrid.Column(3).Alignment = System.Drawing.ContentAlignment.MiddleLeft
        IncomeGrid.Column(4).Width = IncomeGrid.Width * 0.20689655172413793
        IncomeGrid.Column(4).Text = "Rate"
        IncomeGrid.Column(4).Alignment = System.Drawing.ContentAlignment.MiddleLeft
        IncomeGrid.Column(5).Width = IncomeGrid.Width * 0.2413793103448276
        IncomeGrid.Column(5).Text = "Amount"
        IncomeGrid.Column(5).Alignment = System.Drawing.ContentAlignment.MiddleRight

        IncomeGrid.ColumnCalc()
        IncomeGrid.Refresh()

        ' Set Date pickers and display boxes
        '-----------------------------------------------------
        chkBeginning.Checked = AppState.Company.GetSetting("Timesheet", "Mode J Beginning Lock", "0")
        ldt_Date = AppState.Company.GetSetting("Timesheet", "Mode J Beginning Date", Today)

        If chkBeginning.Checked Then
            dtpBeginning.Value = ldt_Date
        Else
            dtpBeginning.Value = Today
        End If

        ldt_Date = AppState.Company.GetSetting("Timesheet", "Mode J Current Date", ldt_Date)
        dtpDate.Value = ldt_Date

        chkEnding.Checked = AppState.Company.GetSetting("Timesheet", "Mode J Ending Lock", "0")
        ' The ending date is never earlier than the beginning date. When it is unlocked it is
        ' always beginning plus four days, so a beginning of the 1st gives an ending of the 5th.
        ldt_Date = AppState.Company.GetSetting("Timesheet", "Mode J Ending Date", ldt_Date.AddDays(4))
        If ldt_Date < dtpBeginning.Value Then ldt_Date = dtpBeginning.Value
        If chkEnding.Checked Then
            dtpEnding.Value = ldt_Date
        Else
            dtpEnding.Value = dtpBeginning.Value.AddDays(4)
        End If

        min_EmIndex = 0

        ' Setting the flag before LoadValues matters: LoadValues exits while the flag is False, so
        ' this call is the first real load.
        mbl_Loaded = True
        LoadValues()

    End Sub

    ''' <summary>
    ''' Runs on every close, including Cancel. It persists both lock states and the three dates that
    ''' Load restores, then pops this form from the application form stack.
    ''' </summary>
    Private Sub frmTmModeJ_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        AppState.Company.SaveSetting("Timesheet", "Mode J Beginning Lock", chkBeginning.Checked)
        AppState.Company.SaveSetting("Timesheet", "Mode J Beginning Date", dtpBeginning.Value)
        AppState.Company.SaveSetting("Timesheet", "Mode J Ending Lock", chkEnding.Checked)
        AppState.Company.SaveSetting("Timesheet", "Mode J Ending Date", dtpEnding.Value)
        AppState.Company.SaveSetting("Timesheet", "Mode J Current Date", dtpDate.Value)

        AppState.FormStack.Pop()

    End Sub

#End Region

    ''' <summary>
    ''' Focus goes to the first enabled job combo, and the department combo is never chosen. With
    ''' all three job combos disabled, it goes to the grid instead.
    ''' </summary>
    Public Sub StartFocus()

        Refresh()

        '-----------------------------------------------------
        'Set the focus to the first enabled combo box
        '-----------------------------------------------------
        If JobCodeComboBox.Enabled Then
            JobCodeComboBox.Focus()
        ElseIf JobClassComboBox.Enabled Then
            JobClassComboBox.Focus()
        ElseIf JobCategoryComboBox.Enabled Then
            JobCategoryComboBox.Focus()
        Else
            IncomeGrid.EnterAtBottom = False
            IncomeGrid.Focus()
        End If

    End Sub

#Region "Values"

    ''' <summary>
    ''' Reloads everything for the employee at min_EmIndex. It fills mal_Tr from the database, shows
    ''' the list, selects the combos, rebuilds the grid, updates the arrows and the index label, and
    ''' finally re-derives the navigation option. mal_Em must hold at least one item.
    ''' </summary>
    Private Sub LoadValues()

        Dim lcm_Tr As OleDb.OleDbCommand
        Dim lda_Em As OleDb.OleDbDataAdapter
        Dim lin_DpLoop As Integer
        Dim ldt_Beg As Date
        Dim ldt_End As Date
        Dim lin_IdDp As Integer
        Dim liL_Em As cListItem
        Dim lrw_Tr As DataRow
        Dim ltb_Tr As DataTable
        Dim ltm_Tr As TimeEntry

        If mbl_Loaded = False Then Exit Sub

        ' With "add next date" as the remembered option, every employee starts on the first day of
        ' the range.
        If mtm_NavDefault = ppTmNavOption.AddNextDate Then dtpDate.Value = dtpBeginning.Value

        '-----------------------------------------------------
        'Get the employee information
        '-----------------------------------------------------
        liL_Em = mal_Em(min_EmIndex)

        txtEmployee.Text = liL_Em.Display
        min_IdEm = liL_Em.Id

        mob_Em = New Employee(min_IdEm, True)
        lin_IdDp = mob_Em.IdDp

        '-----------------------------------------------------
        'Load the existing transaction records
        '-----------------------------------------------------
        mal_Tr = New ArrayList

        ' Widens the range to whole days. A range from the 1st to the 5th covers 1st 00:00:00
        ' through 5th 23:59:59.
        ldt_Beg = New Date(dtpBeginning.Value.Year, dtpBeginning.Value.Month, dtpBeginning.Value.Day, 0, 0, 0)
        ldt_End = New Date(dtpEnding.Value.Year, dtpEnding.Value.Month, dtpEnding.Value.Day, 23, 59, 59)

        lcm_Tr = New OleDb.OleDbCommand
        lcm_Tr.Connection = AppState.Company.Connection

        ' OleDb binds "?" placeholders by position, so the parameters below must be added in the
        ' order IdEm, Beg, End.
        lcm_Tr.CommandText = "SELECT Id FROM aTm" & _
                            " WHERE (EntryMode = " & 100 & _
                                  " OR EntryMode = " & 101 & _
                                  " OR EntryMode = " & 102 & _
                                  " OR EntryMOde = " & 103 & ")" & _
                            " AND IdEm = ?" & _
                            " AND PunchIn BETWEEN ? AND ?" & _
                            " ORDER BY PunchIn"
        lcm_Tr.Parameters.Add("IdEm", OleDb.OleDbType.Integer).Value = min_IdEm
        lcm_Tr.Parameters.Add("Beg", OleDb.OleDbType.Date).Value = ldt_Beg
        lcm_Tr.Parameters.Add("End", OleDb.OleDbType.Date).Value = ldt_End

        lda_Em = New OleDb.OleDbDataAdapter
        lda_Em.SelectCommand = lcm_Tr

        ltb_Tr = New DataTable
        lda_Em.Fill(ltb_Tr)

        min_TrIndex = 0

        ' Rows arrive in PunchIn order, so the indices 1, 2, 3, and so on follow time order. Each
        ' entry is reloaded by its Id.
        For Each lrw_Tr In ltb_Tr.Rows
            min_TrIndex += 1
            ltm_Tr = New TimeEntry(lrw_Tr("Id"))
            ltm_Tr.Index = min_TrIndex
            ltm_Tr.GetAbbreviations()
            mal_Tr.Add(ltm_Tr)
            lin_IdDp = ltm_Tr.IdDp
        Next

        ' The combo selection below uses the department found in this loop.
        LoadTransactions()

        '-----------------------------------------------------
        'Load department
        '-----------------------------------------------------
        For lin_DpLoop = 0 To DepartmentComboBox.Items.Count - 1
            If DirectCast(DepartmentComboBox.Items(lin_DpLoop), cListItem).Id = lin_IdDp Then
                DepartmentComboBox.SelectedIndex = lin_DpLoop
                Exit For
            End If
        Next
        For lin_DpLoop = 0 To JobCodeComboBox.Items.Count - 1
            If DirectCast(JobCodeComboBox.Items(lin_DpLoop), cListItem).Id = mob_Em.IdJ1 Then
                JobCodeComboBox.SelectedIndex = lin_DpLoop
                Exit For
            End If
        Next
        For lin_DpLoop = 0 To JobClassComboBox.Items.Count - 1
            If DirectCast(JobClassComboBox.Items(lin_DpLoop), cListItem).Id = mob_Em.IdJ2 Then
                JobClassComboBox.SelectedIndex = lin_DpLoop
                Exit For
            End If
        Next
        For lin_DpLoop = 0 To JobCategoryComboBox.Items.Count - 1
            If DirectCast(JobCategoryComboBox.Items(lin_DpLoop), cListItem).Id = mob_Em.IdJ3 Then
                JobCategoryComboBox.SelectedIndex = lin_DpLoop
                Exit For
            End If
        Next

        LoadIncomeGrid()

        ' These enabled states must be set before ResetNavOption, which reads
        ' btnSaveNextEm.Enabled to choose a fallback.
        If min_EmIndex = 0 Then
            btnLeftName.Enabled = False
        Else
            btnLeftName.Enabled = True
        End If

        If min_EmIndex >= mal_Em.Count - 1 Then
            btnRightName.Enabled = False
            btnSaveNextEm.Enabled = False
            lblSaveNextEm.Enabled = False
        Else
            btnRightName.Enabled = True
            btnSaveNextEm.Enabled = True
            lblSaveNextEm.Enabled = True
        End If

        '-----------------------------------------------------
        'Index
        '-----------------------------------------------------
        lblIndex.Text = (min_EmIndex + 1) & " of " & mal_Em.Count

        Cursor.Current = Cursors.Default
        mbl_Dirty = False

        ResetNavOption()

    End Sub

    ''' <summary>
    ''' Builds one grid row per income in IncAL. Row n is created by raising Rows to n + 1, and
    ''' lin_Count starts at -1 so that the first income becomes row 0.
    ''' </summary>
    Private Sub LoadIncomeGrid()

        Dim lin_Count As Integer
        Dim lob_Inc As Income2

        IncomeGrid.Clear()

        lin_Count = -1

        For Each lob_Inc In mob_Em.IncAL
            lin_Count += 1
            IncomeGrid.Rows = lin_Count + 1

            IncomeGrid.Row(lin_Count).Cell(0).Text = ""
            IncomeGrid.Row(lin_Count).Cell(1).Text = lob_Inc.IdCoInc
            IncomeGrid.Row(lin_Count).Cell(2).Text = clsCoInc.GetAbbreviation(lob_Inc.IdCoInc)

            ' Hourly and salary incomes take hours in column 3 with the hours calculator key.
            ' Piece and tips-percent incomes take a quantity in column 3 with the dollar
            ' calculator key. Every other income takes an amount in column 5. The rate is shown
            ' read-only, with two to six decimals, so 12.5 shows as "12.50".
            Select Case lob_Inc.Calculation
                Case IncCalculation.cpIncHourly, IncCalculation.cpIncSalary
                    IncomeGrid.Row(lin_Count).Cell(3).Text = "0.00"
                    IncomeGrid.Row(lin_Count).Cell(3).EditStatus = EditStatus.cpRequired
                    IncomeGrid.Row(lin_Count).Cell(3).KeyAction = KeyAction.cpCalcHours
                    IncomeGrid.Row(lin_Count).Cell(4).Text = Format(lob_Inc.Rate, "0.00####")
                    IncomeGrid.Row(lin_Count).Cell(4).EditStatus = EditStatus.cpNoEdit
                    IncomeGrid.Row(lin_Count).Cell(4).KeyAction = KeyAction.cpNone
                Case IncCalculation.cpIncPiece, IncCalculation.cpIncTipsPercent
                    IncomeGrid.Row(lin_Count).Cell(3).Text = "0.00"
                    IncomeGrid.Row(lin_Count).Cell(3).EditStatus = EditStatus.cpRequired
                    IncomeGrid.Row(lin_Count).Cell(3).KeyAction = KeyAction.cpCalcDollar
                    IncomeGrid.Row(lin_Count).Cell(4).Text = Format(lob_Inc.Rate, "0.00####")
                    IncomeGrid.Row(lin_Count).Cell(4).EditStatus = EditStatus.cpNoEdit
                    IncomeGrid.Row(lin_Count).Cell(4).KeyAction = KeyAction.cpNone
                Case Else
                    IncomeGrid.Row(lin_Count).Cell(5).Text = "0.00"
                    IncomeGrid.Row(lin_Count).Cell(5).EditStatus = EditStatus.cpRequired
                    IncomeGrid.Row(lin_Count).Cell(5).KeyAction = KeyAction.cpCalcDollar
            End Select

        Next

        IncomeGrid.EnterAtBottom = False
        ' StartFocus also runs here, so every grid rebuild returns focus to the first enabled job
        ' combo.
        StartFocus()

    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds the entry list from mal_Tr after sorting it. ArrayList.Sort uses each TimeEntry's
    ''' own comparison. Voided entries are hidden but stay in mal_Tr.
    ''' </summary>
    Private Sub LoadTransactions()

        Dim itmX As ListViewItem
        Dim ldc_Hours As Decimal
        Dim ldc_Amount As Decimal
        Dim ltm_Tr As TimeEntry

        EntryListView.Items.Clear()

        ldc_Amount = 0
        ldc_Hours = 0

        ' The eleven values added per row match the eleven columns: the hidden index, status,
        ' date, department, three job abbreviations, income, then hours, rate and amount.
        mal_Tr.Sort()

        For Each ltm_Tr In mal_Tr
            '-----------------------------------------------------
            'Calculate hours
            '-----------------------------------------------------
            ltm_Tr.GetAbbreviations()

            If ltm_Tr.Status <> Status.Void Then
                itmX = New ListViewItem
                itmX.SubItems(0).Text = ltm_Tr.Index.ToString
                itmX.SubItems.Add(ltm_Tr.Status.ToString)
                itmX.SubItems.Add(Format(ltm_Tr.PunchIn, AppState.Company.DateFormat))
                itmX.SubItems.Add(ltm_Tr.DpAbbreviation)
                itmX.SubItems.Add(ltm_Tr.J1Abbreviation)
                itmX.SubItems.Add(ltm_Tr.J2Abbreviation)
                itmX.SubItems.Add(ltm_Tr.J3Abbreviation)
                itmX.SubItems.Add(ltm_Tr.IncAbbreviation)
                ' Only hourly entries add to the hours total. Piece and sales entries show their
                ' quantity and rate but count toward neither total. Every other mode shows Hours
                ' as an amount and adds it to the amount total, so an hourly 8 and an other-mode
                ' 25 give totals of 8.00 and 25.00.
                Select Case ltm_Tr.Mode
                    Case ppTmMode.JHourly_Mode
                        itmX.SubItems.Add(Format(ltm_Tr.Hours, "0.00"))
                        itmX.SubItems.Add(Format(ltm_Tr.Rate, "0.00####"))
                        ldc_Hours += ltm_Tr.Hours
                        itmX.SubItems.Add("")
                    Case ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode
                        itmX.SubItems.Add(Format(ltm_Tr.Hours, "0.00"))
                        itmX.SubItems.Add(Format(ltm_Tr.Rate, "0.00####"))
                        itmX.SubItems.Add("")
                    Case Else
                        itmX.SubItems.Add("")
                        itmX.SubItems.Add("")
                        itmX.SubItems.Add(Format(ltm_Tr.Hours, "0.00"))
                        ldc_Amount += ltm_Tr.Hours
                End Select

                EntryListView.Items.Add(itmX)
            End If
        Next

        txtTotalHours.Text = Format(ldc_Hours, "0.00")
        txtTotalAmount.Text = Format(ldc_Amount, "0.00")
    End Sub

#Region "Date Handlers"

    ''' <summary>
    ''' Turns each grid row into a new TimeEntry in mal_Tr for the current date, without saving it.
    ''' Rows whose value is zero or not numeric are dropped. The grid is cleared afterwards, so
    ''' callers rebuild it or reload. The function always returns True.
    ''' </summary>
    Private Function GetTransactions() As Boolean

        Dim lin_Loop As Integer
        Dim ldt_Date As Date
        Dim ien_Mode As ppTmMode
        Dim lin_IdCoInc As Integer
        Dim lob_Inc As Income2
        Dim ltm_Tr As TimeEntry

        ldt_Date = New Date(dtpDate.Value.Year, dtpDate.Value.Month, dtpDate.Value.Day, 0, 0, 0)
        '-----------------------------------------------------
        'Add the grid entries to the array
        '-----------------------------------------------------
        For lin_Loop = 0 To IncomeGrid.Rows - 1
            ' The hidden column 1 text is converted implicitly to Integer and matched against
            ' IncAL. Each matching income yields its own entry.
            lin_IdCoInc = IncomeGrid.Row(lin_Loop).Cell(1).Text

            For Each lob_Inc In mob_Em.IncAL
                If lob_Inc.IdCoInc = lin_IdCoInc Then

                    ' Maps the income calculation to an entry mode, in the same grouping
                    ' LoadIncomeGrid uses for its cells.
                    Select Case lob_Inc.Calculation
                        Case IncCalculation.cpIncHourly, IncCalculation.cpIncSalary
                            ien_Mode = ppTmMode.JHourly_Mode
                        Case IncCalculation.cpIncPiece
                            ien_Mode = ppTmMode.JPiece_Mode
                        Case IncCalculation.cpIncTipsPercent
                            ien_Mode = ppTmMode.JSales_Mode
                        Case Else
                            ien_Mode = ppTmMode.JOther_Mode
                    End Select

                    ltm_Tr = New TimeEntry(mob_Em.Id, ien_Mode)
                    min_TrIndex += 1

                    ltm_Tr.Index = min_TrIndex
                    ' Row n on a date gets PunchIn at 00:00:0n (row 2 on the 5th gives 00:00:02).
                    ' This keeps PunchIn distinct and in grid order within that date, while
                    ' PunchOut stays at midnight.
                    ltm_Tr.PunchIn = ldt_Date.AddSeconds(lin_Loop)
                    ltm_Tr.PunchOut = ldt_Date
                    ' Each of the four combos must have a selected item here, since SelectedItem
                    ' is cast and its Id read directly.
                    ltm_Tr.IdDp = DirectCast(DepartmentComboBox.SelectedItem, cListItem).Id
                    ltm_Tr.IdJ1 = DirectCast(JobCodeComboBox.SelectedItem, cListItem).Id
                    ltm_Tr.IdJ2 = DirectCast(JobClassComboBox.SelectedItem, cListItem).Id
                    ltm_Tr.IdJ3 = DirectCast(JobCategoryComboBox.SelectedItem, cListItem).Id
                    ltm_Tr.IdCoInc = lob_Inc.IdCoInc

                    Select Case ien_Mode
                        Case ppTmMode.JHourly_Mode
                            If IsNumeric(IncomeGrid.Row(lin_Loop).Cell(3).Text) Then
                                ltm_Tr.Hours = IncomeGrid.Row(lin_Loop).Cell(3).Text
                            Else
                                ltm_Tr.Hours = 0
                            End If

                            If IsNumeric(IncomeGrid.Row(lin_Loop).Cell(4).Text) Then
                                ' The rate comes from the grid's read-only rate cell, that is, the
                                ' income rate as LoadIncomeGrid formatted it.
                                ltm_Tr.Rate = IncomeGrid.Row(lin_Loop).Cell(4).Text
                            Else
                                ltm_Tr.Rate = 0
                            End If
                            If clsCoInc.GetOvertime(ltm_Tr.IdCoInc) Then
                                ltm_Tr.IncType = ppTmIncType.Overtime
                            Else
                                ltm_Tr.IncType = ppTmIncType.Straight
                            End If

                        Case ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode
                            If IsNumeric(IncomeGrid.Row(lin_Loop).Cell(3).Text) Then
                                ltm_Tr.Hours = IncomeGrid.Row(lin_Loop).Cell(3).Text
                            Else
                                ltm_Tr.Hours = 0
                            End If

                            If IsNumeric(IncomeGrid.Row(lin_Loop).Cell(4).Text) Then
                                ltm_Tr.Rate = IncomeGrid.Row(lin_Loop).Cell(4).Text
                            Else
                                ltm_Tr.Rate = 0
                            End If
                            ltm_Tr.IncType = ppTmIncType.NoCount

                        ' For other modes the Hours field carries the dollar amount from column 5,
                        ' which LoadTransactions then shows and totals as an amount.
                        Case Else
                            If IsNumeric(IncomeGrid.Row(lin_Loop).Cell(5).Text) Then
                                ltm_Tr.Hours = IncomeGrid.Row(lin_Loop).Cell(5).Text
                            Else
                                ltm_Tr.Hours = 0
                            End If

                            ltm_Tr.IncType = ppTmIncType.NoCount
                    End Select

                    ' An entry is kept only when its Hours field is nonzero.
                    If ltm_Tr.Hours <> 0 Then
                        mal_Tr.Add(ltm_Tr)
                    End If
                End If
            Next
        Next

        IncomeGrid.Clear()

        GetTransactions = True

    End Function

    ''' <summary>
    ''' Calls Save on every entry in mal_Tr, both loaded and new, including voided ones. What Save
    ''' does with each status is left to TimeEntry.
    ''' </summary>
    Private Sub SaveTransactions()

        Dim ltm_Tr As TimeEntry

        For Each ltm_Tr In mal_Tr
            ltm_Tr.Save()
        Next

    End Sub

    ''' <summary>
    ''' Both the save-next button and the right employee arrow save and move forward.
    ''' </summary>
    Private Sub btnSaveNextEm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNextEm.Click, btnRightName.Click

        SaveAndLoadNextEm()

    End Sub

    ''' <summary>
    ''' Gathers and saves the grid entries, moves to the next employee, and reloads from the
    ''' database. On the last employee the index is clamped, the form beeps, and the same employee
    ''' is reloaded.
    ''' </summary>
    Private Sub SaveAndLoadNextEm()

        If GetTransactions() Then
            SaveTransactions()
            min_EmIndex = min_EmIndex + 1
            If min_EmIndex > mal_Em.Count - 1 Then
                min_EmIndex = mal_Em.Count - 1
                Beep()
            End If
            LoadValues()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors SaveAndLoadNextEm backwards. On the first employee it saves, beeps and reloads the
    ''' same employee.
    ''' </summary>
    Private Sub btnLeftName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftName.Click

        If GetTransactions() Then
            SaveTransactions()
            min_EmIndex = min_EmIndex - 1
            If min_EmIndex < 0 Then
                min_EmIndex = 0
                Beep()
            End If
            LoadValues()
        End If

    End Sub

    Private Sub btnRightDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightDate.Click, btnAddNextDate.Click
        ClickRightDate()
    End Sub

    ''' <summary>
    ''' Adds the grid entries to mal_Tr without saving them, then moves the date forward one day
    ''' unless that would pass the ending date. They are saved only by a later save action, and any
    ''' LoadValues call rebuilds mal_Tr from the database first.
    ''' </summary>
    Private Sub ClickRightDate()

        Dim ldt_Date As Date

        If GetTransactions() Then
            LoadTransactions()
        End If

        ' With the current date on the 5th and an ending date of the 5th, the date stays on the
        ' 5th and the grid is rebuilt for the same day.
        ldt_Date = dtpDate.Value.AddDays(1)
        If ldt_Date <= dtpEnding.Value Then
            dtpDate.Value = ldt_Date
        End If

        LoadIncomeGrid()

    End Sub

    Private Sub btnLeftDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftDate.Click

        Dim ldt_Date As Date

        If GetTransactions() Then
            LoadTransactions()
        End If

        ' Stepping back stops at the beginning date in the same way.
        ldt_Date = dtpDate.Value.AddDays(-1)
        If ldt_Date >= dtpBeginning.Value Then
            dtpDate.Value = ldt_Date
        End If

        LoadIncomeGrid()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ClickAdd()
    End Sub

    ''' <summary>
    ''' Adds the grid entries to mal_Tr and redisplays them, keeping the same date.
    ''' </summary>
    Private Sub ClickAdd()

        If Me.GetTransactions() Then
            Me.LoadTransactions()
            Me.LoadIncomeGrid()
        End If

    End Sub

    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        ClickSaveClose()
    End Sub

    Private Sub ClickSaveClose()

        If GetTransactions() Then
            SaveTransactions()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes without gathering or saving. The Closing handler still persists the dates and locks.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Me.DeleteTrans()
    End Sub

#End Region

#Region "Date Locking"

    ''' <summary>
    ''' Handles both range pickers. The ending date is pulled up to the beginning date, and setting
    ''' it raises this handler again. The current date is then clamped into the range, and the range
    ''' is reloaded.
    ''' </summary>
    Private Sub dtpPeriod_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEnding.ValueChanged, dtpBeginning.ValueChanged

        If dtpEnding.Value < dtpBeginning.Value Then
            MessageBox.Show("The ending date must be after the beginning date.", "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtpEnding.Value = dtpBeginning.Value
        End If

        If dtpDate.Value < dtpBeginning.Value Then dtpDate.Value = dtpBeginning.Value
        If dtpDate.Value > dtpEnding.Value Then dtpDate.Value = dtpEnding.Value

        ' The bounds are widened first so the new MinDate and MaxDate never conflict with the old
        ' ones, since DateTimePicker rejects a MinDate above its current MaxDate.
        dtpDate.MinDate = New Date(1753, 1, 1)
        dtpDate.MaxDate = New Date(2100, 12, 31)

        dtpDate.MinDate = dtpBeginning.Value
        dtpDate.MaxDate = dtpEnding.Value

        LoadValues()

    End Sub

    ''' <summary>
    ''' A locked beginning date cannot be edited. The lock state is saved on close and decides
    ''' whether Load restores the saved date.
    ''' </summary>
    Private Sub chkBeginning_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeginning.CheckedChanged

        lblBeginning.Enabled = Not chkBeginning.Checked
        dtpBeginning.Enabled = Not chkBeginning.Checked

        If chkBeginning.Checked Then
            chkBeginning.Text = "Unlock"
        Else
            chkBeginning.Text = "Lock"
        End If

    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        txtDay.Text = dtpDate.Value.DayOfWeek.ToString
    End Sub

    Private Sub chkEnding_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnding.CheckedChanged

        lblEnding.Enabled = Not chkEnding.Checked
        dtpEnding.Enabled = Not chkEnding.Checked

        If chkEnding.Checked Then
            chkEnding.Text = "Unlock"
        Else
            chkEnding.Text = "Lock"
        End If

    End Sub

#End Region

#Region "Navigation"

    ''' <summary>
    ''' Pressing on any of the four navigation labels starts a copy drag. Dropping on a label, or
    ''' clicking it, makes that label's action the saved preference.
    ''' </summary>
    Private Sub NavLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblSaveNextEm.MouseDown, lblAddNextDate.MouseDown, lblAdd.MouseDown, lblSaveClose.MouseDown

        Dim llbl As Label

        llbl = DirectCast(sender, Label)

        llbl.Image = Nothing
        llbl.Text = ""

        Dim dropdata As New DataObject()
        'Initiate the drag-and-drop operation.
        llbl.DoDragDrop(dropdata, DragDropEffects.Copy)

    End Sub

    Private Sub NavLabel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblSaveNextEm.DragEnter, lblAddNextDate.DragEnter, lblAdd.DragEnter, lblSaveClose.DragEnter

        e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Picks the current action from the remembered default, falling back when its button is
    ''' disabled. For example, "save and next" on the last employee becomes "save and close".
    ''' Defaults of Add or SaveClose leave mtm_Nav as it is. The result is shown but not saved.
    ''' </summary>
    Private Sub ResetNavOption()

        Select Case mtm_NavDefault
            Case ppTmNavOption.SaveNextEm
                If btnSaveNextEm.Enabled Then
                    mtm_Nav = ppTmNavOption.SaveNextEm
                Else
                    mtm_Nav = ppTmNavOption.SaveClose
                End If
            Case ppTmNavOption.AddNextDate
                If btnAddNextDate.Enabled Then
                    mtm_Nav = ppTmNavOption.AddNextDate
                ElseIf btnSaveNextEm.Enabled Then
                    mtm_Nav = ppTmNavOption.SaveNextEm
                Else
                    mtm_Nav = ppTmNavOption.SaveClose
                End If
        End Select

        SetNavOption(mtm_Nav, False)
        StartFocus()

    End Sub

    ''' <summary>
    ''' Clears all four arrows and marks one. With SaveSetting True the choice is written to the
    ''' company settings and becomes the default that ResetNavOption falls back from. The False
    ''' callers only show a fallback, so the stored preference is kept.
    ''' </summary>
    Private Sub SetNavOption(ByVal nav As ppTmNavOption, ByVal SaveSetting As Boolean)

        lblSaveNextEm.Text = ""
        lblAddNextDate.Text = ""
        lblAdd.Text = ""
        lblSaveClose.Text = ""

        Select Case nav
            Case ppTmNavOption.SaveNextEm
                lblSaveNextEm.Text = "-->"
            Case ppTmNavOption.AddNextDate
                lblAddNextDate.Text = "-->"
            Case ppTmNavOption.Add
                lblAdd.Text = "-->"
            Case ppTmNavOption.SaveClose
                lblSaveClose.Text = "-->"
        End Select

        mtm_Nav = nav

        If SaveSetting Then
            AppState.Company.SaveSetting("Timesheet", "Mode J Nav Option", nav)
            mtm_NavDefault = mtm_Nav
        End If

    End Sub

    Private Sub lblSaveNextEm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveNextEm.Click
        SetNavOption(ppTmNavOption.SaveNextEm, True)
    End Sub

    Private Sub lblAddNextDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAddNextDate.Click
        SetNavOption(ppTmNavOption.AddNextDate, True)
    End Sub

    Private Sub lblAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAdd.Click
        SetNavOption(ppTmNavOption.Add, True)
    End Sub

    Private Sub lblSaveClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSaveClose.Click
        SetNavOption(ppTmNavOption.SaveClose, True)
    End Sub

    Private Sub lblSaveNextEm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblSaveNextEm.DragDrop
        SetNavOption(ppTmNavOption.SaveNextEm, True)
    End Sub

    Private Sub lblAddNextDate_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblAddNextDate.DragDrop
        SetNavOption(ppTmNavOption.AddNextDate, True)
    End Sub

    Private Sub lblAdd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblAdd.DragDrop
        SetNavOption(ppTmNavOption.Add, True)
    End Sub

    Private Sub lblSaveClose_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblSaveClose.DragDrop
        SetNavOption(ppTmNavOption.SaveClose, True)
    End Sub

#End Region

    ''' <summary>
    ''' New entries built later take the department straight from this combo in GetTransactions.
    ''' </summary>
    Private Sub DepartmentComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DepartmentComboBox.SelectedIndexChanged

        Dim lin_IdDp As Integer
        Dim lob_Tm As TimeEntry
        Dim lst_DpAb As String

        lin_IdDp = DirectCast(DepartmentComboBox.SelectedItem, cListItem).Id
        ' The abbreviation is looked up once and copied to each unsaved entry, so the redisplayed
        ' list shows the new department.
        lst_DpAb = JobRecord.GetAbbreviation(lin_IdDp, JobType.Department)

        For Each lob_Tm In mal_Tr
            ' Only entries not yet saved (Id 0) take the new department. Entries loaded from
            ' the database keep their own.
            If lob_Tm.Id = 0 Then
                lob_Tm.IdDp = lin_IdDp
                lob_Tm.DpAbbreviation = lst_DpAb
            End If
        Next

        LoadTransactions()

    End Sub

    ''' <summary>
    ''' Converts Enter into Tab on the combos and date pickers when the user setting asks for it.
    ''' KeyChar 13 equals Keys.Enter.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DepartmentComboBox.KeyPress, JobCodeComboBox.KeyPress, JobClassComboBox.KeyPress, JobCategoryComboBox.KeyPress, dtpDate.KeyPress, dtpBeginning.KeyPress, dtpEnding.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then
            SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reformats a numeric cell to two to six decimals after editing, so "8" becomes "8.00". Text
    ''' that is not numeric stays as typed, and GetTransactions reads it as zero.
    ''' </summary>
    Private Sub FormatHours(ByVal lin_Row As Integer, ByVal lin_Cell As Integer) Handles IncomeGrid.EditComplete

        Dim ldc_Hrs As Decimal

        If IsNumeric(IncomeGrid.Row(lin_Row).Cell(lin_Cell).Text) Then
            ldc_Hrs = IncomeGrid.Row(lin_Row).Cell(lin_Cell).Text
            IncomeGrid.Row(lin_Row).Cell(lin_Cell).Text = Format(ldc_Hrs, "0.00####")
        End If

    End Sub

    ''' <summary>
    ''' Focus landing on txtFocus runs whichever action the arrow currently marks, so reaching it
    ''' acts like pressing that button.
    ''' </summary>
    Private Sub txtFocus_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFocus.GotFocus

        Select Case mtm_Nav
            Case ppTmNavOption.SaveNextEm : SaveAndLoadNextEm()
            Case ppTmNavOption.AddNextDate : ClickRightDate()
            Case ppTmNavOption.Add : ClickAdd()
            Case ppTmNavOption.SaveClose : ClickSaveClose()
        End Select

    End Sub

    Private Sub EntryListView_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles EntryListView.KeyDown
        If e.KeyCode = Keys.Delete Then
            DeleteTrans()
        End If
    End Sub

    ''' <summary>
    ''' Finds each selected row's entry through the hidden index in column 0. Only entries with
    ''' status Add are voided. Voided entries disappear from the list but remain in mal_Tr.
    ''' </summary>
    Private Sub DeleteTrans()

        Dim lin_Loop As Integer
        Dim lin_Se As Integer
        Dim lv_itemX As Windows.Forms.ListViewItem
        Dim ltm_Tr As TimeEntry

        For Each lv_itemX In EntryListView.SelectedItems
            lin_Se = CInt(lv_itemX.SubItems(0).Text)
            For lin_Loop = 0 To mal_Tr.Count - 1
                If DirectCast(mal_Tr(lin_Loop), TimeEntry).Index = lin_Se Then
                    ltm_Tr = DirectCast(mal_Tr(lin_Loop), TimeEntry)
                    If ltm_Tr.Status = Status.Add Then
                        ltm_Tr.Status = Status.Void
                    End If
                End If
            Next
        Next
        LoadTransactions()

    End Sub

#Region "Help"

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help processing, so only this form's topic is
    ''' shown.
    ''' </summary>
    Private Sub frmTmModeJ_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(AppState.MainForm, "Tm_ModeJ")
    End Sub

#End Region

    ''' <summary>
    ''' Opens the calculator matching the cell's key action (hours or dollar) and, on OK, writes its
    ''' value with two decimals into the current cell. The dialog is disposed explicitly because a
    ''' form shown with ShowDialog is not disposed on close.
    ''' </summary>
    Private Sub IncomeGrid_KeyActivated(ByVal eAct As RenbeTix.Support.cEnum.KeyAction, ByVal lin_Row As Integer, ByVal lin_KeyCode As Integer) Handles IncomeGrid.KeyActivated

        Dim lsp_Calculator As frmSpCalculator = Nothing

        If eAct = KeyAction.cpCalcDollar Then
            lsp_Calculator = New frmSpCalculator(KeyAction.cpCalcDollar)
        ElseIf eAct = KeyAction.cpCalcHours Then
            lsp_Calculator = New frmSpCalculator(KeyAction.cpCalcHours)
        End If
        lsp_Calculator.ShowDialog()

        If lsp_Calculator.DialogResult = DialogResult.OK Then
            IncomeGrid.CurrentText = Format(lsp_Calculator.Value, "0.00")
        End If

        lsp_Calculator.Dispose()

    End Sub

End Class
End Namespace
