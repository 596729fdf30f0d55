' Provides a dialog in which the user spreads pay items over three lists: LvAssign, LvOneJob and
' LvMultiJob. It works for one export profile and either the Emp or the Rc category. Load builds
' the source list LvPay from fixed Apply to All rows, database rows and a Net Pay row, keeps a
' copy of each in mLoadedItems, and rebuilds the three lists by matching saved colon-separated
' tokens against that copy. The add, remove and clear buttons edit the lists. Closing by button or
' window frame runs ValidateOptions. Only after its checks pass does SaveOptions encode the lists,
' write every setting, set mFinished and close the form.
Namespace RenbeTix
''' <summary>
''' The dialog stays bound to one category and one export profile for its whole life. Every setting
''' key it reads or writes is chosen by mCategory, ending in Py for Emp and Pa for Rc, and
''' SaveOptions writes back the same keys that Load reads.
''' </summary>
Public Class frmExDetailOp_Expand
    Inherits System.Windows.Forms.Form

    '////////////////////////////////////////////////
    Private mCategory As RenbeTix.Support.cEnum.ExCategory ' category
    ''' <summary>
    ''' Every option on the screen is read through ReadSetting, in Load and in the add and validate
    ''' handlers. WriteSetting is called only in SaveOptions, so cancelled edits never reach the
    ''' profile.
    ''' </summary>
    Private mExport As Reports.ExportProfile ' export

    ''' <summary>
    ''' Holds one LoadType per row added to LvPay, in the same order. Load looks up saved tokens
    ''' here by family and id. A saved item whose source row is not loaded, for example a database
    ''' item that is no longer active, finds no match and does not reappear in any list.
    ''' </summary>
    Private mLoadedItems As New ArrayList ' collection of previously loaded items on screen

    ''' <summary>
    ''' Built at the end of Load. The three add handlers show it when their target list already
    ''' holds 18 rows.
    ''' </summary>
    Private mMaxItemsMessage As String ' error message for maximum items
    ''' <summary>
    ''' Stays False until SaveOptions has written everything. The Closing handler cancels every
    ''' close while it is False, so the form goes away only after a save.
    ''' </summary>
    Private mFinished As Boolean ' finished with screen

    ''' <summary>
    ''' Only btnAddAssign reads this. When it equals Breakout.Assign, adding any row other than Net
    ''' Pay to LvAssign also needs the Group by sort setting.
    ''' </summary>
    Private mBreakout As RenbeTix.Support.cEnum.Breakout ' options

    ''' <summary>
    ''' Mirrors the five columns of an LvPay row, so a saved token can be turned back into a full
    ''' row by family and id without searching the list view.
    ''' </summary>
    Private Structure LoadType
        Public Title As String
        ''' <summary>
        ''' Always "Dr" or "Cr".
        ''' </summary>
        Public Debit_Credit As String
        ''' <summary>
        ''' Either "All" for the fixed Apply to All rows or the numeric text of an ExFamily value.
        ''' SaveOptions and the load matching compare it as text.
        ''' </summary>
        Public Family As String
        ''' <summary>
        ''' For fixed rows this is the numeric text of a ppExpandExport value; for Net Pay it is
        ''' "1"; otherwise it is the Id column of the database row. The pair of Family and IdItem is
        ''' the key used everywhere to tell items apart.
        ''' </summary>
        Public IdItem As String
        ''' <summary>
        ''' Holds the Calculation column for income and compensation rows, the TaxDed column for tax
        ''' and deduction rows, and "1" for fixed and Net Pay rows. SaveOptions converts this one
        ''' text to both an IncCalculation and a TaxDeductionKind, so it must be integer text.
        ''' </summary>
        Public IncCalc_TaxDed As String
    End Structure ' LoadType

    '////////////////////////////////////////////////
    '
    ' initialize
    '
    Friend Sub New(ByVal category As RenbeTix.Support.cEnum.ExCategory, _
        ByVal breakout As RenbeTix.Support.cEnum.Breakout, _
        ByVal export As Reports.ExportProfile, ByVal position As System.Drawing.Point)
        ' The constructor only stores its arguments and sizes the layout. Settings and database
        ' rows are read later in the Load handler, after the form has its category and profile.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ' initialize
        mCategory = category
        ' mBreakout is kept for btnAddAssign only; no other handler reads it.
        mBreakout = breakout ' options
        mExport = export
        ' The form opens 50 pixels below and right of the given point. For example, a point of
        ' (100, 200) gives Left 150 and Top 250.
        Me.Top = position.Y + 50
        Me.Left = position.X + 50

        ' set width of columns
        Me.LvPay.Columns.Item(0).Width = CInt(Me.LvPay.Width * 0.753968253968254#)
        ' Only the first two columns are sized, as fractions of the list width that
        ' InitializeComponent has just set. A 252-pixel list gives 190 and 40 pixels, about 91
        ' percent of the width together.
        Me.LvPay.Columns.Item(1).Width = CInt(Me.LvPay.Width * 0.15873015873015872#)

        ' The same two fractions are applied to each of the four lists, so their title and Dr/Cr
        ' columns line up.
        Me.LvOneJob.Columns.Item(0).Width = CInt(Me.LvOneJob.Width * 0.753968253968254#)
        Me.LvOneJob.Columns.Item(1).Width = CInt(Me.LvOneJob.Width * 0.15873015873015872#)

        Me.LvMultiJob.Columns.Item(0).Width = CInt(Me.LvMultiJob.Width * 0.753968253968254#)
        Me.LvMultiJob.Columns.Item(1).Width = CInt(Me.LvMultiJob.Width * 0.15873015873015872#)

        Me.LvAssign.Columns.Item(0).Width = CInt(Me.LvAssign.Width * 0.753968253968254#)
        Me.LvAssign.Columns.Item(1).Width = CInt(Me.LvAssign.Width * 0.15873015873015872#)

    End Sub

    '////////////////////////////////////////////////
    '
    ' private
    '
    Private Sub frmExDetailOp_Expand_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load runs in three stages. It sets captions and check boxes from settings, rebuilds
        ' LvPay and mLoadedItems from scratch, then fills the three right-hand lists from the
        ' saved token strings. The three strings start empty, so a category with no branch leaves
        ' those lists empty.
        Dim assignText As String = ""
        Dim oneJobText As String = ""
        Dim multiJobText As String = ""
        ' Taken from the Export Data setting below and passed on to mExport before any rows are
        ' built.
        Dim exportModifier As RenbeTix.Support.cEnum.ExModifier

        ' The third check box is keyed No Allocation Deductions for Emp but No Allocation Taxes
        ' for Rc. SaveOptions writes the same pair of keys.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                ' Captions change with the category, but the controls are the same, so every later
                ' handler reads the same check boxes for both.
                Me.Text = "Universal Export Payroll Detail Options"
                chkNetPay.Text = "Breakdown net pay by employee jobs."
                ColumnHeader5.Text = "3.  Assign Employee Record to One Job"
                ' CBool turns the stored text into the box state. SaveOptions stores CStr of a
                ' Boolean ("True" or "False"), and the "0" default for an absent key gives False.
                ' Setting Checked here raises chkNetPay_CheckedChanged, which tests LvAssign and
                ' LvOneJob as they stand at this moment, before they are filled from settings
                ' below.
                chkNetPay.Checked = CBool(mExport.ReadSetting("Allocate Net PayPy", _
                    "0"))
                chkLeaveJobBlank.Checked = CBool(mExport.ReadSetting("Blank One JobPy", _
                    "0"))
                chkNoAllocation.Checked = CBool(mExport.ReadSetting("No Allocation DeductionsPy", _
                    "0"))
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                Me.Text = "Universal Export Form 1099 Detail Options"
                chkNetPay.Text = "Breakdown net pay by recipient jobs."
                ColumnHeader5.Text = "3.  Assign Recipient Record to One Job"
                ' Same three settings as the Emp branch, read under the Pa keys.
                chkNetPay.Checked = CBool(mExport.ReadSetting("Allocate Net PayPa", _
                    "0"))
                chkLeaveJobBlank.Checked = CBool(mExport.ReadSetting("Blank One JobPa", _
                    "0"))
                chkNoAllocation.Checked = CBool(mExport.ReadSetting("No Allocation TaxesPa", _
                    "0"))

        End Select

        ' clear classes holder
        mLoadedItems.Clear()

        ' clear listview
        LvPay.Items.Clear()

        ' load with current export data setting
        exportModifier = CType(CInt(mExport.ReadSetting("Export Data", CStr(RenbeTix.Support.cEnum.ExModifier.Raw))), _
            RenbeTix.Support.cEnum.ExModifier)
        ' load the accounts for the current export data setting
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                ' The Export Data text, which defaults to the numeric text of ExModifier.Raw,
                ' passes through CInt, so it must hold integer text. mExport is then asked to load
                ' the accounts for this category and modifier.
                mExport.LoadCategoryAccounts(RenbeTix.Support.cEnum.ExCategory.Emp, exportModifier)
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                mExport.LoadCategoryAccounts(RenbeTix.Support.cEnum.ExCategory.Rc, exportModifier)
        End Select

        ' debit credit options
        Dim loadItem As LoadType
        ' LoadType is a structure, so each New LoadType gives a fresh value and mLoadedItems.Add
        ' stores a boxed copy. Reusing loadItem for the next row leaves the stored rows unchanged.
        Dim lvItem As ListViewItem

        ' add to listview and class holders
        loadItem = New LoadType
        ' Each row is built twice in step, as a list view row and as a LoadType with identical
        ' texts. Column order must stay title, Dr/Cr, family, id, calculation, because every
        ' handler reads SubItems(0) to SubItems(4) by position.
        lvItem = New ListViewItem
        ' A new ListViewItem already owns one subitem. SubItems(0) therefore sets the title, and
        ' each Add after it appends the next column.
        lvItem.SubItems(0).Text = "Apply to All Debits"
        loadItem.Title = "Apply to All Debits"
        lvItem.SubItems.Add("Dr")
        loadItem.Debit_Credit = "Dr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        ' Fixed rows carry family "All" and a ppExpandExport id. SaveOptions and ValidateOptions
        ' recognise them only by that id, and the trailing "1" just fills the fifth column.
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks Debits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        ' The credit row differs from the debit row only in title, Dr/Cr and id. The family "All"
        ' and the "1" are shared by every fixed row.
        lvItem.SubItems(0).Text = "Apply to All Credits"
        loadItem.Title = "Apply to All Credits"
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        ' Rc shows Compensation where Emp shows Income. Family, id and fifth column are the same
        ' for both categories, so saved tokens do not depend on the wording.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                lvItem.SubItems(0).Text = "Apply to All Income Debits"
                loadItem.Title = "Apply to All Income Debits"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                lvItem.SubItems(0).Text = "Apply to All Compensation Debits"
                loadItem.Title = "Apply to All Compensation Debits"
        End Select
        lvItem.SubItems.Add("Dr")
        loadItem.Debit_Credit = "Dr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks Debits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                lvItem.SubItems(0).Text = "Apply to All Income Credits"
                loadItem.Title = "Apply to All Income Credits"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                lvItem.SubItems(0).Text = "Apply to All Compensation Credits"
                loadItem.Title = "Apply to All Compensation Credits"
        End Select
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' Tax/Deduction Debits, Tax Debits and Deduction Debits are offered only for Emp. Rc gets
        ' their credit rows alone, so Emp ends up with 14 fixed rows and Rc with 11.
        If mCategory = RenbeTix.Support.cEnum.ExCategory.Emp Then
            ' add to listview and class holders
            loadItem = New LoadType
            lvItem = New ListViewItem
            lvItem.SubItems(0).Text = "Apply to All Tax/Deduction Debits"
            loadItem.Title = "Apply to All Tax/Deduction Debits"
            lvItem.SubItems.Add("Dr")
            loadItem.Debit_Credit = "Dr"
            lvItem.SubItems.Add("All")
            loadItem.Family = "All"
            lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId).Trim)
            loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId).Trim
            lvItem.SubItems.Add("1")
            loadItem.IncCalc_TaxDed = "1"
            LvPay.Items.Add(lvItem)

            ' save off to add if user checks Debits for multi job breakdowns
            mLoadedItems.Add(loadItem)
        End If

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        ' Both categories get this credit row, so an Rc token for CrTaxDedId still finds its row
        ' on reload.
        lvItem.SubItems(0).Text = "Apply to All Tax/Deduction Credits"
        loadItem.Title = "Apply to All Tax/Deduction Credits"
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        ' The rate and non-rate rows pair with the IncCalculation checks in SaveOptions. Rate,
        ' RateMult and RateSupp fall under the rate rows; FlatRate, RateHrly and FlatHrly fall
        ' under the non-rate rows.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                lvItem.SubItems(0).Text = "Apply to All Rate Income Debits"
                loadItem.Title = "Apply to All Rate Income Debits"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                lvItem.SubItems(0).Text = "Apply to All Rate Compensation Debits"
                loadItem.Title = "Apply to All Rate Compensation Debits"
        End Select
        lvItem.SubItems.Add("Dr")
        loadItem.Debit_Credit = "Dr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks Debits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                lvItem.SubItems(0).Text = "Apply to All Rate  Income Credits"
                loadItem.Title = "Apply to All Rate Income Credits"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                lvItem.SubItems(0).Text = "Apply to All Rate Compensation Credits"
                loadItem.Title = "Apply to All Rate Compensation Credits"
        End Select
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                lvItem.SubItems(0).Text = "Apply to All Non-Rate Income Debits"
                loadItem.Title = "Apply to All Non-Rate Income Debits"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                lvItem.SubItems(0).Text = "Apply to All Non-Rate Compensation Debits"
                loadItem.Title = "Apply to All Non-Rate Compensation Debits"
        End Select
        lvItem.SubItems.Add("Dr")
        loadItem.Debit_Credit = "Dr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks Debits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                lvItem.SubItems(0).Text = "Apply to All Non-Rate Income Credits"
                loadItem.Title = "Apply to All Non-Rate Income Credits"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                lvItem.SubItems(0).Text = "Apply to All Non-Rate Compensation Credits"
                loadItem.Title = "Apply to All Non-Rate Compensation Credits"
        End Select
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' Emp only, like the Tax/Deduction Debits row above.
        If mCategory = RenbeTix.Support.cEnum.ExCategory.Emp Then
            ' add to listview and class holders
            loadItem = New LoadType
            lvItem = New ListViewItem
            lvItem.SubItems(0).Text = "Apply to All Tax Debits"
            loadItem.Title = "Apply to All Tax Debits"
            lvItem.SubItems.Add("Dr")
            loadItem.Debit_Credit = "Dr"
            lvItem.SubItems.Add("All")
            loadItem.Family = "All"
            lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxId).Trim)
            loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxId).Trim
            lvItem.SubItems.Add("1")
            loadItem.IncCalc_TaxDed = "1"
            LvPay.Items.Add(lvItem)

            ' save off to add if user checks Debits for multi job breakdowns
            mLoadedItems.Add(loadItem)
        End If

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        ' Offered to both categories; for Rc it is the Apply to All row that covers the TaxCr rows
        ' read from the tax table.
        lvItem.SubItems(0).Text = "Apply to All Tax Credits"
        loadItem.Title = "Apply to All Tax Credits"
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' Emp only; Rc has no deduction debit rows from the database either.
        If mCategory = RenbeTix.Support.cEnum.ExCategory.Emp Then
            ' add to listview and class holders
            loadItem = New LoadType
            lvItem = New ListViewItem
            lvItem.SubItems(0).Text = "Apply to All Deduction Debits"
            loadItem.Title = "Apply to All Deduction Debits"
            lvItem.SubItems.Add("Dr")
            loadItem.Debit_Credit = "Dr"
            lvItem.SubItems.Add("All")
            loadItem.Family = "All"
            lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId).Trim)
            loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId).Trim
            lvItem.SubItems.Add("1")
            loadItem.IncCalc_TaxDed = "1"
            LvPay.Items.Add(lvItem)

            ' save off to add if user checks Debits for multi job breakdowns
            mLoadedItems.Add(loadItem)
        End If

        ' add to listview and class holders
        loadItem = New LoadType
        lvItem = New ListViewItem
        ' Offered to both categories, and covers TaxDedCr and TaxCr rows alike when SaveOptions
        ' encodes the lists.
        lvItem.SubItems(0).Text = "Apply to All Deduction Credits"
        loadItem.Title = "Apply to All Deduction Credits"
        lvItem.SubItems.Add("Cr")
        loadItem.Debit_Credit = "Cr"
        lvItem.SubItems.Add("All")
        loadItem.Family = "All"
        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId).Trim)
        loadItem.IdItem = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId).Trim
        lvItem.SubItems.Add("1")
        loadItem.IncCalc_TaxDed = "1"
        LvPay.Items.Add(lvItem)

        ' save off to add if user checks credits for multi job breakdowns
        mLoadedItems.Add(loadItem)

        ' Database rows follow the fixed rows. Emp reads income and deduction tables, while Rc
        ' reads compensation and tax tables. Both insert the Net Pay row between the debit and
        ' credit groups, which is the order shown in LvPay.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                ' get income types
                ' fill the table adapter
                Dim cmd As System.Data.OleDb.OleDbCommand
                ' The command uses the company connection. DataAdapter.Fill opens a closed
                ' connection for the call and closes it afterwards, and it leaves an already open
                ' connection open.
                cmd = New System.Data.OleDb.OleDbCommand()
                cmd.Connection = Reports.AppState.Company.Connection

                Dim table As System.Data.DataTable
                table = New System.Data.DataTable()

                Dim row As System.Data.DataRow

                Dim adapter As System.Data.OleDb.OleDbDataAdapter
                adapter = New System.Data.OleDb.OleDbDataAdapter()

                ' The query text is built only from enum values. Rows come back in ListPosition
                ' order, which becomes their order in LvPay and in mLoadedItems.
                cmd.CommandText = "SELECT Id, Title, Calculation FROM aCoInc " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " ORDER BY ListPosition"

                adapter.SelectCommand = cmd

                ' Fill creates the table's columns from the first result. Later queries on the
                ' same table with other column lists add their missing columns, so reads by column
                ' name keep working once the old rows are cleared.
                adapter.Fill(table)

                For Each row In table.Rows
                    loadItem = New LoadType
                    lvItem = New ListViewItem
                    ' CStr of a DBNull Title, Id or Calculation would throw, so these columns must
                    ' hold values in every active row that is read.
                    lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                    loadItem.Title = CStr(row("Title")).Trim()
                    lvItem.SubItems.Add("Dr")
                    loadItem.Debit_Credit = "Dr"
                    ' Database income rows carry the numeric text of IncomeDr as their family and
                    ' keep the database Id. The same Id in another family is a different item
                    ' throughout the screen.
                    lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.IncomeDr))
                    loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.IncomeDr).Trim
                    lvItem.SubItems.Add(CStr(row("Id")).Trim())
                    loadItem.IdItem = CStr(row("Id")).Trim()
                    lvItem.SubItems.Add(CStr(row("Calculation")).Trim())
                    loadItem.IncCalc_TaxDed = CStr(row("Calculation")).Trim()
                    LvPay.Items.Add(lvItem)

                    ' save off to add if user checks credits/debits for multi job breakdowns
                    mLoadedItems.Add(loadItem)
                Next

                ' get type of deductions ~ debits
                cmd.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " AND Payer = " & CStr(RenbeTix.Support.cEnum.Payer.Employer) & _
                    " ORDER BY ListPosition"

                ' Only deductions with Payer equal to Employer are offered as debits. The credit
                ' query further down has no Payer filter, so every active deduction is offered as
                ' a credit.
                adapter.SelectCommand = cmd
                ' Clear drops the previous query's rows. Without it, Fill would append, and the
                ' income rows would be listed again under the deduction family.
                table.Clear()
                adapter.Fill(table)

                For Each row In table.Rows
                    loadItem = New LoadType
                    lvItem = New ListViewItem
                    lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                    loadItem.Title = CStr(row("Title")).Trim()
                    lvItem.SubItems.Add("Dr")
                    loadItem.Debit_Credit = "Dr"
                    ' Deduction debits take family TaxDedDr and their TaxDed value as the fifth
                    ' column. SaveOptions later compares that value with TaxDeductionKind.
                    lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.TaxDedDr))
                    loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.TaxDedDr).Trim
                    lvItem.SubItems.Add(CStr(row("Id")).Trim())
                    loadItem.IdItem = CStr(row("Id")).Trim()
                    lvItem.SubItems.Add(CStr(row("TaxDed")).Trim())
                    loadItem.IncCalc_TaxDed = CStr(row("TaxDed")).Trim()
                    LvPay.Items.Add(lvItem)

                    ' save off to add if user checks Debits for multi job breakdowns
                    mLoadedItems.Add(loadItem)
                Next

                ' Net Pay is the one row whose family is neither "All" nor tied to a table. Its id
                ' and fifth column are both "1". ValidateOptions and chkNetPay_CheckedChanged find
                ' net pay only through this family value.
                loadItem = New LoadType
                lvItem = New ListViewItem

                lvItem.SubItems(0).Text = "Net Pay"
                loadItem.Title = "Net Pay"
                lvItem.SubItems.Add("Cr")
                loadItem.Debit_Credit = "Cr"
                lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.NetPay))
                loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay).Trim
                lvItem.SubItems.Add("1")
                loadItem.IdItem = "1"
                lvItem.SubItems.Add("1")
                loadItem.IncCalc_TaxDed = "1"
                LvPay.Items.Add(lvItem)

                ' save off to add if user checks credits for multi job breakdowns
                mLoadedItems.Add(loadItem)

                ' get type of deductions ~ credits
                cmd.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " ORDER BY ListPosition"
                adapter.SelectCommand = cmd
                table.Clear()
                ' The same deduction table is read again without the Payer filter, this time for
                ' credits.
                adapter.Fill(table)

                For Each row In table.Rows
                    loadItem = New LoadType
                    lvItem = New ListViewItem
                    lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                    loadItem.Title = CStr(row("Title")).Trim()
                    lvItem.SubItems.Add("Cr")
                    loadItem.Debit_Credit = "Cr"
                    ' Credits take family TaxDedCr, so a deduction listed both as debit and as
                    ' credit gives two separate keys with the same Id.
                    lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.TaxDedCr))
                    loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.TaxDedCr).Trim
                    lvItem.SubItems.Add(CStr(row("Id")).Trim())
                    loadItem.IdItem = CStr(row("Id")).Trim()
                    lvItem.SubItems.Add(CStr(row("TaxDed")).Trim())
                    loadItem.IncCalc_TaxDed = CStr(row("TaxDed")).Trim()
                    LvPay.Items.Add(lvItem)

                    ' save off to add if user checks credits/debits for multi job breakdowns
                    mLoadedItems.Add(loadItem)
                Next

                ' get type of Income
                cmd.CommandText = "SELECT Id, Title, Calculation, ReportCode FROM aCoInc " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " ORDER BY ListPosition"

                ' Income is read a second time, now with ReportCode, to pick out the rows that
                ' also appear as TaxWd credits.
                adapter.SelectCommand = cmd
                table.Clear()
                ' Clear again stops the deduction rows from being listed a second time under the
                ' TaxWd family.
                adapter.Fill(table)

                For Each row In table.Rows
                    ' check for tax withheld ~ take flag 1024
                    If (CInt(row("ReportCode")) And 1024) = 1024 Then
                        loadItem = New LoadType
                        lvItem = New ListViewItem
                        lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                        loadItem.Title = CStr(row("Title")).Trim()
                        lvItem.SubItems.Add("Cr")
                        loadItem.Debit_Credit = "Cr"
                        ' These rows reuse the income Id under family TaxWd. They are credits
                        ' separate from the IncomeDr debit rows with the same Id, and their fifth
                        ' column is the income Calculation.
                        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.TaxWd))
                        loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.TaxWd).Trim
                        lvItem.SubItems.Add(CStr(row("Id")).Trim())
                        loadItem.IdItem = CStr(row("Id")).Trim()
                        lvItem.SubItems.Add(CStr(row("Calculation")).Trim())
                        loadItem.IncCalc_TaxDed = CStr(row("Calculation")).Trim()
                        LvPay.Items.Add(lvItem)

                        ' save off to add if user checks credits for multi job breakdowns
                        mLoadedItems.Add(loadItem)
                    End If
                Next

                ' select 1st row
                LvPay.Items.Item(0).Selected = True

                ' The fixed rows guarantee that LvPay is never empty here, so selecting item 0
                ' always works. The AssignOnePy default is the Net Pay family, a comma, "1" and a
                ' colon, so a profile with no saved value starts with Net Pay in LvAssign.
                assignText = mExport.ReadSetting("AssignOnePy", CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) & _
                    "," & "1" & ":")
                ' An empty default splits into one blank token, which the loops below skip,
                ' leaving the list empty.
                oneJobText = mExport.ReadSetting("OneJobPy", "")
                multiJobText = mExport.ReadSetting("MultiJobPy", "")
            ' Rc repeats the Emp steps with the compensation table for debits and the tax table
            ' for credits. It has no deduction queries and no employer filter.
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                ' fill the table adapter
                Dim cmd As System.Data.OleDb.OleDbCommand
                cmd = New System.Data.OleDb.OleDbCommand()
                cmd.Connection = Reports.AppState.Company.Connection

                Dim table As System.Data.DataTable
                table = New System.Data.DataTable()

                Dim row As System.Data.DataRow

                Dim adapter As System.Data.OleDb.OleDbDataAdapter
                adapter = New System.Data.OleDb.OleDbDataAdapter()

                ' Compensation rows play the role that income rows play for Emp and are read in
                ' ListPosition order.
                cmd.CommandText = "SELECT Id, Title, Calculation FROM aCoCmp " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " ORDER BY ListPosition"

                adapter.SelectCommand = cmd

                adapter.Fill(table)

                For Each row In table.Rows
                    loadItem = New LoadType
                    lvItem = New ListViewItem
                    lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                    loadItem.Title = CStr(row("Title")).Trim()
                    lvItem.SubItems.Add("Dr")
                    loadItem.Debit_Credit = "Dr"
                    ' Compensation debits take family CmpDr. SaveOptions treats CmpDr exactly like
                    ' IncomeDr.
                    lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.CmpDr))
                    loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.CmpDr).Trim
                    lvItem.SubItems.Add(CStr(row("Id")).Trim())
                    loadItem.IdItem = CStr(row("Id")).Trim()
                    lvItem.SubItems.Add(CStr(row("Calculation")).Trim())
                    loadItem.IncCalc_TaxDed = CStr(row("Calculation")).Trim()
                    LvPay.Items.Add(lvItem)

                    ' save off to add if user checks credits/debits for multi job breakdowns
                    mLoadedItems.Add(loadItem)
                Next

                loadItem = New LoadType
                lvItem = New ListViewItem

                ' The Net Pay row is identical to the Emp one, so the net pay checks work the same
                ' for both categories.
                lvItem.SubItems(0).Text = "Net Pay"
                loadItem.Title = "Net Pay"
                lvItem.SubItems.Add("Cr")
                loadItem.Debit_Credit = "Cr"
                lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.NetPay))
                loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay).Trim
                lvItem.SubItems.Add("1")
                loadItem.IdItem = "1"
                lvItem.SubItems.Add("1")
                loadItem.IncCalc_TaxDed = "1"
                LvPay.Items.Add(lvItem)

                ' save off to add if user checks credits for multi job breakdowns
                mLoadedItems.Add(loadItem)

                ' get type of taxes ~ credits
                cmd.CommandText = "SELECT Id, Title, TaxDed FROM aCoTax " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " ORDER BY ListPosition"
                ' Taxes are offered only as credits for Rc. Clear keeps the compensation rows from
                ' being relisted.
                adapter.SelectCommand = cmd
                table.Clear()
                adapter.Fill(table)

                For Each row In table.Rows
                    loadItem = New LoadType
                    lvItem = New ListViewItem
                    lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                    loadItem.Title = CStr(row("Title")).Trim()
                    lvItem.SubItems.Add("Cr")
                    loadItem.Debit_Credit = "Cr"
                    ' Tax credits take family TaxCr and their TaxDed value as the fifth column.
                    ' SaveOptions handles TaxCr in the same case as TaxDedCr.
                    lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.TaxCr))
                    loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.TaxCr).Trim
                    lvItem.SubItems.Add(CStr(row("Id")).Trim())
                    loadItem.IdItem = CStr(row("Id")).Trim()
                    lvItem.SubItems.Add(CStr(row("TaxDed")).Trim())
                    loadItem.IncCalc_TaxDed = CStr(row("TaxDed")).Trim()
                    LvPay.Items.Add(lvItem)

                    ' save off to add if user checks credits/debits for multi job breakdowns
                    mLoadedItems.Add(loadItem)
                Next

                ' get type of compensation
                cmd.CommandText = "SELECT Id, Title, Calculation, ReportCode FROM aCoCmp " & _
                    "WHERE Status = " & CStr(RenbeTix.Support.cEnum.ExStatus.Active) & _
                    " ORDER BY ListPosition"

                adapter.SelectCommand = cmd
                table.Clear()
                ' Compensation is reread with ReportCode for the TaxWd rows, mirroring the Emp
                ' income pass.
                adapter.Fill(table)

                For Each row In table.Rows
                    ' check for tax withheld ~ take flag 1024
                    If (CInt(row("ReportCode")) And 1024) = 1024 Then
                        loadItem = New LoadType
                        lvItem = New ListViewItem
                        lvItem.SubItems(0).Text = CStr(row("Title")).Trim()
                        loadItem.Title = CStr(row("Title")).Trim()
                        lvItem.SubItems.Add("Cr")
                        loadItem.Debit_Credit = "Cr"
                        lvItem.SubItems.Add(CStr(RenbeTix.Support.cEnum.ExFamily.TaxWd))
                        loadItem.Family = CStr(RenbeTix.Support.cEnum.ExFamily.TaxWd).Trim
                        lvItem.SubItems.Add(CStr(row("Id")).Trim())
                        loadItem.IdItem = CStr(row("Id")).Trim()
                        lvItem.SubItems.Add(CStr(row("Calculation")).Trim())
                        loadItem.IncCalc_TaxDed = CStr(row("Calculation")).Trim()
                        LvPay.Items.Add(lvItem)

                        ' save off to add if user checks credits for multi job breakdowns
                        mLoadedItems.Add(loadItem)
                    End If
                Next

                ' select 1st row
                LvPay.Items.Item(0).Selected = True

                ' The Pa default also starts Rc profiles with Net Pay assigned to one job.
                assignText = mExport.ReadSetting("AssignOnePa", CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) & _
                    "," & "1" & ":")
                ' One Job and Multi Job have no default for Rc either.
                oneJobText = mExport.ReadSetting("OneJobPa", "")
                multiJobText = mExport.ReadSetting("MultiJobPa", "")
        End Select

        ' save off
        Dim tokens() As String = assignText.Split(":"c)

        ' used to hold string token
        Dim parts() As String
        ' Token format is entries separated by colons, each "family,id" optionally followed by
        ' ",value". For example, the Net Pay default splits into the Net Pay entry and a trailing
        ' blank that the Trim test skips.
        Dim token As String = ""

        ' clear listview
        LvAssign.Items.Clear()
        ' A non-blank token must contain a comma, because parts(1) is read without a length check.
        ' Only family and id are compared, so the third part SaveOptions writes (the "0" of All
        ' tokens or the fifth column) plays no part in reloading.
        For Each token In tokens
            If token.Trim <> "" Then
                ' break out by , to get combined string
                parts = token.Split(","c)

                ' Rows are rebuilt from the stored LoadType copies, not from the token, so titles
                ' come from the current database. Any stored entry matching the pair is added.
                For Each loadItem In mLoadedItems
                    ' add to listview
                    If loadItem.Family = parts(0).Trim AndAlso _
                        loadItem.IdItem = parts(1).Trim Then
                        lvItem = New ListViewItem
                        lvItem.SubItems(0).Text = loadItem.Title.Trim
                        lvItem.SubItems.Add(loadItem.Debit_Credit.Trim)
                        lvItem.SubItems.Add(loadItem.Family.Trim)
                        lvItem.SubItems.Add(loadItem.IdItem.Trim)
                        lvItem.SubItems.Add(loadItem.IncCalc_TaxDed.Trim)
                        ' Rows land in LvAssign in token order. Since SaveOptions writes All
                        ' tokens first, reloaded lists show their Apply to All rows at the top.
                        LvAssign.Items.Add(lvItem)
                    End If
                Next
            End If
        Next

        ' save off
        tokens = oneJobText.Split(":"c)
        ' Blank tokens and the matching rule are the same as for LvAssign.
        token = ""

        ' clear listview
        LvOneJob.Items.Clear()
        For Each token In tokens
            If token.Trim <> "" Then
                ' break out by , to get combined string
                parts = token.Split(","c)

                ' The key is again family and id. A token whose item is no longer loaded adds
                ' nothing.
                For Each loadItem In mLoadedItems
                    If loadItem.Family = parts(0).Trim AndAlso _
                        loadItem.IdItem = parts(1).Trim Then
                        ' add to listview
                        lvItem = New ListViewItem
                        lvItem.SubItems(0).Text = loadItem.Title.Trim
                        lvItem.SubItems.Add(loadItem.Debit_Credit.Trim)
                        lvItem.SubItems.Add(loadItem.Family.Trim)
                        lvItem.SubItems.Add(loadItem.IdItem.Trim)
                        lvItem.SubItems.Add(loadItem.IncCalc_TaxDed.Trim)
                        LvOneJob.Items.Add(lvItem)
                    End If
                Next
            End If
        Next

        ' clear listview
        LvMultiJob.Items.Clear()
        ' save off
        tokens = multiJobText.Split(":"c)
        token = ""
        LvMultiJob.Items.Clear()
        ' LvMultiJob has been cleared before this loop, so only rows from the saved MultiJob
        ' string appear in it.
        For Each token In tokens
            If token.Trim <> "" Then
                ' break out by , to get combined string
                parts = token.Split(","c)

                ' Same matching as the two lists above; rows follow token order.
                For Each loadItem In mLoadedItems
                    If loadItem.Family = parts(0).Trim AndAlso _
                        loadItem.IdItem = parts(1).Trim Then
                        ' add to listview
                        lvItem = New ListViewItem
                        lvItem.SubItems(0).Text = loadItem.Title.Trim
                        lvItem.SubItems.Add(loadItem.Debit_Credit.Trim)
                        lvItem.SubItems.Add(loadItem.Family.Trim)
                        lvItem.SubItems.Add(loadItem.IdItem.Trim)
                        lvItem.SubItems.Add(loadItem.IncCalc_TaxDed.Trim)
                        LvMultiJob.Items.Add(lvItem)
                    End If
                Next
            End If
        Next

        ' The text names 18, the same limit the add handlers compare against.
        mMaxItemsMessage = "No more than 18 items can be added to this list. You may want to consider removing" & vbLf
        mMaxItemsMessage &= "a ""single"" item and replacing it will an ""Apply to All"""
        mMaxItemsMessage &= " item."

    End Sub

    '////////////////////////////////////////////////
    '
    '   private 
    '       navigation events
    Private Sub btnAddAssign_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnAddAssign.Click
        ' Adds the LvPay selection to LvAssign after a fixed series of checks, each of which can
        ' end the handler with a message. It first clears LvAssign's selection, then requires an
        ' LvPay selection and applies the 18-row cap. Next comes the Group by rule when mBreakout
        ' is Assign, and finally checks that the family and id pair is in none of the three lists.
        Dim index As Integer

        ' Clearing the old selection first means that after a successful add only the new row is
        ' selected.
        If LvAssign.SelectedItems.Count <> 0 Then
            LvAssign.SelectedItems(0).Selected = False
        End If

        ' validate
        If LvPay.SelectedItems.Count = 0 Then
            ' With nothing chosen in LvPay there is nothing to copy, so the handler returns
            ' without a message.
            Exit Sub
        End If

        ' This is an equality test, so a list holding 17 rows accepts one more and a list holding
        ' 18 refuses.
        If LvAssign.Items.Count = 18 Then
            MessageBox.Show(mMaxItemsMessage, "Maximum Limit", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim title As String
        Dim debitCredit As String
        Dim family As String
        Dim itemId As String
        Dim calcTaxDed As String
        Dim lvItem As ListViewItem

        ' Column positions follow LvPay's layout: 0 title, 1 Dr/Cr, 2 family, 3 id, 4 fifth
        ' column.
        title = LvPay.SelectedItems(0).SubItems(0).Text
        debitCredit = LvPay.SelectedItems(0).SubItems(1).Text
        family = LvPay.SelectedItems(0).SubItems(2).Text
        itemId = LvPay.SelectedItems(0).SubItems(3).Text
        calcTaxDed = LvPay.SelectedItems(0).SubItems(4).Text

        ' Net Pay may be assigned under any sort setting. Any other row needs this category's Sort
        ' Items setting to equal ppExport.ItemByGroup, with ItemNone assumed when the key is
        ' absent.
        If mBreakout = RenbeTix.Support.cEnum.Breakout.Assign Then
            If family <> CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                Select Case mCategory
                    Case RenbeTix.Support.cEnum.ExCategory.Emp
                        If mExport.ReadSetting("Sort ItemsPy", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) <> _
                            CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                            Dim message As String
                            message = ""
                            message = "Before you can add to this list, you must choose" & vbLf
                            message &= "Group by: Payroll Items on the prior screen."
                            MessageBox.Show(message, "Change Sort Option", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Case RenbeTix.Support.cEnum.ExCategory.Rc
                        If mExport.ReadSetting("Sort ItemsPa", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) <> _
                            CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                            Dim message As String
                            message = ""
                            message = "Before you can add to this list, you must choose" & vbLf
                            message &= "Group by: Form 1099 Data on the prior screen."
                            MessageBox.Show(message, "Change Sort Option", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                            Exit Sub
                        End If
                End Select
            End If
        End If

        ' Items are identified by the family and id texts together. A deduction listed as debit
        ' and as credit has two families, so both may be added.
        For index = 0 To LvAssign.Items.Count - 1
            If family = LvAssign.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvAssign.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show("Item can only be added to list once.", "Duplicate Items", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' An item may live in only one right-hand list. LvOneJob and then LvMultiJob are searched,
        ' and each message names the list that already holds the item.
        For index = 0 To LvOneJob.Items.Count - 1
            If family = LvOneJob.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvOneJob.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show( _
                    "The item can only appear in one list on the right. Remove the item from Summarize Based on One Job", _
                    "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        For index = 0 To LvMultiJob.Items.Count - 1
            If family = LvMultiJob.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvMultiJob.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show( _
                    "The item can only appear in one list on the right. Remove the item from Summarize Based on Multi Jobs", _
                    "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' add to listview
        lvItem = New ListViewItem
        lvItem.SubItems(0).Text = title
        lvItem.SubItems.Add(debitCredit)
        lvItem.SubItems.Add(family)
        lvItem.SubItems.Add(itemId)
        lvItem.SubItems.Add(calcTaxDed)
        LvAssign.Items.Add(lvItem)
        ' Items.Add appends, so Count - 1 is the new row's index, and selecting it shows what was
        ' just added.
        LvAssign.Items.Item(LvAssign.Items.Count - 1).Selected = True

    End Sub

    Private Sub btnAddOne_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnAddOne.Click
        ' Works like btnAddAssign, with two differences. The Group by requirement applies to every
        ' row, including Net Pay, and it is checked before the 18-row cap. The cross-list checks
        ' search LvAssign and then LvMultiJob.
        Dim index As Integer
        Dim title As String
        Dim debitCredit As String
        Dim family As String
        Dim itemId As String
        Dim calcTaxDed As String
        Dim message As String = ""
        Dim lvItem As ListViewItem

        ' Drops the old LvOneJob selection so that only the new row ends up selected.
        If LvOneJob.SelectedItems.Count <> 0 Then
            LvOneJob.SelectedItems(0).Selected = False
        End If

        ' validate
        If LvPay.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Both categories need the Sort Items setting to equal ItemByGroup, and a missing key
        ' counts as ItemNone, so it fails.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                If mExport.ReadSetting("Sort ItemsPy", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) <> _
                    CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                    message = ""
                    message = "Before you can add to this list, you must choose" & vbLf
                    message &= "Group by: Payroll Items on the prior screen."
                    MessageBox.Show(message, "Change Sort Option", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                If mExport.ReadSetting("Sort ItemsPa", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) <> _
                    CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                    message = ""
                    message = "Before you can add to this list, you must choose" & vbLf
                    message &= "Group by: Form 1099 Data on the prior screen."
                    MessageBox.Show(message, "Change Sort Option", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
        End Select

        ' Same 18-row equality cap as the other lists.
        If LvOneJob.Items.Count = 18 Then
            MessageBox.Show(mMaxItemsMessage, "Maximum Limit", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        title = LvPay.SelectedItems(0).SubItems(0).Text
        debitCredit = LvPay.SelectedItems(0).SubItems(1).Text
        family = LvPay.SelectedItems(0).SubItems(2).Text
        itemId = LvPay.SelectedItems(0).SubItems(3).Text
        calcTaxDed = LvPay.SelectedItems(0).SubItems(4).Text

        ' A second copy of the same family and id pair in LvOneJob is refused.
        For index = 0 To LvOneJob.Items.Count - 1
            If family = LvOneJob.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvOneJob.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show("Item can only be added to list once.", "Duplicate Items", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' checks to make sure it is not in assign
        message = ""

        ' The message suffix names the Assign list with the category's wording, Employee for Emp
        ' and Recipient for Rc.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                message = "Remove the item from Assign Employee Record to One Job"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                message = "Remove the item from Assign Recipient Record to One Job"
        End Select

        For index = 0 To LvAssign.Items.Count - 1
            If family = LvAssign.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvAssign.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show( _
                    "The item can only appear in one list on the right. " & message, _
                    "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' check for the multi job
        For index = 0 To LvMultiJob.Items.Count - 1
            If family = LvMultiJob.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvMultiJob.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show( _
                    "The item can only appear in one list on the right. Remove the item from Summarize Based on Multi Jobs", _
                    "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' add to listview
        lvItem = New ListViewItem
        lvItem.SubItems(0).Text = title
        lvItem.SubItems.Add(debitCredit)
        lvItem.SubItems.Add(family)
        lvItem.SubItems.Add(itemId)
        lvItem.SubItems.Add(calcTaxDed)
        LvOneJob.Items.Add(lvItem)
        ' Count - 1 is the index of the row just appended.
        LvOneJob.Items.Item(LvOneJob.Items.Count - 1).Selected = True
    End Sub

    Private Sub btnAddMulti_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnAddMulti.Click
        ' Mirrors btnAddOne for LvMultiJob. The Group by rule is checked first, then the 18-row
        ' cap, the duplicate check, and the cross-list checks against LvAssign and then LvOneJob.
        Dim index As Integer
        Dim title As String = ""
        Dim debitCredit As String = ""
        Dim family As String = ""
        Dim itemId As String = ""
        Dim calcTaxDed As String = ""
        Dim message As String = ""
        Dim lvItem As ListViewItem

        If LvMultiJob.SelectedItems.Count <> 0 Then
            LvMultiJob.SelectedItems(0).Selected = False
        End If

        ' validate
        If LvPay.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Multi Job additions need the same ItemByGroup sort setting as One Job additions.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                If mExport.ReadSetting("Sort ItemsPy", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) <> _
                    CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                    message = ""
                    message = "Before you can add to this list, you must choose" & vbLf
                    message &= "Group by: Payroll Items on the prior screen."
                    MessageBox.Show(message, "Change Sort Option", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                If mExport.ReadSetting("Sort ItemsPa", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) <> _
                    CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                    message = ""
                    message = "Before you can add to this list, you must choose" & vbLf
                    message &= "Group by: Form 1099 Data on the prior screen."
                    MessageBox.Show(message, "Change Sort Option", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)
                    Exit Sub
                End If
        End Select

        If LvMultiJob.Items.Count = 18 Then
            MessageBox.Show(mMaxItemsMessage, "Maximum Limit", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        title = LvPay.SelectedItems(0).SubItems(0).Text
        debitCredit = LvPay.SelectedItems(0).SubItems(1).Text
        family = LvPay.SelectedItems(0).SubItems(2).Text
        itemId = LvPay.SelectedItems(0).SubItems(3).Text
        calcTaxDed = LvPay.SelectedItems(0).SubItems(4).Text

        For index = 0 To LvMultiJob.Items.Count - 1
            If family = LvMultiJob.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvMultiJob.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show("Item can only be added to list once.", "Duplicate Items", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' one job?
        message = ""

        ' The message again names the Assign list with the category's wording.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                message = "Remove the item from Assign Employee Record to One Job"
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                message = "Remove the item from Assign Recipient Record to One Job"
        End Select

        For index = 0 To LvAssign.Items.Count - 1
            If family = LvAssign.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvAssign.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show( _
                    "The item can only appear in one list on the right. " & _
                    message, "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        For index = 0 To LvOneJob.Items.Count - 1
            If family = LvOneJob.Items.Item(index).SubItems(2).Text AndAlso _
                itemId = LvOneJob.Items.Item(index).SubItems(3).Text Then
                MessageBox.Show( _
                    "The item can only appear in one list on the right. Remove the item from Summarize Based on One Job", _
                    "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next

        ' add to listview
        lvItem = New ListViewItem
        lvItem.SubItems(0).Text = title
        lvItem.SubItems.Add(debitCredit)
        lvItem.SubItems.Add(family)
        lvItem.SubItems.Add(itemId)
        lvItem.SubItems.Add(calcTaxDed)
        LvMultiJob.Items.Add(lvItem)
        ' The new last row is selected so the user sees the addition.
        LvMultiJob.Items.Item(LvMultiJob.Items.Count - 1).Selected = True
    End Sub

    ''' <summary>
    ''' Removes only the first selected LvAssign row and confirms with a message. LvPay's selection
    ''' is cleared first, and nothing happens when LvAssign has no selection.
    ''' </summary>
    Private Sub btnRemoveAssign_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnRemoveAssign.Click
        If LvPay.SelectedItems.Count <> 0 Then
            LvPay.SelectedItems(0).Selected = False
        End If

        ' validate
        If LvAssign.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Only the row is removed. mLoadedItems is untouched, so the item can be added again from
        ' LvPay.
        LvAssign.SelectedItems(0).Remove()
        MessageBox.Show("Item has been removed.", "Delete Item", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Same steps as btnRemoveAssign, applied to LvOneJob.
    ''' </summary>
    Private Sub btnRemoveOne_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnRemoveOne.Click
        If LvPay.SelectedItems.Count <> 0 Then
            LvPay.SelectedItems(0).Selected = False
        End If

        ' validate
        If LvOneJob.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        LvOneJob.SelectedItems(0).Remove()
        MessageBox.Show("Item has been removed.", "Delete Item", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Same steps as btnRemoveAssign, applied to LvMultiJob.
    ''' </summary>
    Private Sub btnRemoveMulti_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnRemoveMulti.Click
        If LvPay.SelectedItems.Count <> 0 Then
            LvPay.SelectedItems(0).Selected = False
        End If

        ' validate
        If LvMultiJob.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        LvMultiJob.SelectedItems(0).Remove()
        MessageBox.Show("Item has been removed.", "Delete Item", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Turns each right-hand list into a token string in three identical passes. It then writes the
    ''' strings and the three check boxes to mExport, sets mFinished and closes the form. Each pass
    ''' first sets one flag per Apply to All row found, then writes All tokens, then writes every
    ''' other row that those flags do not cover.
    ''' </summary>
    Private Sub SaveOptions()
        Dim index As Integer
        ' One flag per fixed Apply to All row. They are reset before each list's pass, so one
        ' list's rows never affect another list's string.
        Dim allCr As Boolean
        Dim allDr As Boolean
        Dim deductionCr As Boolean
        Dim deductionDr As Boolean
        Dim incomeCr As Boolean
        Dim incomeDr As Boolean
        Dim flatCr As Boolean
        Dim flatDr As Boolean
        Dim rateCr As Boolean
        Dim rateDr As Boolean
        Dim taxCr As Boolean
        Dim taxDr As Boolean
        Dim taxDedCr As Boolean
        Dim taxDedDr As Boolean
        ' Column 4 of one row is converted to both an IncCalculation and a TaxDeductionKind. Which
        ' of the two is consulted depends on the row's family.
        Dim familyType As RenbeTix.Support.cEnum.ExFamily
        Dim incCalc As RenbeTix.Support.cEnum.IncCalculation
        Dim taxDedKind As RenbeTix.Support.cEnum.TaxDeductionKind
        Dim itemId As String = ""
        Dim family As String = ""
        Dim calcTaxDed As String = ""
        Dim assignText As String = ""
        Dim multiJobText As String = ""
        Dim oneJobText As String = ""
        ' The flags start False for the LvAssign pass.
        allCr = False
        allDr = False
        incomeCr = False
        incomeDr = False
        taxDedDr = False
        taxDedCr = False
        rateDr = False
        rateCr = False
        flatDr = False
        flatCr = False
        taxDr = False
        taxCr = False
        deductionDr = False
        deductionCr = False

        ' First loop: it only sets flags. Tokens are built in the two steps after it.
        For index = 0 To LvAssign.Items.Count - 1
            itemId = LvAssign.Items(index).SubItems(3).Text

            ' Every row's id goes through CInt, so column 3 must hold integer text. Ids matching
            ' no ppExpandExport case leave the flags unchanged.
            If Not IsNothing(CType(CInt(itemId), RenbeTix.Support.cEnum.ppExpandExport)) Then
                Select Case CType(CInt(itemId), RenbeTix.Support.cEnum.ppExpandExport)
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrId
                        allCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrId
                        allDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId
                        incomeDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId
                        incomeCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId
                        taxDedDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId
                        taxDedCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId
                        rateDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId
                        rateCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId
                        flatDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId
                        flatCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrTaxId
                        taxDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrTaxId
                        taxCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId
                        deductionDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId
                        deductionCr = True
                End Select
            End If
        Next

        ' fill strings maintaining priority debit 1106, then debit income, then all other debits
        '              and credits
        If allDr = True Then
            ' All tokens come first. The debit slot takes All Debits, or else All Income Debits,
            ' and the credit slot works the same way. With both All Debits and All Income Debits
            ' present, only the All Debits token is written.
            assignText = "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrId) & "," & "0" & ":"
        ElseIf incomeDr = True Then
            assignText = "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId) & "," & "0" & ":"
        End If

        If allCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) & "," & "0" & ":"
        ElseIf incomeCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId) & "," & "0" & ":"
        End If

        ' The Tax/Deduction token is dropped when the All token on its side is written.
        If allDr = False And taxDedDr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId) & "," & "0" & ":"
        End If

        ' Rate and non-rate tokens give way to the All and All Income tokens on their side.
        ' Example: All Income Debits together with All Rate Income Debits writes only the All
        ' Income Debits token.
        If allDr = False And incomeDr = False And rateDr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId) & "," & "0" & ":"
        End If

        If allCr = False And incomeCr = False And rateCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And incomeDr = False And flatDr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId) & "," & "0" & ":"
        End If

        If allCr = False And incomeCr = False And flatCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId) & "," & "0" & ":"
        End If

        ' Tax and deduction tokens give way to the All and Tax/Deduction tokens on their side.
        If allDr = False And taxDedDr = False And taxDr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = False And taxCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = False And deductionDr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = False And deductionCr = True Then
            assignText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId) & "," & "0" & ":"
        End If

        ' loads listview string
        For index = 0 To LvAssign.Items.Count - 1
            family = LvAssign.Items.Item(index).SubItems(2).Text
            itemId = LvAssign.Items.Item(index).SubItems(3).Text
            calcTaxDed = LvAssign.Items.Item(index).SubItems(4).Text

            ' All rows were encoded above and are skipped. Every other row must have integer text
            ' in both column 2 and column 4, because CInt is applied to both.
            If family.Trim <> "All" Then
                ' validate against later classes creation
                familyType = CType(CInt(family.Trim), RenbeTix.Support.cEnum.ExFamily)
                incCalc = CType(CInt(calcTaxDed.Trim), RenbeTix.Support.cEnum.IncCalculation)
                taxDedKind = CType(CInt(calcTaxDed.Trim), RenbeTix.Support.cEnum.TaxDeductionKind)

                Select Case familyType
                    ' An income or compensation debit is written only when neither All Debits nor
                    ' All Income Debits is present. A rate-type calculation is dropped when All
                    ' Rate Income Debits is present, and a flat or hourly one when All Non-Rate
                    ' Income Debits is. Calculations outside these six values are never written.
                    Case RenbeTix.Support.cEnum.ExFamily.IncomeDr, RenbeTix.Support.cEnum.ExFamily.CmpDr
                        ' debits
                        If allDr = False And incomeDr = False Then
                            ' Example: with only All Non-Rate Income Debits present, a Rate row
                            ' passes the first test and is written, while a FlatRate row fails
                            ' both tests and is not.
                            If (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.Rate) OrElse _
                                (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateMult) OrElse _
                                (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateSupp) Then
                                ' add
                                assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                            ElseIf (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatRate) OrElse _
                                (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateHrly) OrElse _
                                (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatHrly) Then
                                ' add
                                assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                            End If
                        End If

                    ' TaxWd rows come from income or compensation rows, so they are tested on the
                    ' calculation value against the credit-side flags.
                    Case RenbeTix.Support.cEnum.ExFamily.TaxWd
                        ' credits
                        If allCr = False And incomeCr = False Then
                            If (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.Rate) OrElse _
                                (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateMult) OrElse _
                                (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateSupp) Then
                                ' add
                                assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                            ElseIf (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatRate) OrElse _
                                (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateHrly) OrElse _
                                (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatHrly) Then
                                ' add
                                assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                            End If
                        End If

                    ' Written when no debit All row covers taxes or deductions. With All Tax
                    ' Debits alone, a row whose kind is not Tax is still written and a Tax row is
                    ' not. With All Deduction Debits alone, the reverse applies.
                    Case RenbeTix.Support.cEnum.ExFamily.TaxDedDr
                        If allDr = False And taxDedDr = False And taxDr = False And deductionDr = False Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allDr = False And taxDedDr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Tax And taxDr = True Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allDr = False And taxDedDr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And deductionDr = True Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If

                    ' TaxDedCr and TaxCr rows follow the same rules against the credit-side flags,
                    ' so Rc tax credits give way to All Tax Credits.
                    Case RenbeTix.Support.cEnum.ExFamily.TaxDedCr, RenbeTix.Support.cEnum.ExFamily.TaxCr
                        If allCr = False And taxDedCr = False And taxCr = False And deductionCr = False Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allCr = False And taxDedCr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Tax And taxCr = True Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allCr = False And taxDedCr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And deductionCr = True Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If

                    ' Net Pay is written unless All Credits is present in the same list.
                    Case RenbeTix.Support.cEnum.ExFamily.NetPay
                        If Not allCr Then
                            ' add
                            assignText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If
                End Select
            End If
        Next

        ' Resetting here keeps flags from LvAssign out of the LvOneJob string.
        allCr = False
        allDr = False
        incomeCr = False
        incomeDr = False
        taxDedDr = False
        taxDedCr = False
        rateDr = False
        rateCr = False
        flatDr = False
        flatCr = False
        taxDr = False
        taxCr = False
        deductionDr = False
        deductionCr = False

        ' Same flag pass as for LvAssign, now over LvOneJob.
        For index = 0 To LvOneJob.Items.Count - 1
            itemId = LvOneJob.Items(index).SubItems(3).Text

            If Not IsNothing(CType(CInt(itemId), RenbeTix.Support.cEnum.ppExpandExport)) Then
                Select Case CType(CInt(itemId), RenbeTix.Support.cEnum.ppExpandExport)
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrId
                        allCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrId
                        allDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId
                        incomeDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId
                        incomeCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId
                        taxDedDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId
                        taxDedCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId
                        rateDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId
                        rateCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId
                        flatDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId
                        flatCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrTaxId
                        taxDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrTaxId
                        taxCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId
                        deductionDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId
                        deductionCr = True
                End Select
            End If
        Next

        ' fill strings maintaining priority debit 1106, then debit income, then all other debits
        '              and credits
        If allDr = True Then
            ' Same priority order: the All debit and credit slots first, then the narrower All
            ' rows they do not cover.
            oneJobText = "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrId) & "," & "0" & ":"
        ElseIf incomeDr = True Then
            oneJobText = "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId) & "," & "0" & ":"
        End If

        If allCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) & "," & "0" & ":"
        ElseIf incomeCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId) & "," & "0" & ":"
        End If

        If allDr = False And incomeDr = False And rateDr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId) & "," & "0" & ":"
        End If

        If allCr = False And incomeCr = False And rateCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And incomeDr = False And flatDr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId) & "," & "0" & ":"
        End If

        If allCr = False And incomeCr = False And flatCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = False And taxDr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = False And taxCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = False And deductionDr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = False And deductionCr = True Then
            oneJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId) & "," & "0" & ":"
        End If

        ' loads listview string
        For index = 0 To LvOneJob.Items.Count - 1
            family = LvOneJob.Items.Item(index).SubItems(2).Text
            itemId = LvOneJob.Items.Item(index).SubItems(3).Text
            calcTaxDed = LvOneJob.Items.Item(index).SubItems(4).Text

            If family.Trim <> "All" Then
                ' validate against later classes creation
                familyType = CType(CInt(family.Trim), RenbeTix.Support.cEnum.ExFamily)
                incCalc = CType(CInt(calcTaxDed.Trim), RenbeTix.Support.cEnum.IncCalculation)
                taxDedKind = CType(CInt(calcTaxDed.Trim), RenbeTix.Support.cEnum.TaxDeductionKind)

                Select Case familyType
                    Case RenbeTix.Support.cEnum.ExFamily.IncomeDr, RenbeTix.Support.cEnum.ExFamily.CmpDr
                        ' debits
                        If allDr = False And incomeDr = False Then
                            If (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.Rate) OrElse _
                                (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateMult) OrElse _
                                (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateSupp) Then
                                ' add
                                oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            ElseIf (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatRate) OrElse _
                                (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateHrly) OrElse _
                                (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatHrly) Then
                                ' add
                                oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            End If
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.TaxWd
                        ' credits
                        If allCr = False And incomeCr = False Then
                            If (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.Rate) OrElse _
                                (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateMult) OrElse _
                                (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateSupp) Then
                                ' add
                                oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            ElseIf (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatRate) OrElse _
                                (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateHrly) OrElse _
                                (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatHrly) Then
                                ' add
                                oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            End If
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.TaxDedDr
                        If allDr = False And taxDedDr = False And taxDr = False And deductionDr = False Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allDr = False And taxDedDr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Tax And taxDr = True Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allDr = False And taxDedDr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And deductionDr = True Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.TaxDedCr, RenbeTix.Support.cEnum.ExFamily.TaxCr
                        If allCr = False And taxDedCr = False And taxCr = False And deductionCr = False Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allCr = False And taxDedCr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Tax And taxCr = True Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allCr = False And taxDedCr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And deductionCr = True Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.NetPay
                        If Not allCr Then
                            ' add
                            oneJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If
                End Select
            End If
        Next

        ' Reset again before LvMultiJob so its string depends only on its own rows.
        allCr = False
        allDr = False
        incomeCr = False
        incomeDr = False
        taxDedDr = False
        taxDedCr = False
        rateDr = False
        rateCr = False
        flatDr = False
        flatCr = False
        taxDr = False
        taxCr = False
        deductionDr = False
        deductionCr = False

        ' Flag pass over LvMultiJob.
        For index = 0 To LvMultiJob.Items.Count - 1
            itemId = LvMultiJob.Items(index).SubItems(3).Text

            If Not IsNothing(CType(CInt(itemId), RenbeTix.Support.cEnum.ppExpandExport)) Then
                Select Case CType(CInt(itemId), RenbeTix.Support.cEnum.ppExpandExport)
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrId
                        allCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrId
                        allDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId
                        incomeDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId
                        incomeCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId
                        taxDedDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId
                        taxDedCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId
                        rateDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId
                        rateCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId
                        flatDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId
                        flatCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrTaxId
                        taxDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrTaxId
                        taxCr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId
                        deductionDr = True
                    Case RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId
                        deductionCr = True
                End Select
            End If
        Next

        ' fill strings maintaining priority debit 1106, then debit income, then all other debits
        '              and credits
        If allDr = True Then
            ' All tokens for the multi job string, in the same priority order.
            multiJobText = "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrId) & "," & "0" & ":"
        ElseIf incomeDr = True Then
            multiJobText = "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrIncomeId) & "," & "0" & ":"
        End If

        If allCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) & "," & "0" & ":"
        ElseIf incomeCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxDedId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxDedId) & "," & "0" & ":"
        End If

        If allDr = False And incomeDr = False And rateDr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrRateIncomeId) & "," & "0" & ":"
        End If

        If allCr = False And incomeCr = False And rateCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrRateIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And incomeDr = False And flatDr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrFlatIncomeId) & "," & "0" & ":"
        End If

        If allCr = False And incomeCr = False And flatCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrFlatIncomeId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = False And taxDr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrTaxId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = False And taxCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrTaxId) & "," & "0" & ":"
        End If

        If allDr = False And taxDedDr = False And deductionDr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.DrDeductionId) & "," & "0" & ":"
        End If

        If allCr = False And taxDedCr = False And deductionCr = True Then
            multiJobText &= "All" & "," & CStr(RenbeTix.Support.cEnum.ppExpandExport.CrDeductionId) & "," & "0" & ":"
        End If

        ' loads listview string
        For index = 0 To LvMultiJob.Items.Count - 1
            family = LvMultiJob.Items.Item(index).SubItems(2).Text
            itemId = LvMultiJob.Items.Item(index).SubItems(3).Text
            calcTaxDed = LvMultiJob.Items.Item(index).SubItems(4).Text

            If family.Trim <> "All" Then
                ' validate against later classes creation
                familyType = CType(CInt(family.Trim), RenbeTix.Support.cEnum.ExFamily)
                incCalc = CType(CInt(calcTaxDed.Trim), RenbeTix.Support.cEnum.IncCalculation)
                taxDedKind = CType(CInt(calcTaxDed.Trim), RenbeTix.Support.cEnum.TaxDeductionKind)

                Select Case familyType
                    Case RenbeTix.Support.cEnum.ExFamily.IncomeDr, RenbeTix.Support.cEnum.ExFamily.CmpDr
                        ' debits
                        If allDr = False And incomeDr = False Then
                            If (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.Rate) OrElse _
                                (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateMult) OrElse _
                                (rateDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateSupp) Then
                                ' add
                                multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            ElseIf (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatRate) OrElse _
                                (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateHrly) OrElse _
                                (flatDr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatHrly) Then
                                ' add
                                multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            End If
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.TaxWd
                        ' credits
                        If allCr = False And incomeCr = False Then
                            If (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.Rate) OrElse _
                                (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateMult) OrElse _
                                (rateCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateSupp) Then
                                ' add
                                multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            ElseIf (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatRate) OrElse _
                                (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.RateHrly) OrElse _
                                (flatCr = False And incCalc = RenbeTix.Support.cEnum.IncCalculation.FlatHrly) Then
                                ' add
                                multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                            End If
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.TaxDedDr
                        If allDr = False And taxDedDr = False And taxDr = False And deductionDr = False Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allDr = False And taxDedDr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Tax And taxDr = True Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allDr = False And taxDedDr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And deductionDr = True Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.TaxDedCr, RenbeTix.Support.cEnum.ExFamily.TaxCr
                        If allCr = False And taxDedCr = False And taxCr = False And deductionCr = False Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allCr = False And taxDedCr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Tax And taxCr = True Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        ElseIf allCr = False And taxDedCr = False And _
                            taxDedKind <> RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And deductionCr = True Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If

                    Case RenbeTix.Support.cEnum.ExFamily.NetPay
                        If Not allCr Then
                            ' add
                            multiJobText &= family & "," & itemId & "," & calcTaxDed & ":"
                        End If
                End Select
            End If
        Next

        ' The keys end in Py for Emp and Pa for Rc and match the ones Load reads. Check boxes are
        ' stored as CStr of a Boolean, which Load reads back with CBool.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                mExport.WriteSetting("AssignOnePy", assignText)
                mExport.WriteSetting("OneJobPy", oneJobText)
                mExport.WriteSetting("MultiJobPy", multiJobText)
                mExport.WriteSetting("Allocate Net PayPy", CStr(chkNetPay.Checked))
                mExport.WriteSetting("Blank One JobPy", CStr(chkLeaveJobBlank.Checked))
                mExport.WriteSetting("No Allocation DeductionsPy", CStr(chkNoAllocation.Checked))
            Case RenbeTix.Support.cEnum.ExCategory.Rc
                mExport.WriteSetting("AssignOnePa", assignText)
                mExport.WriteSetting("OneJobPa", oneJobText)
                mExport.WriteSetting("MultiJobPa", multiJobText)
                mExport.WriteSetting("Allocate Net PayPa", CStr(chkNetPay.Checked))
                mExport.WriteSetting("Blank One JobPa", CStr(chkLeaveJobBlank.Checked))
                mExport.WriteSetting("No Allocation TaxesPa", CStr(chkNoAllocation.Checked))
        End Select

        ' finished
        mFinished = True

        ' mFinished must be True before Close. Close raises the Closing handler, which would
        ' otherwise cancel again and rerun ValidateOptions.
        Me.Close()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnClose.Click
        ' The close button and the window frame both go through ValidateOptions, so the same rules
        ' guard both ways out.
        ValidateOptions()
    End Sub

    ''' <summary>
    ''' Checks how net pay is handled before saving. It either shows one message and returns,
    ''' leaving the form open, or calls SaveOptions. The rules split on whether chkNetPay is
    ''' checked.
    ''' </summary>
    Private Sub ValidateOptions()
        Dim index As Integer
        Dim netPayFound As Boolean
        Dim allCreditsMulti As Boolean
        Dim netPayMulti As Boolean = False
        allCreditsMulti = False
        netPayFound = False

        Dim family As String
        Dim itemId As String
        Dim message As String = ""

        ' Unchecked: net pay must be covered by a Net Pay row or an All Credits row in one of the
        ' lists, but not through LvMultiJob.
        If chkNetPay.Checked = False Then
            ' unchecked ~ validate
            For index = 0 To LvMultiJob.Items.Count - 1
                ' get the family string
                family = LvMultiJob.Items(index).SubItems(2).Text
                itemId = LvMultiJob.Items(index).SubItems(3).Text

                ' In LvMultiJob, Net Pay and All Credits count as found, so the missing net pay
                ' message is skipped. They also set their own flags, so the multi job messages
                ' below are shown instead.
                If family = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    netPayMulti = True
                    netPayFound = True
                End If

                If itemId = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    allCreditsMulti = True
                    netPayFound = True
                End If
            Next

            ' A Net Pay or All Credits row in LvAssign satisfies the rule on its own.
            For index = 0 To LvAssign.Items.Count - 1
                ' get the family string
                family = LvAssign.Items(index).SubItems(2).Text
                itemId = LvAssign.Items(index).SubItems(3).Text

                If family = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    netPayFound = True
                End If

                If itemId = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    netPayFound = True
                End If
            Next

            ' The same holds for LvOneJob.
            For index = 0 To LvOneJob.Items.Count - 1
                ' get the family string
                family = LvOneJob.Items(index).SubItems(2).Text
                itemId = LvOneJob.Items(index).SubItems(3).Text

                If family = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    netPayFound = True
                End If

                If itemId = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    netPayFound = True
                End If
            Next

            ' The message depends on Sort Items: ItemByGroup and ItemNone each get their own text.
            ' For any other stored value neither block returns. Since both multi job flags are
            ' then False, the code reaches SaveOptions with no net pay row.
            If Not netPayFound Then
                message = ""
                Select Case mCategory
                    Case RenbeTix.Support.cEnum.ExCategory.Emp
                        If mExport.ReadSetting("Sort ItemsPy", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) = _
                            CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                            message = ""
                            message = "Before you can exit, Net Pay needs to be added to the Assign Employee Record " & vbLf
                            message &= "to One Job list, Summarize Based on One Job list, or check the option to Breakdown" & vbLf
                            message &= "net pay by employee jobs." & vbCrLf & vbCrLf
                            message &= "If you have changed the way net pay is allocated, verify the account " & vbCrLf
                            message &= "number for net pay is correct. "
                            MessageBox.Show(message, "Net Pay Option", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Case RenbeTix.Support.cEnum.ExCategory.Rc
                        If mExport.ReadSetting("Sort ItemsPa", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) = _
                            CStr(RenbeTix.Support.cEnum.ppExport.ItemByGroup) Then
                            message = ""
                            message = "Before you can exit, Net Pay needs to be added to the Assign Recipient Record " & vbLf
                            message &= "to One Job list, Summarize Based on One Job list, or check the option to Breakdown" & vbLf
                            message &= "net pay by employee jobs." & vbCrLf & vbCrLf
                            message &= "If you have changed the way net pay is allocated, verify the account " & vbCrLf
                            message &= "number for net pay is correct. "
                            MessageBox.Show(message, "Net Pay Option", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                End Select

                Select Case mCategory
                    Case RenbeTix.Support.cEnum.ExCategory.Emp
                        If mExport.ReadSetting("Sort ItemsPy", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) = _
                            CStr(RenbeTix.Support.cEnum.ppExport.ItemNone) Then
                            message = ""
                            message = "Before you can exit, Net Pay needs to be added to the Assign Employee Record " & vbLf
                            message &= "to One Job list, or check the option to Breakdown net pay by employee jobs." & vbCrLf & vbCrLf
                            message &= "If you have changed the way net pay is allocated, verify the account" & vbLf
                            message &= "number for net pay is correct. "
                            MessageBox.Show(message, "Net Pay Option", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Case RenbeTix.Support.cEnum.ExCategory.Rc
                        If mExport.ReadSetting("Sort ItemsPa", CStr(RenbeTix.Support.cEnum.ppExport.ItemNone)) = _
                            CStr(RenbeTix.Support.cEnum.ppExport.ItemNone) Then
                            message = ""
                            message = "Before you can exit, Net Pay needs to be added to the Assign Recipient Record " & vbLf
                            message &= "to One Job list, or check the option to Breakdown  net pay by employee jobs." & vbCrLf & vbCrLf
                            message &= "If you have changed the way net pay is allocated, verify the account" & vbLf
                            message &= "number for net pay is correct. "
                            MessageBox.Show(message, "Net Pay Option", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                End Select
            End If

            ' All Credits is tested before Net Pay, so a list holding both reports only All
            ' Credits. Either message returns without saving.
            If allCreditsMulti Then
                message = ""
                message &= "To summarize All Credits based on Multi Jobs, you must check the option " & vbLf

                Select Case mCategory
                    Case RenbeTix.Support.cEnum.ExCategory.Emp
                        message &= "to Breakdown net pay by employee jobs also."
                    Case RenbeTix.Support.cEnum.ExCategory.Rc
                        message &= "to Breakdown net pay by recipient jobs also."
                End Select

                MessageBox.Show(message, "Net Pay Option", MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            ElseIf netPayMulti Then
                message = ""
                message &= "To summarize Net Pay based on Multi Jobs, you must check the option to " & vbLf
                Select Case mCategory
                    Case RenbeTix.Support.cEnum.ExCategory.Emp
                        message &= "Breakdown net pay by employee jobs also."
                    Case RenbeTix.Support.cEnum.ExCategory.Rc
                        message &= "Breakdown net pay by recipient jobs also."
                End Select

                MessageBox.Show(message, "Net Pay Option", MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)
            Else
                ' Reached when net pay was found outside LvMultiJob, or when the sort setting was
                ' neither ItemByGroup nor ItemNone.
                SaveOptions()
            End If

        ElseIf chkNetPay.Checked = True Then
            ' breakdown by each assign employee job
            For index = 0 To LvAssign.Items.Count - 1
                ' get the family string
                If LvAssign.Items(index).SubItems(2).Text.Trim = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    ' Checked: Net Pay or All Credits in LvAssign or LvOneJob blocks the save, and
                    ' the first offending row found produces the message. LvMultiJob may hold
                    ' either.
                    Select Case mCategory
                        Case RenbeTix.Support.cEnum.ExCategory.Emp
                            message = ""
                            message = "Either uncheck the Breakdown net pay by employee jobs option or remove Net Pay from " & vbLf
                            message &= "Assign Employee Record to One Job list."
                            MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                        Case RenbeTix.Support.cEnum.ExCategory.Rc
                            message = ""
                            message = "Either uncheck the Breakdown net pay by recipient jobs option or remove Net Pay from " & vbLf
                            message &= "Assign Recipient Record to One Job list."
                            MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                    End Select
                    Exit Sub
                End If
            Next

            ' The All Credits message for LvAssign is built once, before its loop, and shown for
            ' the first matching row.
            Select Case mCategory
                Case RenbeTix.Support.cEnum.ExCategory.Emp
                    message = ""
                    message = "Either uncheck the Breakdown net pay by employee jobs option or remove Apply to All Credits from " & vbLf
                    message &= "Assign Employee Record to One Job list." & vbLf & vbLf
                Case RenbeTix.Support.cEnum.ExCategory.Rc
                    message = ""
                    message = "Either uncheck the Breakdown net pay by recipient jobs option or remove Apply to All Credits from " & vbLf
                    message &= "Assign Recipient Record to One Job list." & vbLf & vbLf
            End Select
            message &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."

            For index = 0 To LvAssign.Items.Count - 1
                If LvAssign.Items(index).SubItems(3).Text.Trim = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next

            ' Net Pay in LvOneJob is checked after both LvAssign checks, so LvAssign problems are
            ' reported first.
            For index = 0 To LvOneJob.Items.Count - 1
                If LvOneJob.Items(index).SubItems(2).Text = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    Select Case mCategory
                        Case RenbeTix.Support.cEnum.ExCategory.Emp
                            message = ""
                            message = "Either uncheck the Breakdown net pay by employee jobs option or remove Net Pay from " & vbLf
                            message &= "Summarize Based on One Job list."
                            MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                        Case RenbeTix.Support.cEnum.ExCategory.Rc
                            message = ""
                            message = "Either uncheck the Breakdown net pay by recipient jobs option or remove Net Pay from " & vbLf
                            message &= "Summarize Based on One Job list."
                            MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                    End Select
                    Exit Sub
                End If
            Next

            ' The All Credits message for LvOneJob is built the same way.
            Select Case mCategory
                Case RenbeTix.Support.cEnum.ExCategory.Emp
                    message = ""
                    message = "Either uncheck the Breakdown net pay by employee jobs option or remove Apply to All Credits from " & vbLf
                    message &= "Summarize Based on One Job list." & vbLf & vbLf
                Case RenbeTix.Support.cEnum.ExCategory.Rc
                    message = ""
                    message = "Either uncheck the Breakdown net pay by recipient jobs option or remove Apply to All Credits from " & vbLf
                    message &= "Summarize Based on One Job list." & vbLf & vbLf
            End Select
            message &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."

            For index = 0 To LvOneJob.Items.Count - 1
                If LvOneJob.Items(index).SubItems(3).Text = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next

            ' Reached only when none of the four loops found a blocking row.
            SaveOptions()
        End If
    End Sub

    Private Sub chkNetPay_CheckedChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles chkNetPay.CheckedChanged
        ' Undoes a check when LvAssign or LvOneJob holds Net Pay or All Credits, the same rows
        ' ValidateOptions would block. Unchecking is always accepted.
        Dim index As Integer
        Dim message As String = ""

        If chkNetPay.Checked = True Then
            ' check if in assign list if so do not check -- send error message
            For index = 0 To LvAssign.Items.Count - 1
                ' Net Pay is found by its family value in column 2.
                If LvAssign.Items(index).SubItems(2).Text.Trim = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    Select Case mCategory
                        Case RenbeTix.Support.cEnum.ExCategory.Emp
                            message = ""
                            message = "You must first remove Net Pay from Assign Employee Record to One Job list " & vbLf
                            message &= "before you can check this option."
                        Case RenbeTix.Support.cEnum.ExCategory.Rc
                            message = ""
                            message = "You must first remove Net Pay from Assign Recipient Record to One Job list " & vbLf
                            message &= "before you can check this option."
                    End Select
                    MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    ' Setting Checked to False raises this handler again. That second call does
                    ' nothing, because the box is now unchecked.
                    chkNetPay.Checked = False
                    Exit Sub
                End If
            Next

            message = ""

            ' The All Credits message is prepared before its loop and shown only if a matching row
            ' exists.
            Select Case mCategory
                Case RenbeTix.Support.cEnum.ExCategory.Emp
                    message = "You must first remove All Credits from Assign Employee Record to One Job list " & vbLf
                    message &= "before you can check this option." & vbLf & vbLf
                Case RenbeTix.Support.cEnum.ExCategory.Rc
                    message = "You must first remove All Credits from Assign Recipient Record to One Job list." & vbLf
                    message &= "before you can check this option." & vbLf & vbLf
            End Select

            message &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."

            ' check if apply to all credits is in assign list if so do not check
            For index = 0 To LvAssign.Items.Count - 1
                ' All Credits is found by its ppExpandExport id in column 3.
                If LvAssign.Items(index).SubItems(3).Text.Trim = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    chkNetPay.Checked = False
                    Exit Sub
                End If
            Next

            ' check if in one job list if so do not check
            For index = 0 To LvOneJob.Items.Count - 1
                ' LvOneJob is checked for Net Pay only after both LvAssign checks pass.
                If LvOneJob.Items(index).SubItems(2).Text = CStr(RenbeTix.Support.cEnum.ExFamily.NetPay) Then
                    message = ""
                    message &= "You must first remove Net Pay from Summarize Based on One Job list " & vbLf
                    message &= "before you can check this option."
                    MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    chkNetPay.Checked = False
                    Exit Sub
                End If
            Next

            message = ""
            message = "You must first remove All Credits from Summarize Based on One Job list " & vbLf
            message &= "before you can check this option." & vbLf & vbLf
            message &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."

            ' check if apply to all credits is in one job list if so do not check
            For index = 0 To LvOneJob.Items.Count - 1
                ' The last check. If none matches, the box stays checked.
                If LvOneJob.Items(index).SubItems(3).Text = CStr(RenbeTix.Support.cEnum.ppExpandExport.CrId) Then
                    MessageBox.Show(message, "Net Pay Options", MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
                    chkNetPay.Checked = False
                    Exit Sub
                End If
            Next
        End If
    End Sub

    Private Sub frmExDetailOp_Expand_Closing(ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any close attempted before a save is cancelled first. If ValidateOptions then succeeds,
        ' SaveOptions calls Close again, and this handler sees mFinished True.
        If mFinished = False Then
            e.Cancel = True
            ' the exit button -- x at top of form
            ValidateOptions()
        Else
            ' Pops the shared form stack, once per successful close.
            Reports.AppState.FormStack.Pop()
        End If

    End Sub

    Private Sub LvAssign_SelectedIndexChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles LvAssign.SelectedIndexChanged

    End Sub

#Region " Form Help "
    Private Sub BtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BtnHelp.Click

        ' The help button and the F1 request share ShowHelp, so both open the same topic.
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' Emp opens its own topic. Every other category value, not only Rc, opens the Rc topic.
        Select Case mCategory
            Case RenbeTix.Support.cEnum.ExCategory.Emp
                RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpandEm_Setup_DetailOp")
            Case Else
                RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpandRc_Setup_DetailOp")
        End Select

    End Sub

    Private Sub frmExDetailOp_Expand_HelpRequested(ByVal sender As System.Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
        Handles MyBase.HelpRequested

        ' Handled is set so the request is not passed on to parent controls once the topic is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

#End Region

    Private Sub btnClearOne_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClearOne.Click
        ' An empty list is left alone and no message is shown.
        If LvOneJob.Items.Count = 0 Then
            Exit Sub
        End If

        ' Removes every row without asking. LvPay and mLoadedItems are untouched, so the rows can
        ' be added again.
        LvOneJob.Items.Clear()
        MessageBox.Show("Items have been removed.", "Clear All Items", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

    Private Sub btnClearMulti_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClearMulti.Click
        ' Same as the One Job clear, for LvMultiJob.
        If LvMultiJob.Items.Count = 0 Then
            Exit Sub
        End If

        LvMultiJob.Items.Clear()
        MessageBox.Show("Items have been removed.", "Clear All Items", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

    Private Sub btnClearAssign_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnClearAssign.Click
        ' Same as the One Job clear, for LvAssign. Net pay coverage is only rechecked on close, by
        ' ValidateOptions.
        If LvAssign.Items.Count = 0 Then
            Exit Sub
        End If

        LvAssign.Items.Clear()
        MessageBox.Show("Items have been removed.", "Clear All Items", MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
    End Sub

End Class
End Namespace
