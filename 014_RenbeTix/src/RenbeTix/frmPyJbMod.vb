' Lets the user split one paycheck's income lines across three job dimensions, each chosen from a
' list loaded from the company database. Work happens on a copy: Load builds PayrollJob objects
' from the paycheck's JobEntries, shows the first in the grid as the current job (m_jb) and puts
' the rest in m_alJb and the list view. Grid edits update m_jb's increments and totals. Save moves
' m_jb into m_alJb and starts a new job holding only the amounts not yet allocated. Edit and
' Delete take an entry back out by its Index. The paycheck's JobEntries are replaced only in
' ExitOnSave, reached from Apply or from saving an all-zero job.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmPyJbMod

    ''' <summary>
    ''' Highest job Index seen so far, taken from the loaded entries and raised by one on each save;
    ''' the list view stores this Index so entries can be found again in m_alJb.
    ''' </summary>
    Private m_intIndex As Int32
    ''' <summary>
    ''' Paycheck being edited; its JobEntries are replaced only in ExitOnSave.
    ''' </summary>
    Private m_pyhd As PayCheck
    ''' <summary>
    ''' Saved jobs, never including the job in the grid; SetTotals adds the two together.
    ''' </summary>
    Private m_alJb As ArrayList = New ArrayList
    ''' <summary>
    ''' Job currently shown and edited in the grid.
    ''' </summary>
    Private m_jb As PayrollJob
    ''' <summary>
    ''' Company setting "Add Incomes"; when True, ShowGrid appends a row with an Add button.
    ''' </summary>
    Private m_blnAdd As Boolean

    Friend Sub New(ByVal pyhd As PayCheck)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_pyhd = pyhd

        ' Header fields are display only; nothing on the form writes them back.
        txtEmployee.Text = Employee.GetName(m_pyhd.IdEm, AppState.Company.NameFormat)
        txtPayDate.Text = Format(m_pyhd.PayDate, AppState.Company.DateFormat)

        ' set the headers
        lsv.Width = pnlSize.Width
        ' Fixed fractions of the list view width: three equal dimension columns and a narrower
        ' amount column, about 0.96 of the width in all, e.g. a width of 588 gives 160, 160, 160
        ' and 85. The fifth sub item, the job Index, gets no width here.
        lsv.Columns(0).Width = CInt(lsv.Width * 0.272108843537415)
        lsv.Columns(1).Width = CInt(lsv.Width * 0.272108843537415)
        lsv.Columns(2).Width = CInt(lsv.Width * 0.272108843537415)
        lsv.Columns(3).Width = CInt(lsv.Width * 0.1445578231292517)

    End Sub 'New

    Private Sub frmPyJbMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cmd As OleDbCommand, rdr As OleDbDataReader
        Dim i As Int32, jb As PayrollJob

        ' CBool turns a numeric string into a Boolean, so the default "0" gives False and the Add
        ' row is hidden unless the setting is on.
        m_blnAdd = CBool(AppState.Company.GetSetting("Settings", "Add Incomes", "0"))

        ' setup grid
        grd.Column(0).Width = CInt(grd.Width * 0.46835443037974683)
        grd.Column(0).Alignment = Drawing.ContentAlignment.MiddleLeft
        grd.Column(0).Text = "Income"
        ' Grid widths are also fractions, e.g. a grid width of 790 gives 370, 120, 120 and 140.
        ' Column 4 gets no header or width here but holds the increment Index written in ShowJb
        ' and read in grd_EditComplete.
        grd.Column(1).Width = CInt(grd.Width * 0.1518987341772152)
        grd.Column(1).Alignment = Drawing.ContentAlignment.MiddleLeft
        grd.Column(1).Text = "Hours"
        grd.Column(2).Width = CInt(grd.Width * 0.1518987341772152)
        grd.Column(2).Alignment = Drawing.ContentAlignment.MiddleLeft
        grd.Column(2).Text = "Rate"
        grd.Column(3).Width = CInt(grd.Width * 0.17721518987341772)
        grd.Column(3).Alignment = Drawing.ContentAlignment.MiddleRight
        grd.Column(3).Text = "Amount"
        grd.ColumnCalc()

        cmd = New OleDbCommand
        ' One command on the company connection runs all three queries; each reader is closed
        ' before the command runs again.
        cmd.Connection = AppState.Company.Connection

        ' make combo boxes
        cmd.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        ' Each list item keeps the title and Id, so ShowJb can select by Id and
        ' SaveJobToCollection can read back both.
        rdr = cmd.ExecuteReader()
        cboJ1.DisplayMember = "Display"
        Do While rdr.Read
            cboJ1.Items.Add(New cListItem(CStr(rdr.Item("Title")), CInt(rdr.Item("Id"))))
        Loop
        rdr.Close()

        cmd.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        rdr = cmd.ExecuteReader()
        cboJ2.DisplayMember = "Display"
        Do While rdr.Read
            cboJ2.Items.Add(New cListItem(CStr(rdr.Item("Title")), CInt(rdr.Item("Id"))))
        Loop
        rdr.Close()

        cmd.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        rdr = cmd.ExecuteReader()
        cboJ3.DisplayMember = "Display"
        Do While rdr.Read
            cboJ3.Items.Add(New cListItem(CStr(rdr.Item("Title")), CInt(rdr.Item("Id"))))
        Loop
        rdr.Close()

        m_alJb.Clear()

        ' With no stored entries, the grid starts with a new job from NewJb and m_alJb stays
        ' empty.
        If m_pyhd.JobEntries.Count = 0 Then
            ShowJb(NewJb())
        Else

            ' Builds new PayrollJob objects from the stored entries; the paycheck's own list is
            ' not cleared until ExitOnSave.
            For Each jb In m_pyhd.JobEntries
                m_alJb.Add(New PayrollJob(jb))
                If jb.Index > m_intIndex Then m_intIndex = jb.Index
            Next

            ' Totals are recalculated before display, so the list view amounts and SetTotals use
            ' current values.
            For i = 0 To m_alJb.Count - 1
                jb = CType(m_alJb(i), PayrollJob)
                jb.CalculateTotals()
                If i = 0 Then
                    ShowJb(jb)
                Else
                    AddJbToListView(jb)
                End If
            Next

            ' The first job now lives in m_jb, so it leaves m_alJb. With three entries, entry 0 is
            ' in the grid and entries 1 and 2 are in the list view and m_alJb.
            m_alJb.RemoveAt(0)

        End If

        SetTotals()

        ' A dimension list is enabled only when it offers more than one choice.
        cboJ1.Enabled = (cboJ1.Items.Count > 1)
        lblJ1.Enabled = (cboJ1.Items.Count > 1)
        cboJ2.Enabled = (cboJ2.Items.Count > 1)
        lblJ2.Enabled = (cboJ2.Items.Count > 1)
        cboJ3.Enabled = (cboJ3.Items.Count > 1)
        lblJ3.Enabled = (cboJ3.Items.Count > 1)

        GetFirstFocus()

    End Sub

    ''' <summary>
    ''' Focus goes to the first enabled dimension list, or to the grid when all three are disabled.
    ''' </summary>
    Private Sub GetFirstFocus()
        If cboJ1.Enabled Then
            cboJ1.Focus()
        ElseIf cboJ2.Enabled Then
            cboJ2.Focus()
        ElseIf cboJ3.Enabled Then
            cboJ3.Focus()
        Else
            grd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds a new job for the paycheck. For flat and composed increments it subtracts what saved
    ''' jobs already hold for the same company income, so the job starts with the remainder. The
    ''' result is floored at zero after each subtraction: a start of 500 against saved 200 and 350
    ''' gives 300, then 0.
    ''' </summary>
    Private Function NewJb() As PayrollJob
        Dim jb As PayrollJob, jbNew As PayrollJob, jbinc As PayrollJobIncrement
        Dim jbincTemp As PayrollJobIncrement

        jb = New PayrollJob(m_pyhd.Id, m_pyhd.IdEm, m_pyhd.Frequency)

        For Each jbinc In jb.JbIncAL
            Select Case jbinc.Calculation
                Case cEnum.IncCalculation.FlatAmount, _
                    cEnum.IncCalculation.ComposedA, _
                    cEnum.IncCalculation.ComposedC, _
                    cEnum.IncCalculation.ComposedNH
                    ' this income or deduction is composed of other incomes
                    ' need to check to see that these incomes are not separated in this
                    ' current jobbing column
                    For Each jbNew In m_alJb
                        ' Compares against every increment of every saved job with the same
                        ' company income. btnSave calls this after SaveJobToCollection, so the job
                        ' just saved is counted.
                        For Each jbincTemp In jbNew.JbIncAL
                            If jbincTemp.IdCoInc = jbinc.IdCoInc Then
                                Select Case jbinc.Calculation
                                    Case cEnum.IncCalculation.FlatAmount, _
                                            cEnum.IncCalculation.ComposedA, _
                                            cEnum.IncCalculation.ComposedC
                                        jbinc.Amount -= jbincTemp.Amount
                                        If jbinc.Amount < 0 Then jbinc.Amount = 0
                                    Case cEnum.IncCalculation.ComposedNH
                                        ' ComposedNH carries hours as well as an amount, so both
                                        ' are reduced and floored the same way.
                                        jbinc.Hours -= jbincTemp.Hours
                                        If jbinc.Hours < 0 Then jbinc.Hours = 0
                                        jbinc.Amount -= jbincTemp.Amount
                                        If jbinc.Amount < 0 Then jbinc.Amount = 0
                                End Select
                            End If
                        Next
                    Next
            End Select
        Next

        ' Totals are recalculated after the reductions, so the list view and SetTotals see the
        ' adjusted amounts.
        jb.CalculateTotals()

        Return jb

    End Function

    ''' <summary>
    ''' Every close path (Cancel, Apply, or saving an empty job) ends in Me.Close, so the form stack
    ''' is popped once for each.
    ''' </summary>
    Private Sub frmPyJbMod_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Makes jb the current job and selects each dimension list by Id. It rebuilds the grid with
    ''' one row per increment and sets which cells can be edited for each calculation type, then
    ''' fills in values through ShowGrid.
    ''' </summary>
    Private Sub ShowJb(ByVal jb As PayrollJob)

        Dim i As Int32, jbinc As PayrollJobIncrement
        Dim item As cListItem

        m_jb = jb

        ' find the jobs in boxes
        For i = 0 To cboJ1.Items.Count - 1
            item = CType(cboJ1.Items(i), cListItem)
            ' If no item matches, SelectedIndex keeps its previous value.
            If item.Id = jb.Dimension1Id Then
                cboJ1.SelectedIndex = i
                Exit For
            End If
        Next

        For i = 0 To cboJ2.Items.Count - 1
            item = CType(cboJ2.Items(i), cListItem)
            If item.Id = jb.Dimension2Id Then
                cboJ2.SelectedIndex = i
                Exit For
            End If
        Next

        For i = 0 To cboJ3.Items.Count - 1
            item = CType(cboJ3.Items(i), cListItem)
            If item.Id = jb.Dimension3Id Then
                cboJ3.SelectedIndex = i
                Exit For
            End If
        Next

        i = -1
        ' The row count grows one row at a time, so row i matches the i-th increment. ShowGrid
        ' relies on this order.
        grd.Clear()

        For Each jbinc In jb.JbIncAL
            i += 1
            grd.Rows = i + 1
            grd.Row(i).Cell(0).Text = jbinc.Title

            Select Case jbinc.Calculation

                ' Standard time: hours and rate can be entered, and the amount cell is only
                ' displayed.
                Case cEnum.IncCalculation.StandardTimeA, _
                    cEnum.IncCalculation.StandardTimeB

                    grd.Row(i).Cell(1).EditStatus = cEnum.EditStatus.NoCellCalculator
                    grd.Row(i).Cell(1).KeyAction = cEnum.KeyAction.CalculatorNoDuplicate
                    grd.Row(i).Cell(2).EditStatus = cEnum.EditStatus.Normal
                    grd.Row(i).Cell(2).KeyAction = cEnum.KeyAction.Calculator
                    grd.Row(i).Cell(3).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(3).KeyAction = cEnum.KeyAction.[Nothing]

                Case cEnum.IncCalculation.HourlyRate, _
                    cEnum.IncCalculation.HourlyTime

                    grd.Row(i).Cell(1).EditStatus = cEnum.EditStatus.NoCellCalculator
                    grd.Row(i).Cell(1).KeyAction = cEnum.KeyAction.Calculator
                    grd.Row(i).Cell(2).EditStatus = cEnum.EditStatus.Normal
                    grd.Row(i).Cell(2).KeyAction = cEnum.KeyAction.Calculator
                    grd.Row(i).Cell(3).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(3).KeyAction = cEnum.KeyAction.[Nothing]

                ' Flat and ComposedC take only an amount; ComposedA is the same except the amount
                ' cell uses NoCellCalculator.
                Case cEnum.IncCalculation.FlatAmount, _
                    cEnum.IncCalculation.ComposedC

                    grd.Row(i).Cell(1).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(1).KeyAction = cEnum.KeyAction.[Nothing]
                    grd.Row(i).Cell(2).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(2).KeyAction = cEnum.KeyAction.[Nothing]
                    grd.Row(i).Cell(3).EditStatus = cEnum.EditStatus.Normal
                    grd.Row(i).Cell(3).KeyAction = cEnum.KeyAction.Calculator

                Case cEnum.IncCalculation.ComposedA

                    grd.Row(i).Cell(1).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(1).KeyAction = cEnum.KeyAction.[Nothing]
                    grd.Row(i).Cell(2).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(2).KeyAction = cEnum.KeyAction.[Nothing]
                    grd.Row(i).Cell(3).EditStatus = cEnum.EditStatus.NoCellCalculator
                    grd.Row(i).Cell(3).KeyAction = cEnum.KeyAction.Calculator

                ' ComposedNH takes hours and an amount; rate is blocked.
                Case cEnum.IncCalculation.ComposedNH

                    grd.Row(i).Cell(1).EditStatus = cEnum.EditStatus.NoCellCalculator
                    grd.Row(i).Cell(1).KeyAction = cEnum.KeyAction.CalculatorNoDuplicate
                    grd.Row(i).Cell(2).EditStatus = cEnum.EditStatus.NoEntry
                    grd.Row(i).Cell(2).KeyAction = cEnum.KeyAction.[Nothing]
                    grd.Row(i).Cell(3).EditStatus = cEnum.EditStatus.NoCellCalculator
                    grd.Row(i).Cell(3).KeyAction = cEnum.KeyAction.Calculator

            End Select

            ' The increment Index lets grd_EditComplete find the increment behind an edited row.
            ' The Add row leaves this cell empty.
            grd.Row(i).Cell(4).Text = CStr(jbinc.Index)

        Next

        ShowGrid(jb)

        grd.EnterAtBottom = False

    End Sub

    ''' <summary>
    ''' Writes values into rows that ShowJb already created, matching rows to increments by
    ''' position. It must only be called for the job whose rows are in the grid.
    ''' </summary>
    Private Sub ShowGrid(ByVal jb As PayrollJob)

        Dim i As Int32, jbinc As PayrollJobIncrement

        m_jb = jb

        i = -1

        For Each jbinc In m_jb.JbIncAL
            i += 1

            Select Case jbinc.Calculation
                Case cEnum.IncCalculation.StandardTimeA, _
                    cEnum.IncCalculation.HourlyRate, _
                    cEnum.IncCalculation.HourlyTime, _
                    cEnum.IncCalculation.StandardTimeB
                    ' Values smaller than 0.000001 in magnitude are reset to zero in the increment
                    ' itself, not only in the text.
                    If Math.Abs(jbinc.Hours) < 0.000001D Then jbinc.Hours = 0
                    ' "0.00####" shows two to six decimals: 7.5 gives "7.50" and 7.1234567 gives
                    ' "7.123457".
                    grd.Row(i).Cell(1).Text = Format(jbinc.Hours, "0.00####")
                    If Math.Abs(jbinc.Rate) < 0.000001D Then jbinc.Rate = 0
                    grd.Row(i).Cell(2).Text = Format(jbinc.Rate, "0.00####")
                    grd.Row(i).Cell(3).Text = Format(jbinc.Amount, "0.00")
                Case cEnum.IncCalculation.FlatAmount, _
                    cEnum.IncCalculation.ComposedA, _
                    cEnum.IncCalculation.ComposedC
                    grd.Row(i).Cell(1).Text = ""
                    grd.Row(i).Cell(2).Text = ""
                    grd.Row(i).Cell(3).Text = Format(jbinc.Amount, "0.00")
                Case cEnum.IncCalculation.ComposedNH
                    If Math.Abs(jbinc.Hours) < 0.000001D Then jbinc.Hours = 0
                    grd.Row(i).Cell(1).Text = Format(jbinc.Hours, "0.00####")
                    grd.Row(i).Cell(2).Text = ""
                    grd.Row(i).Cell(3).Text = Format(jbinc.Amount, "0.00")
            End Select

        Next

        ' Setting Rows to i + 1 gives the same size on every call, so redrawing after an edit does
        ' not add a second Add row.
        If m_blnAdd Then

            ' add the add incomes line
            i += 1
            grd.Rows = i + 1

            grd.Row(i).Cell(0).EditStatus = cEnum.EditStatus.NoEntry
            grd.Row(i).Cell(1).EditStatus = cEnum.EditStatus.NoEntry
            grd.Row(i).Cell(2).EditStatus = cEnum.EditStatus.NoEntry
            grd.Row(i).Cell(3).EditStatus = cEnum.EditStatus.NoEntry
            grd.ShowButton(i, 0, "Add")

        End If

        grd.Refresh()

    End Sub

    ''' <summary>
    ''' Lets the user pick a company income from a dialog. The income is added to the paycheck at
    ''' once, not in ExitOnSave, and a matching increment is added to the current job only.
    ''' </summary>
    Private Sub grd_ButtonClicked(ByVal row As Integer) Handles grd.ButtonClicked
        Dim ff As New frmPyModNewInc(m_pyhd.IncAL)
        Dim jbinc As PayrollJobIncrement, pyinc As PayrollIncome

        ff.ShowDialog()
        If ff.DialogResult = DialogResult.OK Then

            ' add new income
            pyinc = New PayrollIncome(ff.IdCoInc, m_pyhd.Id, m_pyhd.Frequency)
            ' Index is one more than the current count, e.g. four incomes give Index 5; the
            ' increment is numbered the same way within its job.
            pyinc.Index = m_pyhd.IncAL.Count + 1
            m_pyhd.IncAL.Add(pyinc)

            jbinc = New PayrollJobIncrement(ff.IdCoInc)
            jbinc.Index = m_jb.JbIncAL.Count + 1
            m_jb.JbIncAL.Add(jbinc)

            ' ShowJb rebuilds the rows so the new increment gets its edit rules and Index cell.
            ShowJb(m_jb)
            grd.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Adds four visible columns plus the job Index as sub item 4. GetJobToEdit and btnDelete_Click
    ''' parse that Index to find the job in m_alJb.
    ''' </summary>
    Private Sub AddJbToListView(ByVal jb As PayrollJob)

        Dim lvi As ListViewItem

        lvi = New ListViewItem
        lvi.SubItems(0).Text = jb.J1Title
        lvi.SubItems.Add(jb.J2Title)
        lvi.SubItems.Add(jb.J3Title)
        lvi.SubItems.Add(Format(jb.TotalAmount, "0.00"))
        lvi.SubItems.Add(CStr(jb.Index))
        lsv.Items.Add(lvi)
        lsv.EnsureVisible(lsv.Items.Count - 1)

    End Sub

    ''' <summary>
    ''' Finds the increment by the Index in column 4 and reads only the cells its calculation type
    ''' allows. Any text that is not numeric becomes zero. Totals are then recalculated and both
    ''' grid and form totals are redrawn.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal row As Integer, ByVal col As Integer) Handles grd.EditComplete
        Dim idIncome As Int32, jbinc As PayrollJobIncrement

        Select Case grd.Row(row).Cell(4).Text

            ' An empty Index cell is the Add row, which has no increment behind it.
            Case ""

                Exit Sub

            Case Else

                idIncome = CInt(grd.Row(row).Cell(4).Text)
                For Each jbinc In m_jb.JbIncAL
                    If jbinc.Index = idIncome Then
                        Select Case jbinc.Calculation
                            Case cEnum.IncCalculation.StandardTimeA, _
                                    cEnum.IncCalculation.StandardTimeB
                                If IsNumeric(grd.Row(row).Cell(1).Text) Then
                                    jbinc.Hours = CDec(grd.Row(row).Cell(1).Text)
                                ElseIf grd.Row(row).Cell(1).Text.IndexOf(":") <> -1 Or grd.Row(row).Cell(1).Text.IndexOf("/") <> -1 Then
                                    jbinc.Hours = CDec(cGen.HoursFromHoursAndMinutes(grd.Row(row).Cell(1).Text))
                                Else
                                    jbinc.Hours = Decimal.Zero
                                End If
                                If IsNumeric(grd.Row(row).Cell(2).Text) Then
                                    jbinc.Rate = CDec(grd.Row(row).Cell(2).Text)
                                Else
                                    jbinc.Rate = Decimal.Zero
                                End If
                            Case cEnum.IncCalculation.HourlyRate, _
                                    cEnum.IncCalculation.HourlyTime
                                If IsNumeric(grd.Row(row).Cell(1).Text) Then
                                    jbinc.Hours = CDec(grd.Row(row).Cell(1).Text)
                                Else
                                    jbinc.Hours = Decimal.Zero
                                End If
                                If IsNumeric(grd.Row(row).Cell(2).Text) Then
                                    jbinc.Rate = CDec(grd.Row(row).Cell(2).Text)
                                Else
                                    jbinc.Rate = Decimal.Zero
                                End If
                            Case cEnum.IncCalculation.FlatAmount, _
                                    cEnum.IncCalculation.ComposedA, _
                                    cEnum.IncCalculation.ComposedC
                                If IsNumeric(grd.Row(row).Cell(3).Text) Then
                                    jbinc.Amount = CDec(grd.Row(row).Cell(3).Text)
                                Else
                                    jbinc.Amount = Decimal.Zero
                                End If
                            Case cEnum.IncCalculation.ComposedNH
                                If IsNumeric(grd.Row(row).Cell(1).Text) Then
                                    jbinc.Hours = CDec(grd.Row(row).Cell(1).Text)
                                Else
                                    jbinc.Hours = Decimal.Zero
                                End If
                                If IsNumeric(grd.Row(row).Cell(3).Text) Then
                                    jbinc.Amount = CDec(grd.Row(row).Cell(3).Text)
                                Else
                                    jbinc.Amount = Decimal.Zero
                                End If
                        End Select
                        ' Stops at the first match, so only one increment is updated for each
                        ' edit.
                        Exit For
                    End If
                Next

                m_jb.CalculateTotals()
                ShowGrid(m_jb)
                SetTotals()

        End Select

    End Sub

    ''' <summary>
    ''' Saves the grid job only if its amount or hours total is not zero. It copies the selected
    ''' dimension Ids and titles, keeping the old values when a list has no selection. It adds m_jb
    ''' itself to m_alJb, so m_jb must be replaced (ShowJb) before SetTotals runs, or that job is
    ''' counted twice. False means there was nothing to save.
    ''' </summary>
    Private Function SaveJobToCollection() As Boolean
        Dim item As cListItem
        If m_jb.TotalAmount <> 0 Or m_jb.TotalHours <> 0 Then
            item = CType(cboJ1.SelectedItem, cListItem)
            If item IsNot Nothing Then
                m_jb.Dimension1Id = item.Id
                m_jb.J1Title = item.Display
            End If

            item = CType(cboJ2.SelectedItem, cListItem)
            If item IsNot Nothing Then
                m_jb.Dimension2Id = item.Id
                m_jb.J2Title = item.Display
            End If

            item = CType(cboJ3.SelectedItem, cListItem)
            If item IsNot Nothing Then
                m_jb.Dimension3Id = item.Id
                m_jb.J3Title = item.Display
            End If

            ' Every save takes the next number, following the highest loaded job number. A job
            ' that is edited and saved again gets a new number.
            m_intIndex += 1
            m_jb.Index = m_intIndex

            m_alJb.Add(m_jb)

            SaveJobToCollection = True
        Else
            SaveJobToCollection = False
        End If
    End Function

    ''' <summary>
    ''' Form totals are the saved jobs plus the grid job, e.g. saved 100 and 250 with 50 in the grid
    ''' show 400.
    ''' </summary>
    Private Sub SetTotals()

        Dim jb As PayrollJob, TotalAmount As Decimal, TotalHours As Decimal

        TotalAmount = Decimal.Zero
        TotalHours = Decimal.Zero

        For Each jb In m_alJb
            TotalAmount += jb.TotalAmount
            TotalHours += jb.TotalHours
        Next

        TotalAmount += m_jb.TotalAmount
        TotalHours += m_jb.TotalHours

        txtTotalAmount.Text = Format(TotalAmount, "0.00")
        txtTotalHours.Text = Format(TotalHours, "0.00####")

    End Sub

    ''' <summary>
    ''' The order matters: after saving, ShowJb replaces m_jb before SetTotals runs, so the saved
    ''' job is counted once. NewJb runs after the save, so it subtracts the saved amounts.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If SaveJobToCollection() Then

            AddJbToListView(m_jb)

            ShowJb(NewJb())

            SetTotals()

            cboJ1.Focus()

        Else

            ' Saving a job whose totals are both zero finishes the form instead.
            ExitOnSave()

        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        GetJobToEdit()
    End Sub

    ''' <summary>
    ''' Saves the grid job first if it is not zero. It then finds the selected entry by Index,
    ''' removes it from the list view and m_alJb, and shows it in the grid. The total is unchanged,
    ''' since jobs only move between m_alJb and m_jb, so SetTotals is not called.
    ''' </summary>
    Private Sub GetJobToEdit()

        Dim jb As PayrollJob = Nothing, Index As Int32

        If lsv.SelectedItems.Count = 0 Then Exit Sub

        If SaveJobToCollection() Then
            AddJbToListView(m_jb)
        End If

        Index = CInt(lsv.SelectedItems.Item(0).SubItems(4).Text)

        For Each jb In m_alJb
            If jb.Index = Index Then
                lsv.Items.Remove(lsv.SelectedItems.Item(0))
                ' Exit For follows at once, so the ArrayList is not enumerated further after
                ' Remove.
                m_alJb.Remove(jb)
                Exit For
            End If
        Next

        ShowJb(jb)

    End Sub

    ''' <summary>
    ''' Closes without writing JobEntries back; incomes added through the Add button stay on the
    ''' paycheck.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ExitOnSave()
    End Sub

    ''' <summary>
    ''' SaveJobToCollection must run first so a non-zero grid job is included; a zero job is
    ''' dropped. The paycheck's entries are then replaced by new PayrollJob objects built from
    ''' m_alJb, and the paycheck is recalculated.
    ''' </summary>
    Private Sub ExitOnSave()
        Dim jb As PayrollJob
        SaveJobToCollection()

        m_pyhd.JobEntries.Clear()

        For Each jb In m_alJb
            m_pyhd.JobEntries.Add(New PayrollJob(jb))
        Next

        m_pyhd.RecalculateAll()

        Me.Close()
    End Sub

    Private Sub cbo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboJ3.KeyPress, cboJ2.KeyPress, cboJ1.KeyPress
        ' When the user setting is on, Enter in a dimension list moves to the next control like
        ' Tab.
        If Convert.ToInt32(e.KeyChar) = CInt(Keys.Enter) And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Edit and Delete are enabled only while the list view has a selection. Focus entering the
    ''' grid, lists or other buttons disables them again (Button_Enter).
    ''' </summary>
    Private Sub lsv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv.Click, lsv.Enter
        If lsv.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
            btnDelete.Enabled = True
        Else
            btnEdit.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub lsv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv.DoubleClick
        GetJobToEdit()
    End Sub

    ''' <summary>
    ''' Uses the same Index lookup as GetJobToEdit but leaves the grid job alone. Totals are
    ''' refreshed because the removed job's amounts leave the sum.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim Index As Int32, jb As PayrollJob

        If lsv.SelectedItems.Count = 0 Then Exit Sub

        Index = CInt(lsv.SelectedItems.Item(0).SubItems(4).Text)

        For Each jb In m_alJb
            If jb.Index = Index Then
                lsv.Items.Remove(lsv.SelectedItems.Item(0))
                m_alJb.Remove(jb)
                Exit For
            End If
        Next

        SetTotals()

    End Sub

    Private Sub Button_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Enter, btnSave.Enter, cboJ3.Enter, cboJ2.Enter, cboJ1.Enter, btnApply.Enter, btnCancel.Enter
        btnEdit.Enabled = False
        btnDelete.Enabled = False
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DoHelp()
    End Sub
    Private Sub frmPyJbMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marked handled so only DoHelp's topic is shown.
        hlpevent.Handled = True
        DoHelp()
    End Sub
    Private Sub DoHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "PyJbMod")
    End Sub
    ''' <summary>
    ''' Opens the calculator only for the two calculator key actions. In time mode with auto
    ''' overtime, it writes Regular and Overtime hours into every increment of the grid job with
    ''' that anchor and recalculates the paycheck. Otherwise the value goes into the active cell.
    ''' </summary>
    Private Sub grd_KeyActivated(ByVal kaAction As cEnum.KeyAction, ByVal row As Integer, ByVal col As Integer) Handles grd.KeyActivated

        Dim frm As frmSpCalculator = Nothing

        If kaAction = cEnum.KeyAction.Calculator Then
            frm = New frmSpCalculator(cEnum.KeyAction.Calculator)
        ElseIf kaAction = cEnum.KeyAction.CalculatorNoDuplicate Then
            frm = New frmSpCalculator(cEnum.KeyAction.CalculatorNoDuplicate)
        Else
            Exit Sub
        End If

        frm.ShowDialog()

        If frm.DialogResult = DialogResult.OK Then
            If frm.TimeMode And frm.AutoOvertime Then
                Dim jbinc As PayrollJobIncrement
                For Each jbinc In m_jb.JbIncAL
                    If jbinc.Anchor = cEnum.IncAnchor.Regular Then
                        jbinc.Hours = frm.Regular
                    End If
                    If jbinc.Anchor = cEnum.IncAnchor.Overtime Then
                        jbinc.Hours = frm.Overtime
                    End If
                Next
                m_pyhd.Calculate(True)
                ShowGrid(m_jb)
                grd.PlaceTextBox()
                cGen.SendEnter()
            Else
                ' The value is formatted to two decimals, e.g. 12.5 becomes "12.50".
                ' grd_EditComplete is called directly so the increment and totals are updated as
                ' if the cell had been typed in.
                grd.Row(row).Cell(col).Text = Format(frm.Value, "0.00")
                grd.PlaceTextBox()
                grd_EditComplete(row, col)
                cGen.SendEnter()
                grd.CurrentText = Format(frm.Value, "0.00")
            End If
        End If

    End Sub

End Class
End Namespace
