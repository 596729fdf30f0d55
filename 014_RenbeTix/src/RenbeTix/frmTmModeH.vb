' A Windows form for entering hours per day for a list of employees over a chosen date range,
' splitting each amount into regular and overtime entries by a company overtime rule. Load fills
' the lookup combos, reads the overtime settings and restores the saved dates, then sets mb_Loaded
' and calls RefreshForm. RefreshForm rebuilds the per-employee state: the rates, the entries
' already stored in the range (mal_Tm) and a blank pending entry (mo_Tm). Validate_Entry turns the
' typed hours into new entries in mal_Tm, and the add and navigation handlers show them through
' FillLsv and FillAsCurrent. Nothing reaches the database until Save runs on employee navigation
' or Save and Close. The navigation option decides what Enter does in the hours and date fields.
Namespace RenbeTix
Public Class frmTmModeH

    ''' <summary>
    ''' Stores the employee list and sizes the list columns. RefreshForm casts every item to
    ''' cListItem and reads item 0 first, so the list must hold at least one cListItem.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        '----- Update Variables
        mal_Em = ao_EmAL

        '----- Set ColumnsWidths
        'Note: ListView ColumnHeaders NOT Drawn Properly.
        '   They are duplicated (cut off duplicate blocks on Left/Top).
        '   These duplicate come from some other object which extends
        '   way beyond the right of this object. However, if they are
        '   clicked they disappear (cause that extend-object to be hid).
        '   Therefore, I must shift Individual ColumnHeaderderWidths.
        lsv.Columns(0).Width = 0
        ' Each width is a fixed fraction of the list's width, and the fractions of columns 1 to 9
        ' add up to about 0.97. Column 0 has width zero, yet FillLsv still writes the entry Index
        ' there and btnEdit_Click and btnDelete_Click read it back to find the entry.
        lsv.Columns(1).Width = lsv.Width * 0.09180790960451977
        lsv.Columns(2).Width = lsv.Width * 0.12005649717514125
        lsv.Columns(3).Width = lsv.Width * 0.11299435028248588
        lsv.Columns(4).Width = lsv.Width * 0.11299435028248588
        lsv.Columns(5).Width = lsv.Width * 0.11299435028248588
        lsv.Columns(6).Width = lsv.Width * 0.11299435028248588
        lsv.Columns(7).Width = lsv.Width * 0.11299435028248588
        lsv.Columns(8).Width = lsv.Width * 0.10875706214689265
        lsv.Columns(9).Width = lsv.Width * 0.0847457627118644
    End Sub

    'Error Provider
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

    'Employees
    Private mal_Em As ArrayList 'List of Employees
    ''' <summary>
    ''' Id of the employee at mi_EmIndex, set by RefreshForm and used for every new TimeEntry built
    ''' in Validate_Entry and Split_Normal.
    ''' </summary>
    Private mi_IdEm As Integer  'Current Employee

    'Timesheet Entries
    Private mo_Tm As TimeEntry     'New Timesheet Entry
    ''' <summary>
    ''' Entries shown for the current employee: rows loaded by RefreshForm plus entries added on
    ''' this form. Deleted or edited entries stay in the list marked Discarded, and FillLsv and
    ''' Validate_Entry skip them.
    ''' </summary>
    Private mal_Tm As ArrayList    'Current Employee's Entries
    ''' <summary>
    ''' Last Index handed out. RefreshForm numbers the loaded rows 1..n and Add_Normal continues
    ''' from n, so each entry in mal_Tm has a distinct Index, the key the list view uses.
    ''' </summary>
    Private mi_Index As Integer    'Sequential Indexes (Internal)
    ''' <summary>
    ''' Position in mal_Em. The navigation handlers keep it between 0 and Count - 1.
    ''' </summary>
    Private mi_EmIndex As Integer  'Current Index of Employees

    'Codes of Incomes
    Private mi_IncRg As Integer     'IncCode of Regular Hours
    ''' <summary>
    ''' Both rates are reread for each employee from aEmInc and stay 0 when no row matches.
    ''' </summary>
    Private md_RateRg As Decimal    'Employee's Rate of Regular Income
    Private mi_IncOT As Integer     'IncCode of Overtime Hours
    Private md_RateOT As Decimal    'Employee's Rate of Overtime Income

    'Overtime Options
    Private md_CutDaily As Decimal
    Private md_CutPayroll As Decimal
    ''' <summary>
    ''' Selects which split Validate_Entry applies to new hours.
    ''' </summary>
    Private me_OTOption As ppTmOTOption 'Type-3 Option

    'Navigation Options
    Private me_NavOption As ppTmNavOption
    Private me_NavSaved As ppTmNavOption

    'Others
    Private mb_IgnoreDup As Boolean 'Ignore Dup
    ''' <summary>
    ''' RefreshForm returns at once while this is False. Setting the date pickers during Load raises
    ''' dtp_Valids, which calls RefreshForm before the combos and settings are ready.
    ''' </summary>
    Private mb_Loaded As Boolean    'Form Loaded


    ''' <summary>
    ''' The order matters: combos and overtime settings must be filled before the dates, and
    ''' mb_Loaded is set only at the end, so the single RefreshForm call sees complete state.
    ''' </summary>
    Private Sub frmTmModeH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----- Disable Loading
        mb_Loaded = False

        ' Reused to hold the default income Id passed as the fallback for each income setting.
        Dim lco_Dt As Integer

        '----- Set Button Drawings
        Dim lob_Forward As New Bitmap(btnLeftName.Image)
        ' Each designer image is copied and its white made transparent. One bitmap is then shared
        ' by two buttons.
        lob_Forward.MakeTransparent(Color.White)
        btnLeftName.Image = lob_Forward
        btnLeftDate.Image = lob_Forward
        Dim lob_Back As New Bitmap(btnRightName.Image)
        lob_Back.MakeTransparent(Color.White)
        btnRightName.Image = lob_Back
        btnRightDate.Image = lob_Back

        '----- Department List (only if more than one department)
        Dim lco_Cm As New System.Data.OleDb.OleDbCommand
        ' One command serves all four list queries. Each reader is closed before the next
        ' ExecuteReader, because an OleDb connection cannot run another command while a reader is
        ' open on it.
        lco_Cm.Connection = Reports.AppState.Company.Connection
        Dim lrd_Dr As System.Data.OleDb.OleDbDataReader

        '----- Set Last Navigation Option
        If mal_Em.Count > 1 Then
            ' The two calls differ only in the third argument: 1 when there are several employees,
            ' 2 for a single one. The result is cast to ppTmNavOption.
            me_NavOption = CType(Reports.AppState.Company.GetSetting( _
             "Timesheet", "Mode H Nav Option", 1), ppTmNavOption)
        Else
            me_NavOption = CType(Reports.AppState.Company.GetSetting( _
             "Timesheet", "Mode H Nav Option", 2), ppTmNavOption)
        End If
        ' Copied so AsignNavOption can fall back from the stored choice. SetNavOption with False
        ' does not write the setting back.
        me_NavSaved = me_NavOption
        SetNavOption(me_NavOption, False)

        '----- Populate Department List
        lco_Cm.CommandText = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        lrd_Dr = lco_Cm.ExecuteReader
        cboDp.DisplayMember = "Display"
        cboDp.Items.Clear()
        Do While lrd_Dr.Read
            cboDp.Items.Add(New cListItem( _
             CStr(lrd_Dr.Item("Title")), CInt(lrd_Dr.Item("Id"))))
        Loop
        lrd_Dr.Close()
        ' With one item or none there is nothing to choose, so the combo is disabled. Add_Normal
        ' still reads its SelectedItem.
        If cboDp.Items.Count <= 1 Then
            lblDp.Enabled = False
            cboDp.Enabled = False
        End If


        '----- Jobcode List
        '- Job List (only if more than one job)
        lco_Cm.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        lrd_Dr = lco_Cm.ExecuteReader
        cboJ1.DisplayMember = "Display"
        cboJ1.Items.Clear()
        Do While lrd_Dr.Read
            cboJ1.Items.Add(New cListItem( _
             CStr(lrd_Dr.Item("Title")), CInt(lrd_Dr.Item("Id"))))
        Loop
        lrd_Dr.Close()
        If cboJ1.Items.Count <= 1 Then
            lblJ1.Enabled = False
            cboJ1.Enabled = False
        End If
        '- Job Class List (only if more than one job)
        lco_Cm.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        lrd_Dr = lco_Cm.ExecuteReader
        cboJ2.DisplayMember = "Display"
        cboJ2.Items.Clear()
        Do While lrd_Dr.Read
            cboJ2.Items.Add(New cListItem( _
             CStr(lrd_Dr.Item("Title")), CInt(lrd_Dr.Item("Id"))))
        Loop
        lrd_Dr.Close()
        If cboJ2.Items.Count <= 1 Then
            lblJ2.Enabled = False
            cboJ2.Enabled = False
        End If
        '- Job Category List (only if more than one job)
        lco_Cm.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        lrd_Dr = lco_Cm.ExecuteReader
        cboJ3.DisplayMember = "Display"
        cboJ3.Items.Clear()
        Do While lrd_Dr.Read
            cboJ3.Items.Add(New cListItem( _
             CStr(lrd_Dr.Item("Title")), CInt(lrd_Dr.Item("Id"))))
        Loop
        lrd_Dr.Close()
        If cboJ3.Items.Count <= 1 Then
            lblJ3.Enabled = False
            cboJ3.Enabled = False
        End If

        '----- Income List
        cboInc.DisplayMember = "Display"
        cboInc.Items.Clear()
        ' The option is read as text with None as the fallback and cast to ppTmOTOption.
        me_OTOption = CType(Reports.AppState.Company.GetSetting("Timesheet", _
         "Type-3 Overtime Option", CStr(ppTmOTOption.None)), ppTmOTOption)
        ' Each case reads the regular and overtime income Ids, falling back to the company incomes
        ' anchored as Regular and Overtime. The cutoffs fall back to 40 (payroll) and 8 (daily).
        ' Under None, mi_IncOT is 0, which marks the absence of an overtime income.
        Select Case me_OTOption
            Case ppTmOTOption.None
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Regular)
                mi_IncRg = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTNone Regular", CStr(lco_Dt)), Integer)
                mi_IncOT = 0
            Case ppTmOTOption.Payroll
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Regular)
                mi_IncRg = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTPayroll Regular", CStr(lco_Dt)), Integer)
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Overtime)
                mi_IncOT = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTPayroll Overtime", CStr(lco_Dt)), Integer)
                md_CutPayroll = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTPayroll CutPayroll", "40"), Decimal)
            Case ppTmOTOption.Daily
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Regular)
                mi_IncRg = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTDaily Regular", CStr(lco_Dt)), Integer)
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Overtime)
                mi_IncOT = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTDaily Overtime", CStr(lco_Dt)), Integer)
                md_CutDaily = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTDaily CutDaily", "8"), Decimal)
            Case ppTmOTOption.Both
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Regular)
                mi_IncRg = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth Regular", CStr(lco_Dt)), Integer)
                lco_Dt = clsCoInc.GetIdByAnchor(RenbeTix.Support.cEnum.IncAnchor.Overtime)
                mi_IncOT = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth Overtime", CStr(lco_Dt)), Integer)
                md_CutDaily = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth CutDaily", "8"), Decimal)
                md_CutPayroll = CType(Reports.AppState.Company.GetSetting("Timesheet", "Type-3 OTBoth CutPayroll", "40"), Decimal)
        End Select
        ' cboInc holds the regular income first and, only when mi_IncOT is nonzero, the overtime
        ' income second. Index 0 is selected.
        cboInc.Items.Add(New cListItem(clsCoInc.GetTitle(mi_IncRg), mi_IncRg))
        If mi_IncOT <> 0 Then
            cboInc.Items.Add(New cListItem(clsCoInc.GetTitle(mi_IncOT), mi_IncOT))
        End If
        If cboInc.Items.Count > 0 Then
            cboInc.SelectedIndex = 0
        End If

        '----- Set Last Dates
        Dim ld_Bg As Date

        ' Locked means the saved beginning date is restored. Otherwise the range starts today.
        chkBeginning.Checked = CBool(Reports.AppState.Company.GetSetting( _
         "Timesheet", "Mode H Beginning Lock", "0"))

        'Retreive Beginning Date
        ld_Bg = CDate(Reports.AppState.Company.GetSetting( _
         "Timesheet", "Mode H Beginning Date", CStr(Today)))

        'Set Current Date or Start of Period
        If chkBeginning.Checked Then
            dtpBeginning.Value = ld_Bg
        Else
            dtpBeginning.Value = Today
        End If

        'Set Date
        ld_Bg = CDate(Reports.AppState.Company.GetSetting( _
                                         "Timesheet", "Mode H Current Date", CStr(ld_Bg)))
        dtpDate.Value = ld_Bg

        chkEnding.Checked = CBool(Reports.AppState.Company.GetSetting( _
         "Timesheet", "Mode H Ending Lock", "0"))

        'Retreive Ending Date
        ld_Bg = CDate(Reports.AppState.Company.GetSetting( _
         "Timesheet", "Mode H Ending Date", CStr(ld_Bg.AddDays(4))))
        If ld_Bg < dtpBeginning.Value Then ld_Bg = dtpBeginning.Value

        'Set Current Date or End of Period
        If chkEnding.Checked Then
            dtpEnding.Value = ld_Bg
        Else
            dtpEnding.Value = dtpBeginning.Value.AddDays(4)
        End If

        '----- Refreshing
        mi_EmIndex = 0
        mb_Loaded = True
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Runs on every close, Cancel included. It writes only dates and locks, so entries in mal_Tm
    ''' that Save has not written are dropped.
    ''' </summary>
    Private Sub frmTmModeH_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '----- Set Last Date
        Reports.AppState.Company.SaveSetting("Timesheet", "Mode H Beginning Lock", CStr(chkBeginning.Checked))
        ' Dates are stored as text with CStr and read back by Load with CDate.
        Reports.AppState.Company.SaveSetting("Timesheet", "Mode H Beginning Date", CStr(dtpBeginning.Value))
        Reports.AppState.Company.SaveSetting("Timesheet", "Mode H Ending Lock", CStr(chkEnding.Checked))
        Reports.AppState.Company.SaveSetting("Timesheet", "Mode H Ending Date", CStr(dtpEnding.Value))
        Reports.AppState.Company.SaveSetting("Timesheet", "Mode H Current Date", CStr(dtpDate.Value))

        '----- Remove Reference to Form
        Reports.AppState.FormStack.Pop()
    End Sub


    ''' <summary>
    ''' Focuses the first enabled job combo, or the hours box when all three are disabled.
    ''' </summary>
    Public Sub StartFocus()
        If cboJ1.Enabled Then
            cboJ1.Focus()
        ElseIf cboJ2.Enabled Then
            cboJ2.Focus()
        ElseIf cboJ3.Enabled Then
            cboJ3.Focus()
        Else
            txtHours.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds everything for the employee at mi_EmIndex and the current date range. Because
    ''' mal_Tm is recreated from the database, any added entry not yet saved is lost, including when
    ''' dtp_Valids calls this after a range change.
    ''' </summary>
    Private Sub RefreshForm()
        '----- Define Local Variables
        Dim lco_Cm As System.Data.OleDb.OleDbCommand
        Dim lda_Da As System.Data.OleDb.OleDbDataAdapter
        Dim ldt_Bg As Date
        Dim ldt_Ed As Date
        Dim lco_Dt As Integer 'Department
        Dim loi_Item As cListItem
        Dim lof_Em As Reports.Employee

        '----- Check for Closing Form
        If Not (mb_Loaded) Then Exit Sub

        '----- Handle Clicking on Add Next Date
        If me_NavSaved = ppTmNavOption.AddNextDate Then
            dtpDate.Value = dtpBeginning.Value
        End If

        '----- Employee
        loi_Item = CType(mal_Em.Item(mi_EmIndex), cListItem)
        txtEmployee.Text = loi_Item.Display
        mi_IdEm = loi_Item.Id

        '----- Department (X)
        lof_Em = New Reports.Employee(mi_IdEm, False)
        ' The employee's department is only the default. The entry loop below replaces it with the
        ' department of the latest loaded entry.
        lco_Dt = lof_Em.IdDp

        '----- Type-3 OT
        md_RateRg = 0
        md_RateOT = 0
        lco_Cm = New System.Data.OleDb.OleDbCommand
        lco_Cm.Connection = Reports.AppState.Company.Connection
        lco_Cm.CommandText = "SELECT Rate FROM aEmInc WHERE IdEm = ? AND IdCoInc = ?"
        lco_Cm.Parameters.AddWithValue("IdEm", mi_IdEm)
        lco_Cm.Parameters.AddWithValue("IdCoInc", mi_IncRg)
        If Not (IsDBNull(lco_Cm.ExecuteScalar)) Then
            md_RateRg = CType(lco_Cm.ExecuteScalar, Decimal)
        End If
        ' The same parameter object is reused by name. Only its value changes for the overtime
        ' income.
        lco_Cm.Parameters("IdCoInc").Value = mi_IncOT
        If Not (IsDBNull(lco_Cm.ExecuteScalar)) Then
            md_RateOT = CType(lco_Cm.ExecuteScalar, Decimal)
        End If

        '----- Entries List (Re-Create)
        mal_Tm = New ArrayList
        ' The range runs from midnight of the beginning day to 23:59:59 of the ending day, so
        ' BETWEEN covers whole days. For example, 10th to 14th becomes 10th 00:00:00 through 14th
        ' 23:59:59.
        ldt_Bg = New Date( _
         dtpBeginning.Value.Year, _
         dtpBeginning.Value.Month, _
         dtpBeginning.Value.Day, _
         0, 0, 0)
        ldt_Ed = New Date( _
         dtpEnding.Value.Year, _
         dtpEnding.Value.Month, _
         dtpEnding.Value.Day, _
         23, 59, 59)

        lco_Cm.CommandText = "SELECT Id FROM aTm WHERE IdEm = ?" & _
         " AND EntryMode = ?" & _
         " AND PunchIn BETWEEN ? AND ? ORDER BY PunchIn"
        ' OleDb binds "?" markers by position, so the four parameters must be added in the order
        ' they appear in the SQL.
        lco_Cm.Parameters.Clear()
        lco_Cm.Parameters.AddWithValue("IdEm", mi_IdEm)
        lco_Cm.Parameters.AddWithValue("EntryMode", CInt(ppTmMode.H_Mode))
        lco_Cm.Parameters.Add("PunchInFrom", System.Data.OleDb.OleDbType.Date).Value = ldt_Bg
        lco_Cm.Parameters.Add("PunchInTo", System.Data.OleDb.OleDbType.Date).Value = ldt_Ed

        lda_Da = New System.Data.OleDb.OleDbDataAdapter
        lda_Da.SelectCommand = lco_Cm

        Dim ldt_Tm As DataTable
        Dim lob_Tm As TimeEntry
        ldt_Tm = New DataTable

        lda_Da.Fill(ldt_Tm)
        ' Loaded entries are numbered from 1 in PunchIn order, and Add_Normal continues the count
        ' from the last one.
        mi_Index = 0
        Dim lob_Row As DataRow
        For Each lob_Row In ldt_Tm.Rows
            mi_Index += 1
            ' Each row Id is loaded as a full TimeEntry, and GetAbbreviations fills the codes that
            ' FillLsv shows.
            lob_Tm = New TimeEntry(CInt(lob_Row("Id")))
            lob_Tm.Index = mi_Index
            lob_Tm.GetAbbreviations()
            mal_Tm.Add(lob_Tm)
            ' After the loop lco_Dt holds the department of the entry with the latest PunchIn.
            ' With no rows it keeps the employee's department.
            lco_Dt = lob_Tm.IdDp
        Next

        '----- Listview
        FillLsv()

        '----- New Timesheet Entry
        mo_Tm = New TimeEntry(lof_Em.Id, ppTmMode.H_Mode)
        mo_Tm.PunchIn = dtpDate.Value
        mo_Tm.IdDp = lco_Dt
        mo_Tm.IdJ1 = lof_Em.IdJ1
        mo_Tm.IdJ2 = lof_Em.IdJ2
        mo_Tm.IdJ3 = lof_Em.IdJ3
        mo_Tm.Status = RenbeTix.Support.cEnum.Status.PunchInOnly

        '----- Labels
        FillAsCurrent()

        '----- Set Name Buttons
        If mi_EmIndex = 0 Then
            btnLeftName.Enabled = False
        Else
            btnLeftName.Enabled = True
        End If
        If mi_EmIndex >= mal_Em.Count - 1 Then
            btnRightName.Enabled = False
            btnSaveNextEm.Enabled = False
            lblSaveNextEm.Enabled = False
        Else
            btnRightName.Enabled = True
            btnSaveNextEm.Enabled = True
            lblSaveNextEm.Enabled = True
        End If
        ' Shows a one-based position. For example, mi_EmIndex 0 of three employees gives "1 of 3".
        lblIndex.Text = CStr(mi_EmIndex + 1) & " of " & CStr(mal_Em.Count)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        mb_IgnoreDup = False


        '----- Re-Asign Navigation Option
        AsignNavOption()
    End Sub

    ''' <summary>
    ''' Selects the combo item whose Id matches each field of mo_Tm. When nothing matches, the combo
    ''' keeps its previous selection.
    ''' </summary>
    Private Sub FillAsCurrent()
        '----- Define Local Variables
        Dim li_FindIndex As Integer

        '----- Department
        For li_FindIndex = 0 To cboDp.Items.Count - 1
            If CType(cboDp.Items(li_FindIndex), cListItem).Id = mo_Tm.IdDp Then
                cboDp.SelectedIndex = li_FindIndex
                Exit For
            End If
        Next
        '----- J1
        For li_FindIndex = 0 To cboJ1.Items.Count - 1
            If CType(cboJ1.Items(li_FindIndex), cListItem).Id = mo_Tm.IdJ1 Then
                cboJ1.SelectedIndex = li_FindIndex
                Exit For
            End If
        Next
        '----- J2
        For li_FindIndex = 0 To cboJ2.Items.Count - 1
            If CType(cboJ2.Items(li_FindIndex), cListItem).Id = mo_Tm.IdJ2 Then
                cboJ2.SelectedIndex = li_FindIndex
                Exit For
            End If
        Next
        '----- J3
        For li_FindIndex = 0 To cboJ3.Items.Count - 1
            If CType(cboJ3.Items(li_FindIndex), cListItem).Id = mo_Tm.IdJ3 Then
                cboJ3.SelectedIndex = li_FindIndex
                Exit For
            End If
        Next

        '----- Income
        For li_FindIndex = 0 To cboInc.Items.Count - 1
            If CType(cboInc.Items(li_FindIndex), cListItem).Id = mo_Tm.IdCoInc Then
                cboInc.SelectedIndex = li_FindIndex
                Exit For
            End If
        Next

        ' Setting the date raises dtpDate_ValueChanged, which updates the day name, the date
        ' buttons and the navigation arrow.
        dtpDate.Value = mo_Tm.PunchIn

        'Hours
        If mo_Tm.Hours = 0 Then
            txtHours.Text = ""
        Else
            txtHours.Text = _
              Format(mo_Tm.Hours, "0.00")
        End If

        '----- InCo
        If mo_Tm.Status = RenbeTix.Support.cEnum.Status.Custom_Readonly1 AndAlso _
         cboInc.Items.Count > 1 Then
            lblInc.Enabled = True
            cboInc.Enabled = True
        Else
            lblInc.Enabled = False
            cboInc.Enabled = False
        End If

        StartFocus()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from mal_Tm, skipping Discarded entries, and totals their hours. Edit and
    ''' Delete are enabled only when at least one entry is shown.
    ''' </summary>
    Private Sub FillLsv()
        '----- Define Local Variables
        Dim lsi_Item As System.Windows.Forms.ListViewItem
        Dim ld_Total As Decimal 'Hours
        Dim li_Items As Integer
        Dim lob_Tm As TimeEntry

        '----- Calculate Totals
        '- Clear Items
        lsv.Items.Clear()

        '- Clear Total
        ld_Total = 0

        '- Items
        li_Items = 0
        For Each lob_Tm In mal_Tm
            'Increase Total
            If Not (lob_Tm.Status = RenbeTix.Support.cEnum.Status.Discarded) Then
                li_Items += 1

                '- Drawing
                lsi_Item = New System.Windows.Forms.ListViewItem
                ' SubItems(0) is the item's own text, the hidden Index. The nine Adds that follow
                ' fill columns 1 to 9 in order, matching the widths set in the constructor.
                lsi_Item.SubItems(0).Text = lob_Tm.Index.ToString
                lsi_Item.SubItems.Add(lob_Tm.Status.ToString)
                lsi_Item.SubItems.Add(Format(lob_Tm.PunchIn, Reports.AppState.Company.DateFormat))
                lsi_Item.SubItems.Add(lob_Tm.PunchIn.DayOfWeek.ToString)
                lsi_Item.SubItems.Add(lob_Tm.DpAbbreviation)
                lsi_Item.SubItems.Add(lob_Tm.J1Abbreviation)
                lsi_Item.SubItems.Add(lob_Tm.J2Abbreviation)
                lsi_Item.SubItems.Add(lob_Tm.J3Abbreviation)
                lsi_Item.SubItems.Add(lob_Tm.IncAbbreviation)
                lsi_Item.SubItems.Add(Format(lob_Tm.Hours, "0.00"))
                ld_Total += lob_Tm.Hours
                lsv.Items.Add(lsi_Item)
            End If
        Next

        '- Display Total
        txtTotal.Text = Format(ld_Total, "0.00")

        '- Edit & Delete Buttons
        If li_Items > 0 Then
            btnEdit.Enabled = True
            btnDelete.Enabled = True
        Else
            btnEdit.Enabled = False
            btnDelete.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Turns txtHours into one or two entries in mal_Tm. It returns True when the text is blank
    ''' (nothing added) or when entries were added. Zero, negative or non-numeric text returns
    ''' False, so callers that check it neither save nor move on.
    ''' </summary>
    Private Function Validate_Entry() As Boolean
        '----- Define Local Variables
        Dim ldc_Ht As Decimal 'New Hours
        ' ldc_Ed sums non-discarded hours on the chosen day. ldc_Ew sums all non-discarded hours
        ' in mal_Tm, which covers the loaded date range, not a calendar week.
        Dim ldc_Ed As Decimal 'Entry Day hours
        Dim ldc_Ew As Decimal 'Entry Week hours
        Dim ldt_Rn As Date    'Date of Entry Day
        Dim lco_In As Integer

        '----- Validate New Hours
        If IsNumeric(txtHours.Text) AndAlso CDec(txtHours.Text) > 0 Then
            ldc_Ht = CDec(txtHours.Text)
            ldc_Ed = 0
            ldc_Ew = 0

            'Get Current Total for Day & Week
            ldt_Rn = dtpDate.Value

            Dim lob_Tm As TimeEntry
            For Each lob_Tm In mal_Tm
                'Add Hours if Not Discarded
                If Not (lob_Tm.Status = RenbeTix.Support.cEnum.Status.Discarded) Then
                    If ldt_Rn = lob_Tm.PunchIn.Date Then ldc_Ed += lob_Tm.Hours
                    ldc_Ew += lob_Tm.Hours
                End If
            Next

            'Day Limit not Reached
            If ldc_Ed + ldc_Ht > 24 Then
                erp.SetError(txtHours, "Exceeds 24 Hour Limit")
                Return False
            End If

            ' An edited entry is re-added whole with the income chosen in cboInc, and its rate
            ' follows that choice. No overtime split is applied.
            If mo_Tm.Status = RenbeTix.Support.cEnum.Status.Custom_Readonly1 Then
                Add_Normal()

                lco_In = CType(cboInc.SelectedItem, cListItem).Id
                mo_Tm.IdCoInc = lco_In
                If lco_In = mi_IncOT Then 'OT
                    mo_Tm.Rate = md_RateOT
                    mo_Tm.IncType = ppTmIncType.Overtime
                Else 'Normal
                    mo_Tm.Rate = md_RateRg
                    mo_Tm.IncType = ppTmIncType.Straight
                End If
                mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(lco_In)
                mo_Tm.Hours = ldc_Ht
                mal_Tm.Add(mo_Tm)
            Else
                ' Under None every hour is regular income.
                Select Case me_OTOption
                    Case ppTmOTOption.None
                        Add_Normal()

                        mo_Tm.IdCoInc = mi_IncRg
                        mo_Tm.IncType = ppTmIncType.Straight
                        mo_Tm.Rate = md_RateRg
                        mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                        mo_Tm.Hours = ldc_Ht
                        mal_Tm.Add(mo_Tm)

                    ' Daily split with cutoff 8. With 5 earlier hours, 2 new hours are regular (7
                    ' ≤ 8). With 8 earlier, 3 new hours are overtime. With 5 earlier and 6 new, 3
                    ' are regular and 3 overtime.
                    Case ppTmOTOption.Daily
                        If ldc_Ed + ldc_Ht <= md_CutDaily Then
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncRg
                            mo_Tm.IncType = ppTmIncType.Straight
                            mo_Tm.Rate = md_RateRg
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        ElseIf ldc_Ed >= md_CutDaily Then
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        Else
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncRg
                            mo_Tm.IncType = ppTmIncType.Straight
                            mo_Tm.Rate = md_RateRg
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                            ' Simplifies to the cutoff minus the earlier hours. With cutoff 8 and
                            ' 5 earlier hours this gives 3.
                            mo_Tm.Hours = ldc_Ht - (ldc_Ed + ldc_Ht - md_CutDaily)
                            mal_Tm.Add(mo_Tm)

                            ' A second TimeEntry is needed because the first object is now in
                            ' mal_Tm. Add_Normal gives it the next Index and the same date and
                            ' jobs.
                            mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ed + ldc_Ht - md_CutDaily
                            mal_Tm.Add(mo_Tm)
                        End If

                    ' Same three cases as Daily, applied to the range total against md_CutPayroll.
                    ' For example, with cutoff 40, 38 hours loaded and 5 new, 2 are regular and 3
                    ' overtime.
                    Case ppTmOTOption.Payroll
                        If ldc_Ew + ldc_Ht <= md_CutPayroll Then
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncRg
                            mo_Tm.IncType = ppTmIncType.Straight
                            mo_Tm.Rate = md_RateRg
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        ElseIf ldc_Ew >= md_CutPayroll Then
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        Else
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncRg
                            mo_Tm.IncType = ppTmIncType.Straight
                            mo_Tm.Rate = md_RateRg
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                            mo_Tm.Hours = ldc_Ht - (ldc_Ew + ldc_Ht - md_CutPayroll)
                            mal_Tm.Add(mo_Tm)

                            mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ew + ldc_Ht - md_CutPayroll
                            mal_Tm.Add(mo_Tm)
                        End If

                    ' Cases in order: A, the range total already at the payroll cutoff, puts all
                    ' new hours in overtime. B, the day already at the daily cutoff, does the
                    ' same. C, the new hours cross the payroll cutoff, splits by the larger
                    ' excess. D, they cross only the daily cutoff, splits by the daily excess. E
                    ' keeps them all regular.
                    Case ppTmOTOption.Both
                        Dim ldc_OT As Decimal
                        Dim ldc_Rg As Decimal

                        If ldc_Ew >= md_CutPayroll Then 'A: OT
                            'Regular: None
                            'Overtime: This
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        ElseIf ldc_Ed >= md_CutDaily Then 'B: OT
                            'Regular: None
                            'Overtime: This
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        ElseIf ldc_Ew + ldc_Ht > md_CutPayroll Then 'C: Both
                            'Overtime = New_Week - 40
                            '   (Hours of New Entry over 40)
                            '   (Should be positive)

                            'Regular Hours = Same_Day - 8
                            '   (Hours over 8 for Same Day)
                            '   (May be 0 [No Overtime Hours only case]

                            'Regular
                            'Overtime
                            ldc_OT = ldc_Ew + ldc_Ht - md_CutPayroll
                            ' ldc_Rg counts the day's hours over the daily cutoff, including
                            ' earlier hours that day. With cutoff 8, none earlier and 10 new hours
                            ' it is 2. With 6 new hours it is 0.
                            If ldc_Ed + ldc_Ht >= md_CutDaily Then
                                ldc_Rg = ldc_Ed + ldc_Ht - md_CutDaily
                            Else
                                ldc_Rg = 0
                            End If

                            'If OT > Regular, than make OT from Regular
                            If ldc_OT > ldc_Rg Then
                                'Regular
                                Add_Normal()
                                ' Worked example for C with cutoffs 40 and 8: 36 range hours, 2 on
                                ' the day and 8 new give OT 4 and Rg 2. OT is larger, so 4 hours
                                ' are regular and 4 overtime.
                                mo_Tm.IdCoInc = mi_IncRg
                                mo_Tm.IncType = ppTmIncType.Straight
                                mo_Tm.Rate = md_RateRg
                                mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                                mo_Tm.Hours = ldc_Ht - ldc_OT
                                mal_Tm.Add(mo_Tm)

                                'Overtime
                                mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
                                Add_Normal()
                                mo_Tm.IdCoInc = mi_IncOT
                                mo_Tm.IncType = ppTmIncType.Overtime
                                mo_Tm.Rate = md_RateOT
                                mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                                mo_Tm.Hours = ldc_OT
                                mal_Tm.Add(mo_Tm)
                            Else
                                'Regular
                                Add_Normal()
                                ' Example for this branch: 35 range hours, 4 on the day and 8 new
                                ' give OT 3 and Rg 4. The daily excess wins, so 4 hours are
                                ' regular and 4 overtime.
                                mo_Tm.IdCoInc = mi_IncRg
                                mo_Tm.IncType = ppTmIncType.Straight
                                mo_Tm.Rate = md_RateRg
                                mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                                mo_Tm.Hours = ldc_Ht - ldc_Rg
                                mal_Tm.Add(mo_Tm)

                                'Overtime
                                If ldc_Rg > 0 Then
                                    mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
                                    Add_Normal()
                                    mo_Tm.IdCoInc = mi_IncOT
                                    mo_Tm.IncType = ppTmIncType.Overtime
                                    mo_Tm.Rate = md_RateOT
                                    mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                                    mo_Tm.Hours = ldc_Rg
                                    mal_Tm.Add(mo_Tm)
                                End If
                            End If
                        ElseIf ldc_Ed + ldc_Ht > md_CutDaily Then 'D: RG
                            'Regular: This
                            'Overtime: Over daily limit
                            Add_Normal()

                            ' Example for D: 20 range hours, 6 on the day and 4 new cross only the
                            ' daily cutoff of 8, so 2 hours are regular and 2 overtime.
                            mo_Tm.IdCoInc = mi_IncRg
                            mo_Tm.IncType = ppTmIncType.Straight
                            mo_Tm.Rate = md_RateRg
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                            mo_Tm.Hours = ldc_Ht - (ldc_Ed + ldc_Ht - md_CutDaily)
                            mal_Tm.Add(mo_Tm)

                            mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncOT
                            mo_Tm.IncType = ppTmIncType.Overtime
                            mo_Tm.Rate = md_RateOT
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncOT)
                            mo_Tm.Hours = ldc_Ed + ldc_Ht - md_CutDaily
                            mal_Tm.Add(mo_Tm)
                        Else 'E: RG
                            'Regular: This
                            'Overtime: None
                            Add_Normal()

                            mo_Tm.IdCoInc = mi_IncRg
                            mo_Tm.IncType = ppTmIncType.Straight
                            mo_Tm.Rate = md_RateRg
                            mo_Tm.IncAbbreviation = clsCoInc.GetAbbreviation(mi_IncRg)
                            mo_Tm.Hours = ldc_Ht
                            mal_Tm.Add(mo_Tm)
                        End If
                End Select
            End If

            ' Reached after any branch above has added one or two entries.
            Return True
        ElseIf txtHours.Text.Trim = "" Then
            Return True
        End If

        ' Non-numeric or non-positive text returns False without setting an error message. Only
        ' the 24-hour check sets one.
        Return False
    End Function

    ''' <summary>
    ''' Replaces mo_Tm with a blank entry built from the current combos, after the previous one went
    ''' into mal_Tm. Its zero hours make FillAsCurrent clear txtHours, and its status keeps the
    ''' income combo disabled.
    ''' </summary>
    Private Sub Split_Normal()
        mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
        mo_Tm.Status = RenbeTix.Support.cEnum.Status.PunchInOnly
        mo_Tm.PunchIn = dtpDate.Value
        mo_Tm.IdDp = CType(cboDp.SelectedItem, cListItem).Id
        mo_Tm.IdJ1 = CType(cboJ1.SelectedItem, cListItem).Id
        mo_Tm.IdJ2 = CType(cboJ2.SelectedItem, cListItem).Id
        mo_Tm.IdJ3 = CType(cboJ3.SelectedItem, cListItem).Id
        mo_Tm.Hours = 0
    End Sub

    ''' <summary>
    ''' Stamps mo_Tm with the next Index, the status that btnEdit_Click and btnDelete_Click act on,
    ''' the current date, and the department and job Ids with their abbreviations from the combos.
    ''' It leaves the income fields alone, so callers set those afterwards.
    ''' </summary>
    Private Sub Add_Normal()
        '----- Set Fields for Passed Object
        mi_Index += 1

        mo_Tm.Index = mi_Index
        mo_Tm.Status = RenbeTix.Support.cEnum.Status.Custom_PunchInOnly

        'Save Basic Info
        mo_Tm.PunchIn = dtpDate.Value
        Dim li_New As Integer

        li_New = CType(cboDp.SelectedItem, cListItem).Id
        mo_Tm.IdDp = li_New
        mo_Tm.DpAbbreviation = Reports.JobRecord.GetAbbreviation(li_New, RenbeTix.Support.cEnum.JobType.Department)

        li_New = CType(cboJ1.SelectedItem, cListItem).Id
        mo_Tm.IdJ1 = li_New
        mo_Tm.J1Abbreviation = Reports.JobRecord.GetAbbreviation(li_New, RenbeTix.Support.cEnum.JobType.Job)

        li_New = CType(cboJ2.SelectedItem, cListItem).Id
        mo_Tm.IdJ2 = li_New
        mo_Tm.J2Abbreviation = Reports.JobRecord.GetAbbreviation(li_New, RenbeTix.Support.cEnum.JobType.Job_Class)

        li_New = CType(cboJ3.SelectedItem, cListItem).Id
        mo_Tm.IdJ3 = li_New
        mo_Tm.J3Abbreviation = Reports.JobRecord.GetAbbreviation(li_New, RenbeTix.Support.cEnum.JobType.Job_Category)

    End Sub


    ''' <summary>
    ''' Every entry in mal_Tm is passed to TimeEntry.Save: loaded, added and Discarded alike.
    ''' </summary>
    Private Sub Save()
        Dim lob_Tm As TimeEntry
        For Each lob_Tm In mal_Tm
            lob_Tm.Save()
        Next
    End Sub


    ''' <summary>
    ''' Both the right-name button and the save-next button run the same save and advance.
    ''' </summary>
    Private Sub btnSaveNextEm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNextEm.Click, btnRightName.Click
        SaveNextEmployee()
    End Sub

    ''' <summary>
    ''' After saving, RefreshForm reloads the employee from the database, so the added entries come
    ''' back as loaded rows. At the last employee the index stays put, with a beep, and the same
    ''' employee is reloaded. The Enter key can reach this even when the button is disabled.
    ''' </summary>
    Private Sub SaveNextEmployee()
        If Validate_Entry() Then
            Save()
            mi_EmIndex += 1
            If mi_EmIndex > mal_Em.Count - 1 Then
                mi_EmIndex = mal_Em.Count - 1
                Beep()
            End If
            RefreshForm()
        End If
    End Sub


    ''' <summary>
    ''' Mirror of SaveNextEmployee. At the first employee it beeps and reloads the same one.
    ''' </summary>
    Private Sub btnLeftName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftName.Click
        '----- Employee Left
        If Validate_Entry() Then
            Save()
            mi_EmIndex = mi_EmIndex - 1
            If mi_EmIndex < 0 Then
                mi_EmIndex = 0
                Beep()
            End If
            RefreshForm()
        End If
    End Sub


    Private Sub btnAddNextDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNextDate.Click, btnRightDate.Click
        AddAndNextDate()
    End Sub

    ''' <summary>
    ''' The date moves and a new blank entry is prepared whether or not Validate_Entry succeeded.
    ''' The rejected text is cleared by FillAsCurrent.
    ''' </summary>
    Private Sub AddAndNextDate()
        Dim ldt_Nu As Date

        'Validate Entry
        If Validate_Entry() Then
            'Refresh Listview
            FillLsv()
        End If

        'Check if Next Date is Valid
        ldt_Nu = dtpDate.Value.AddDays(1)
        ' Stops at the ending date. For example, with an ending of the 14th and a current date of
        ' the 14th, the date stays.
        If ldt_Nu <= dtpEnding.Value Then
            dtpDate.Value = ldt_Nu
        End If

        '----- Default: Setup New Entry
        Split_Normal()

        'Refresh: Setup All Labels
        FillAsCurrent()
    End Sub


    ''' <summary>
    ''' Mirror of AddAndNextDate, bounded by the beginning date.
    ''' </summary>
    Private Sub btnLeftDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftDate.Click
        '----- Date Left
        Dim ldt_Nu As Date

        '- Validate
        If Validate_Entry() Then
            '- Refresh Listview
            FillLsv()
        End If

        '----- Check if Previous Date is Valid
        ldt_Nu = dtpDate.Value.AddDays(-1)
        If ldt_Nu >= dtpBeginning.Value Then
            dtpDate.Value = ldt_Nu
        End If

        '----- Default: Setup New Entry
        Split_Normal()

        '----- Refresh: Setup All Labels
        FillAsCurrent()
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddEntry()
    End Sub

    ''' <summary>
    ''' Adds to the on-screen list only. Save writes the entries later.
    ''' </summary>
    Private Sub AddEntry()
        If Validate_Entry() Then
            '----- Refresh Listview
            FillLsv()

            '----- Default: Setup New Entry
            Split_Normal()

            '----- Refresh: Setup All Labels
            FillAsCurrent()
        End If
    End Sub


    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        SaveAndClose()
    End Sub

    Private Sub SaveAndClose()
        If Validate_Entry() Then
            Save()
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Closes without Save. The Closing handler still stores the dates.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Only the first selected row is used. An entry added on this form is marked Discarded and
    ''' copied into mo_Tm with the edit status, so FillAsCurrent shows its values and enables the
    ''' income choice. The next Validate_Entry re-adds it with the hours then in txtHours. Rows of
    ''' other statuses are left unchanged.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        '----- Define Local Variables
        Dim lli_Index As Integer
        Dim li_Find As Integer 'For Loop Var
        Dim lob_Tm As TimeEntry

        '----- Sent in Edit Mode
        If lsv.SelectedItems.Count > 0 Then
            ' Reads the hidden Index from column 0 and matches it against mal_Tm.
            lli_Index = CInt(lsv.SelectedItems(0).SubItems(0).Text)

            For li_Find = 0 To mal_Tm.Count - 1
                If CType(mal_Tm(li_Find), TimeEntry).Index = lli_Index Then
                    lob_Tm = CType(mal_Tm(li_Find), TimeEntry)
                    If lob_Tm.Status = RenbeTix.Support.cEnum.Status.Custom_PunchInOnly Then
                        lob_Tm.Status = RenbeTix.Support.cEnum.Status.Discarded

                        mo_Tm = New TimeEntry(mi_IdEm, ppTmMode.H_Mode)
                        mo_Tm.PunchIn = lob_Tm.PunchIn
                        mo_Tm.PunchOut = lob_Tm.PunchOut
                        mo_Tm.IdDp = lob_Tm.IdDp
                        mo_Tm.IdJ1 = lob_Tm.IdJ1
                        mo_Tm.IdJ2 = lob_Tm.IdJ2
                        mo_Tm.IdJ3 = lob_Tm.IdJ3
                        mo_Tm.IdCoInc = lob_Tm.IdCoInc
                        mo_Tm.Hours = lob_Tm.Hours
                        mo_Tm.Status = RenbeTix.Support.cEnum.Status.Custom_Readonly1
                    End If
                    Exit For
                End If
            Next

            FillLsv()
            FillAsCurrent()
        Else
            MessageBox.Show("Select an item to edit.", _
             "No items selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub


    ''' <summary>
    ''' Marks every selected row Discarded when it was added on this form. Loaded rows are left
    ''' alone, and discarded entries remain in mal_Tm for Save.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '----- Define Local Variables
        Dim lsi_Item As System.Windows.Forms.ListViewItem
        Dim lli_Index As Integer
        Dim li_Find As Integer 'For Loop Var
        Dim lob_Tm As TimeEntry

        '----- Delete
        For Each lsi_Item In lsv.SelectedItems
            lli_Index = CInt(lsi_Item.SubItems(0).Text)

            For li_Find = 0 To mal_Tm.Count - 1
                If CType(mal_Tm(li_Find), TimeEntry).Index = lli_Index Then
                    lob_Tm = CType(mal_Tm(li_Find), TimeEntry)

                    If lob_Tm.Status = RenbeTix.Support.cEnum.Status.Custom_PunchInOnly Then
                        lob_Tm.Status = RenbeTix.Support.cEnum.Status.Discarded
                    End If
                End If
            Next
        Next

        FillLsv()
    End Sub


    ''' <summary>
    ''' Keeps the ending date at or after the beginning, clamps the current date into the range,
    ''' then reloads through RefreshForm, which drops unsaved added entries.
    ''' </summary>
    Private Sub dtp_Valids(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpBeginning.ValueChanged, dtpEnding.ValueChanged
        '----- Force Period Ending Date to be Greater than Period Beginning Date
        If dtpEnding.Value < dtpBeginning.Value Then
            MessageBox.Show("The ending date must be after the beginning date.", _
              "Invalid Date Range", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Setting dtpEnding raises this handler again. On that pass the range is valid.
            dtpEnding.Value = dtpBeginning.Value
        End If

        '----- Set Current Date MinMax
        dtpDate.MinDate = New Date(1753, 1, 1)
        dtpDate.MaxDate = New Date(2100, 12, 31)

        '----- Force Current Date to be between Beginning and Ending
        If dtpDate.Value < dtpBeginning.Value Then
            dtpDate.Value = dtpBeginning.Value
        End If
        If dtpDate.Value > dtpEnding.Value Then
            dtpDate.Value = dtpEnding.Value
        End If

        ' With the bounds set, the picker itself keeps the current date inside the range.
        dtpDate.MinDate = dtpBeginning.Value
        dtpDate.MaxDate = dtpEnding.Value

        RefreshForm()
    End Sub

    ''' <summary>
    ''' A locked beginning date cannot be edited. The check box caption shows the action a click
    ''' would take.
    ''' </summary>
    Private Sub chkBeginning_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBeginning.CheckedChanged
        lblBeginning.Enabled = Not (chkBeginning.Checked)
        dtpBeginning.Enabled = Not (chkBeginning.Checked)
        If chkBeginning.Checked Then
            chkBeginning.Text = "Unlock"
        Else
            chkBeginning.Text = "Lock"
        End If
    End Sub


    ''' <summary>
    ''' Any date change clears the hours error and disables the next or previous date buttons at the
    ''' range ends. AsignNavOption then runs, since a disabled Add Next Date changes the active
    ''' option.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        erp.SetError(txtHours, "")
        txtDay.Text = dtpDate.Value.DayOfWeek.ToString
        If dtpDate.Value >= dtpEnding.Value Then
            btnAddNextDate.Enabled = False
            btnRightDate.Enabled = False
        Else
            btnAddNextDate.Enabled = True
            btnRightDate.Enabled = True
        End If
        If dtpDate.Value <= dtpBeginning.Value Then
            btnLeftDate.Enabled = False
        Else
            btnLeftDate.Enabled = True
        End If

        'Re-Assign Last Focus
        AsignNavOption()
    End Sub

    Private Sub chkEnding_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEnding.CheckedChanged
        lblEnding.Enabled = Not (chkEnding.Checked)
        dtpEnding.Enabled = Not (chkEnding.Checked)
        If chkEnding.Checked Then
            chkEnding.Text = "Unlock"
        Else
            chkEnding.Text = "Lock"
        End If
    End Sub


    ''' <summary>
    ''' Pressing on a navigation label blanks its arrow and starts a drag with an empty DataObject.
    ''' Dropping on another of the four labels stores that option through its DragDrop handler.
    ''' </summary>
    Private Sub lbl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblSaveNextEm.MouseDown, lblSaveClose.MouseDown, lblAddNextDate.MouseDown, lblAdd.MouseDown
        Dim lob_Lbl As System.Windows.Forms.Label

        lob_Lbl = CType(sender, System.Windows.Forms.Label)
        lob_Lbl.Image = Nothing
        lob_Lbl.Text = ""

        Dim lob_Dob As New System.Windows.Forms.DataObject()
        lob_Lbl.DoDragDrop(lob_Dob, _
         System.Windows.Forms.DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Accepts the drag as a copy over each of the four navigation labels.
    ''' </summary>
    Private Sub ctrl_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblSaveNextEm.DragEnter, lblSaveClose.DragEnter, lblAddNextDate.DragEnter, lblAdd.DragEnter
        e.Effect = Windows.Forms.DragDropEffects.Copy
    End Sub


    ''' <summary>
    ''' Fallback chain from the stored choice. For example, with Add Next Date stored and the
    ''' current date at the range end, Enter moves to Save Next Employee, or to Save and Close at
    ''' the last employee. Stored Add or Save and Close keep the current option.
    ''' </summary>
    Private Sub AsignNavOption()
        '----- Get Enabled Button
        Select Case me_NavSaved
            Case ppTmNavOption.SaveNextEm
                If btnSaveNextEm.Enabled Then
                    me_NavOption = ppTmNavOption.SaveNextEm
                Else
                    me_NavOption = ppTmNavOption.SaveClose
                End If
            Case ppTmNavOption.AddNextDate
                If btnAddNextDate.Enabled Then
                    me_NavOption = ppTmNavOption.AddNextDate
                ElseIf btnSaveNextEm.Enabled Then
                    me_NavOption = ppTmNavOption.SaveNextEm
                Else
                    me_NavOption = ppTmNavOption.SaveClose
                End If
        End Select

        '----- Set Image
        SetNavOption(me_NavOption, False)
    End Sub


    ''' <summary>
    ''' Clears all four arrows and draws one. With ab_Save it also stores the option in the settings
    ''' and makes it the stored choice. Without it, only the shown option and the Enter action
    ''' change.
    ''' </summary>
    Private Sub SetNavOption(ByVal ae_Option As ppTmNavOption, ByVal ab_Save As Boolean)
        lblSaveNextEm.Text = ""
        lblAddNextDate.Text = ""
        lblAdd.Text = ""
        lblSaveClose.Text = ""
        Select Case ae_Option
            Case ppTmNavOption.SaveNextEm
                lblSaveNextEm.Text = "-->"
            Case ppTmNavOption.AddNextDate
                lblAddNextDate.Text = "-->"
            Case ppTmNavOption.Add
                lblAdd.Text = "-->"
            Case ppTmNavOption.SaveClose
                lblSaveClose.Text = "-->"
        End Select

        '----- Set Enabled Button
        me_NavOption = ae_Option

        '----- Set to Option
        If ab_Save Then
            Reports.AppState.Company.SaveSetting("Timesheet", "Mode H Nav Option", CStr(ae_Option))
            me_NavSaved = me_NavOption
        End If
    End Sub

    ''' <summary>
    ''' A click on any navigation label stores that option as the user's choice.
    ''' </summary>
    Private Sub lblSaveNextEm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSaveNextEm.Click
        SetNavOption(ppTmNavOption.SaveNextEm, True)
    End Sub
    Private Sub lblAddNextDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAddNextDate.Click
        SetNavOption(ppTmNavOption.AddNextDate, True)
    End Sub
    Private Sub lblAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAdd.Click
        SetNavOption(ppTmNavOption.Add, True)
    End Sub
    Private Sub lblSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSaveClose.Click
        SetNavOption(ppTmNavOption.SaveClose, True)
    End Sub

    ''' <summary>
    ''' Dropping the dragged arrow on a label stores that label's option, the same as clicking it.
    ''' </summary>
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

    Private Sub cboDp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDp.SelectedIndexChanged
        Dim li_New As Integer

        '----- Change Department
        li_New = CType(cboDp.SelectedItem, cListItem).Id

        Dim lob_Tm As TimeEntry
        ' The abbreviation is looked up once and applied to each unsaved entry.
        Dim ls_Abbreviation As String = Reports.JobRecord.GetAbbreviation(li_New, RenbeTix.Support.cEnum.JobType.Department)
        For Each lob_Tm In mal_Tm
            With lob_Tm
                ' Only entries not yet saved (Id 0) take the new department. Entries loaded from
                ' the database keep their own. mal_Tm must already exist when cboDp first gets a
                ' selection. RefreshForm assigns mal_Tm before FillAsCurrent selects.
                If .Id = 0 Then
                    .IdDp = li_New
                    .DpAbbreviation = ls_Abbreviation
                End If
            End With
        Next
        FillLsv()
    End Sub


    ''' <summary>
    ''' With the user's Tab-on-Enter setting, Enter in a combo moves focus forward through
    ''' cGen.SendTab, and the key is marked handled so the combo does not process it.
    ''' </summary>
    Private Sub anyCombo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboDp.KeyPress, cboJ1.KeyPress, cboJ2.KeyPress, cboJ3.KeyPress, cboInc.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Any key here clears the hours error. With the Tab-on-Enter setting, Enter runs the action of
    ''' the current navigation option, so the keyboard can drive the whole entry cycle.
    ''' </summary>
    Private Sub txtHours_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHours.KeyPress, dtpDate.KeyPress, dtpBeginning.KeyPress, dtpEnding.KeyPress
        erp.SetError(txtHours, "")
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Select Case me_NavOption
                Case ppTmNavOption.SaveNextEm
                    SaveNextEmployee()
                Case ppTmNavOption.AddNextDate
                    AddAndNextDate()
                Case ppTmNavOption.Add
                    AddEntry()
                Case ppTmNavOption.SaveClose
                    SaveAndClose()
            End Select
        End If
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        PrHlp()
    End Sub

    ''' <summary>
    ''' Marking the event handled keeps the default help from also showing. The form's help topic
    ''' opens instead.
    ''' </summary>
    Private Sub FrmHelp(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True

        PrHlp()
    End Sub

    ''' <summary>
    ''' Opens the "Tm_ModeH" topic with the main form as owner.
    ''' </summary>
    Private Sub PrHlp()
        RenbeTix.Support.cGen.ShowHelpTopic( _
         Reports.AppState.MainForm, "Tm_ModeH")
    End Sub

End Class
End Namespace
