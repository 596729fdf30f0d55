' Builds a list of payroll rows for one export category and, when Setup Accounts is pressed,
' decides which account screen to open for the selected row. Load reads the active income,
' deduction, tax and company program records from the company connection and adds fixed Net Pay
' and rounding rows. It stores each row's family and id in hidden subitems, and its calculation or
' TaxDed code in the shared CalcInfo list. The click copies the selected row into a GLController.
' For Expand profiles it then matches the one-job, multi-job and assign-one settings in that
' order, either exactly by family and id or through "All" groups that look up the stored codes.
' Other profiles route by family alone, so Load must have filled and selected the list before any
' click.
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Lists the items of one export category and opens the account screen that fits the selected row
''' and the profile's stored assignments.
''' </summary>
Public Class frmExAccountSetup_CaltaNor
    ''' <summary>
    ''' One entry per listed row, found again by Family and CoId. DedTaxIncRate holds the
    ''' Calculation code for income, company and summary rows, the TaxDed value for deduction and
    ''' tax rows, and "1" for Net Pay. btnAccounts parses it with CInt, so it must be numeric.
    ''' </summary>
    Friend Structure CalcInfoType
        ''' <summary>
        ''' Stored as the family enum. The click compares it with ItemFamily, which holds the same
        ''' number as text, so both sides depend on the enum values Load writes into subitem 1.
        ''' </summary>
        Dim Family As cEnum.ExFamily
        ''' <summary>
        ''' The database Id of the listed record, or 1 for the fixed Net Pay row. The click compares
        ''' this Integer with the id text it reads from subitem 2.
        ''' </summary>
        Dim CoId As Integer
        Dim DedTaxIncRate As String
        Dim SummaryDetail As cEnum.ppExpandExport
    End Structure

    ''' <summary>
    ''' The export profile. Its Identifier sets the caption, the button layout, the help topic and
    ''' whether the click consults stored assignments. Its ReadSetting supplies the assignment
    ''' strings and the Adjustments switch.
    ''' </summary>
    Private m_clsSys As Reports.ExportProfile
    ''' <summary>
    ''' Decides which tables Load reads and whether the click reads the Py or the Pa settings. It is
    ''' also copied into the controller that every child account screen receives.
    ''' </summary>
    Private m_enmCategory As cEnum.ExCategory
    ''' <summary>
    ''' Used here only for the caption suffix, and passed unchanged to each account screen the click
    ''' opens.
    ''' </summary>
    Private m_enmModifier As cEnum.ExModifier
    ''' <summary>
    ''' Each element is read as a clsRpBreakout. Only elements whose Status is Active become levels
    ''' in the controller, and they keep their list order.
    ''' </summary>
    Private m_aryBreakout As ArrayList
    ''' <summary>
    ''' Shared by every instance of this form, and cleared by each Load.
    ''' </summary>
    Private Shared m_aryCalcInfo As New ArrayList

    '@ <summary>
    '@ Stores the export settings, category, modifier and breakout list and positions the form.
    '@ </summary>
    Friend Sub New(ByVal p_clsSys As Reports.ExportProfile, ByVal p_enmCategory As cEnum.ExCategory, ByVal p_enmModifier As cEnum.ExModifier, ByVal p_ptLocation As Point, ByVal p_aryBreakout As ArrayList)

        InitializeComponent()
        ' InitializeComponent has already built the controls, but the list stays empty until Load
        ' runs when the form is shown.
        m_clsSys = p_clsSys
        m_enmCategory = p_enmCategory
        m_enmModifier = p_enmModifier
        ' The breakout list is kept by reference and read only when Setup Accounts is pressed.
        m_aryBreakout = p_aryBreakout
        ' Places the form 50 pixels down and right of the given point.
        Me.Top = p_ptLocation.Y + 50
        ' Example: a point of (120, 80) places the form's top-left corner at (170, 130).
        Me.Left = p_ptLocation.X + 50

    End Sub

    '@<summary>
    '@Fill the list with account data.
    '@</summary>
    Private Sub frmExAccountSetup_Load(ByVal p_eventSender As Object, ByVal p_eventArgs As System.EventArgs) Handles Me.Load
        ' Declared without New. The single command is created after the columns are sized and then
        ' serves every query of the chosen category.
        Dim cmdByID As OleDb.OleDbCommand
        Dim rdrByID As OleDb.OleDbDataReader
        Dim lsiNew As ListViewItem
        ' CalcInfoType is a Structure, so adding it to the ArrayList stores a boxed copy.
        ' Reassigning this variable for the next row does not alter entries already added.
        Dim typCalcInfo As CalcInfoType
        Dim strModifier As String

        ' Initialized here because the last line of Load appends it to the caption whether or not
        ' a modifier case set it.
        strModifier = ""
        ' The list is Shared, so it is emptied here and rebuilt from this form's rows. btnAccounts
        ' reads it to find each row's stored code.
        m_aryCalcInfo.Clear()

        ' This replaces the designer caption. The modifier suffix is appended at the end of Load.
        If m_clsSys.Identifier = cEnum.ExIdentifier.CaltaNor Then
            ' Example: with the Job Code modifier the caption ends up as "C-Store Books GL Export
            ' Account Setup by Job Code".
            Me.Text = "C-Store Books GL Export Account Setup"
        Else
            ' Every identifier other than CaltaNor gets this caption, Expand included.
            Me.Text = "Universal Export Account Setup"
        End If
        ' With File Format hidden, Help takes Close's slot (y 80) and Close moves up to File
        ' Format's slot (y 50), closing the gap. Help must move first, because it copies Close's
        ' location before Close changes.
        If m_clsSys.Identifier = cEnum.ExIdentifier.CaltaNor Then
            Me.btnFileFormat.Visible = False
            Me.btnHelp.Location = Me.btnClose.Location
            Me.btnClose.Location = Me.btnFileFormat.Location
        Else
            ' Non-CaltaNor profiles keep the designer positions of Help and Close. Only the
            ' visibility of File Format is set.
            Me.btnFileFormat.Visible = True
        End If
        ' Columns 0 to 2 (category, family, id) have width 0 and only carry data. Column 3 is the
        ' title and column 4 is Debit or Credit.
        Me.AccountsList.Columns(3).Text = "Payroll Data"
        ' These are fractions of the 284-pixel list width: 284 × 0.7042 = 200 for the title and
        ' 284 × 0.2113 = 60 for the type column.
        Me.AccountsList.Columns(3).Width = Me.AccountsList.Width * 0.704225352112676
        Me.AccountsList.Columns(4).Width = Me.AccountsList.Width * 0.2112676056338028
        ' Created after the title and type columns are sized. It has no command text until a
        ' category case below assigns a query.
        cmdByID = New OleDb.OleDbCommand

        ' One command and one connection are reused for every query, so each reader is closed
        ' before the next ExecuteReader.
        cmdByID.Connection = Reports.AppState.Company.Connection

        ' Only Earnings and Company fill the list. Each of them always adds Net Pay and the two
        ' rounding rows. The selection after this block needs at least one row, which only these
        ' two categories supply.
        Select Case m_enmCategory
            ' Earnings rows are added in this order: incomes as debits, employer-match deductions
            ' as debits, Net Pay as a credit, all active deductions as credits, summary incomes as
            ' credits, then the two rounding rows.
            Case cEnum.ExCategory.Earnings
                'load income programs into the list
                cmdByID.CommandText = "SELECT Id, Title,Calculation " & _
                                      " FROM aCoInc WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                ' The company connection is used as it is. This method neither opens nor closes
                ' it, so it must already be open when the form loads.
                rdrByID = cmdByID.ExecuteReader()
                ' Rows arrive in ListPosition order, so the list shows incomes in the order
                ' configured for them.
                While rdrByID.Read
                    ' Each row keeps category, family and id in hidden subitems, with enum values
                    ' stored as their numbers in text. btnAccounts reads subitems 1 to 4 by
                    ' position.
                    lsiNew = New ListViewItem
                    ' Subitem 0 is the item's own Text. Assigning the enum sets it to the category
                    ' number as text, and the click never reads it back.
                    lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                    lsiNew.SubItems.Add(cEnum.ExFamily.IncomeProgram)
                    ' The Id and Title columns become subitem text. The click reads the id back
                    ' from subitem 2 into IdItem and compares it with setting ids and CalcInfo
                    ' ids.
                    lsiNew.SubItems.Add(rdrByID.Item("Id"))
                    lsiNew.SubItems.Add(rdrByID.Item("Title"))
                    ' The click copies this text to ItemType but never tests it. Routing there
                    ' depends on family, id and the stored codes.
                    lsiNew.SubItems.Add("Debit")
                    Me.AccountsList.Items.Add(lsiNew)
                    ' A CalcInfoType entry is added for every listed row except the rounding rows,
                    ' keyed by family and id.
                    typCalcInfo = New CalcInfoType
                    typCalcInfo.Family = cEnum.ExFamily.IncomeProgram
                    typCalcInfo.CoId = rdrByID.Item("Id")
                    ' Income rows store the Calculation column. For the wage and tip groups the
                    ' click converts it to an IncCalculation under Earnings and to a
                    ' CmpCalculation otherwise.
                    typCalcInfo.DedTaxIncRate = rdrByID.Item("Calculation")
                    m_aryCalcInfo.Add(typCalcInfo)
                End While
                rdrByID.Close()
                'load employer match deductions into the list
                cmdByID.CommandText = "SELECT Id, Title, TaxDed FROM aCoDed" & _
                                      " WHERE Status = " & cEnum.Status.Active & " AND Payer = " & cEnum.DedPayer.EmployerMatch & _
                                      " ORDER BY ListPosition"
                ' Employer-match deductions are listed as DeductionPlan debits. The all-deductions
                ' query below has no Payer filter, so the same deduction also appears as a
                ' Payables credit, and the family tells the two rows apart.
                rdrByID = cmdByID.ExecuteReader()
                While rdrByID.Read
                    lsiNew = New ListViewItem
                    lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                    ' DeductionPlan is the family that AllDebits, AllEmployerMatch and the two
                    ' EmployerMatch net-pay groups test for in the click.
                    lsiNew.SubItems.Add(cEnum.ExFamily.DeductionPlan)
                    lsiNew.SubItems.Add(rdrByID.Item("Id"))
                    lsiNew.SubItems.Add(rdrByID.Item("Title"))
                    lsiNew.SubItems.Add("Debit")
                    Me.AccountsList.Items.Add(lsiNew)
                    typCalcInfo = New CalcInfoType
                    typCalcInfo.Family = cEnum.ExFamily.DeductionPlan
                    typCalcInfo.CoId = rdrByID.Item("Id")
                    ' TaxDed is stored so that EmployerMatchNetPay and EmployerMatchNonNetPay can
                    ' compare it with AdjustsNetPay or DoesNotAdjustNetPay.
                    typCalcInfo.DedTaxIncRate = rdrByID.Item("TaxDed")
                    m_aryCalcInfo.Add(typCalcInfo)
                End While
                rdrByID.Close()

                'add net pay to the list
                lsiNew = New ListViewItem
                ' Net Pay is not read from the database. Its Company family and id 1 form the pair
                ' named by the default assign-one setting, so on a profile without an AssignOne
                ' setting this row reaches the one-job screen.
                lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                lsiNew.SubItems.Add(cEnum.ExFamily.Company)
                lsiNew.SubItems.Add("1")
                lsiNew.SubItems.Add("Net Pay")
                lsiNew.SubItems.Add("Credit")
                Me.AccountsList.Items.Add(lsiNew)
                typCalcInfo = New CalcInfoType
                typCalcInfo.Family = cEnum.ExFamily.Company
                ' The string converts to Integer 1 when stored. The click later compares it with
                ' the subitem text "1" of this row.
                typCalcInfo.CoId = "1"
                typCalcInfo.DedTaxIncRate = "1"
                m_aryCalcInfo.Add(typCalcInfo)
                '@ add active deductions into the list
                cmdByID.CommandText = "SELECT Id, Title,TaxDed " & _
                                      " FROM aCoDed WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                rdrByID = cmdByID.ExecuteReader()
                While rdrByID.Read
                    lsiNew = New ListViewItem
                    lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                    ' Payables rows are the deduction credits. AllCredits, AllDeductionsTaxes and
                    ' the two DeductionsTaxes net-pay groups test for this family.
                    lsiNew.SubItems.Add(cEnum.ExFamily.Payables)
                    lsiNew.SubItems.Add(rdrByID.Item("Id"))
                    lsiNew.SubItems.Add(rdrByID.Item("Title"))
                    lsiNew.SubItems.Add("Credit")
                    Me.AccountsList.Items.Add(lsiNew)
                    typCalcInfo = New CalcInfoType
                    typCalcInfo.Family = cEnum.ExFamily.Payables
                    typCalcInfo.CoId = rdrByID.Item("Id")
                    ' This is the same TaxDed column read for the employer-match row with the same
                    ' id, so both rows of one deduction fall on the same side of the net-pay
                    ' split.
                    typCalcInfo.DedTaxIncRate = rdrByID.Item("TaxDed")
                    m_aryCalcInfo.Add(typCalcInfo)
                End While
                rdrByID.Close()
                '@ add income summary calculation codes to the list
                cmdByID.CommandText = "SELECT Id, Title,Calculation, ReportCode FROM aCoInc WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                ' This reads aCoInc a second time and adds the ReportCode column, which the
                ' Summary test below needs.
                rdrByID = cmdByID.ExecuteReader()
                While rdrByID.Read
                    ' Only incomes whose ReportCode has the Summary bit set are listed again as
                    ' Summary credits, with the same id and title as their income row. Other bits
                    ' set alongside it do not matter.
                    If (CInt(rdrByID.Item("ReportCode")) And cEnum.ReportCode.Summary) = cEnum.ReportCode.Summary Then
                        lsiNew = New ListViewItem
                        lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                        ' Summary rows belong to AllCredits, AllSummaries and the wage and tip
                        ' summary groups. AllIncomes never includes them.
                        lsiNew.SubItems.Add(cEnum.ExFamily.Summary)
                        lsiNew.SubItems.Add(rdrByID.Item("Id"))
                        lsiNew.SubItems.Add(rdrByID.Item("Title"))
                        lsiNew.SubItems.Add("Credit")
                        Me.AccountsList.Items.Add(lsiNew)
                        typCalcInfo = New CalcInfoType
                        typCalcInfo.Family = cEnum.ExFamily.Summary
                        typCalcInfo.CoId = rdrByID.Item("Id")
                        ' This is the same Calculation code as the income row with this id, so the
                        ' summary groups classify the summary by the same code its income has.
                        typCalcInfo.DedTaxIncRate = rdrByID.Item("Calculation")
                        m_aryCalcInfo.Add(typCalcInfo)
                    End If
                End While
                rdrByID.Close()
                '@ Add adjustments
                lsiNew = New ListViewItem
                lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                ' The two rounding rows share id 1 and title and differ only in family and in
                ' Debit or Credit. No CalcInfoType entry is added for them, so an "All" lookup in
                ' the click finds nothing for these rows and the code variables keep whatever they
                ' held.
                lsiNew.SubItems.Add(cEnum.ExFamily.RoundingDifference)
                lsiNew.SubItems.Add("1")
                lsiNew.SubItems.Add("Adjustment for Rounding")
                lsiNew.SubItems.Add("Debit")
                Me.AccountsList.Items.Add(lsiNew)
                lsiNew = New ListViewItem
                lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Earnings
                lsiNew.SubItems.Add(cEnum.ExFamily.AdjustedForRounding)
                lsiNew.SubItems.Add("1")
                lsiNew.SubItems.Add("Adjustment for Rounding")
                lsiNew.SubItems.Add("Credit")
                Me.AccountsList.Items.Add(lsiNew)

            ' Company mirrors Earnings, with company programs as debits and taxes as credits. No
            ' deduction rows are listed.
            Case cEnum.ExCategory.Company
                'load companies into the list
                cmdByID.CommandText = "SELECT Id, Title,Calculation " & _
                                      " FROM aCoCmp WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
                ' Company rows are added in this order: company programs as debits, Net Pay as a
                ' credit, taxes as credits, summary company programs as credits, then the two
                ' rounding rows.
                rdrByID = cmdByID.ExecuteReader()
                While rdrByID.Read
                    lsiNew = New ListViewItem
                    lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Company
                    ' In the click, CompanyProgram is accepted by the same debit, income, wage and
                    ' tip groups as IncomeProgram.
                    lsiNew.SubItems.Add(cEnum.ExFamily.CompanyProgram)
                    lsiNew.SubItems.Add(rdrByID.Item("Id"))
                    lsiNew.SubItems.Add(rdrByID.Item("Title"))
                    lsiNew.SubItems.Add("Debit")
                    Me.AccountsList.Items.Add(lsiNew)
                    typCalcInfo = New CalcInfoType
                    typCalcInfo.Family = cEnum.ExFamily.CompanyProgram
                    typCalcInfo.CoId = rdrByID.Item("Id")
                    ' Company programs store Calculation. The click reads it as a CmpCalculation
                    ' because the category is not Earnings.
                    typCalcInfo.DedTaxIncRate = rdrByID.Item("Calculation")
                    m_aryCalcInfo.Add(typCalcInfo)
                End While
                rdrByID.Close()

                'add net pay to the list
                lsiNew = New ListViewItem
                ' This Net Pay row matches the Earnings one except for the category number in
                ' subitem 0.
                lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Company
                lsiNew.SubItems.Add(cEnum.ExFamily.Company)
                lsiNew.SubItems.Add("1")
                lsiNew.SubItems.Add("Net Pay")
                lsiNew.SubItems.Add("Credit")
                Me.AccountsList.Items.Add(lsiNew)
                typCalcInfo = New CalcInfoType
                typCalcInfo.Family = cEnum.ExFamily.Company
                typCalcInfo.CoId = "1"
                typCalcInfo.DedTaxIncRate = "1"
                m_aryCalcInfo.Add(typCalcInfo)

                '@add active taxes into list
                cmdByID.CommandText = "SELECT Id, TaxDed, Title FROM aCoTax" & _
                                    " WHERE Status = " & cEnum.Status.Active & _
                                    " ORDER BY ListPosition"
                ' Tax rows store their TaxDed value as the code.
                rdrByID = cmdByID.ExecuteReader()
                ' Taxes are listed only under Company. Earnings lists no Tax rows.
                While rdrByID.Read
                    lsiNew = New ListViewItem
                    lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Company
                    lsiNew.SubItems.Add(cEnum.ExFamily.Tax)
                    lsiNew.SubItems.Add(rdrByID.Item("Id"))
                    lsiNew.SubItems.Add(rdrByID.Item("Title"))
                    lsiNew.SubItems.Add("Credit")
                    Me.AccountsList.Items.Add(lsiNew)
                    typCalcInfo = New CalcInfoType
                    typCalcInfo.Family = cEnum.ExFamily.Tax
                    typCalcInfo.CoId = rdrByID.Item("Id")
                    ' The TaxDed code lets the DeductionsTaxes net-pay groups split taxes the same
                    ' way they split Payables deductions.
                    typCalcInfo.DedTaxIncRate = rdrByID.Item("TaxDed")
                    m_aryCalcInfo.Add(typCalcInfo)
                End While
                rdrByID.Close()

                '@ add company summary calculation codes to the list
                cmdByID.CommandText = "SELECT Id, Title, Calculation, ReportCode" & _
                                      " FROM aCoCmp WHERE Status = " & cEnum.Status.Active & _
                                      " ORDER BY ListPosition"
                ' As with incomes, a summary company program appears twice: once as a
                ' CompanyProgram debit above and again as a Summary credit here.
                rdrByID = cmdByID.ExecuteReader()
                While rdrByID.Read
                    ' This is the same Summary bit test as for incomes, applied to company
                    ' programs.
                    If (CInt(rdrByID.Item("ReportCode")) And cEnum.ReportCode.Summary) = cEnum.ReportCode.Summary Then
                        lsiNew = New ListViewItem
                        lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Company
                        lsiNew.SubItems.Add(cEnum.ExFamily.Summary)
                        lsiNew.SubItems.Add(rdrByID.Item("Id"))
                        lsiNew.SubItems.Add(rdrByID.Item("Title"))
                        lsiNew.SubItems.Add("Credit")
                        Me.AccountsList.Items.Add(lsiNew)
                        typCalcInfo = New CalcInfoType
                        typCalcInfo.Family = cEnum.ExFamily.Summary
                        typCalcInfo.CoId = rdrByID.Item("Id")
                        typCalcInfo.DedTaxIncRate = rdrByID.Item("Calculation")
                        m_aryCalcInfo.Add(typCalcInfo)
                    End If
                End While
                rdrByID.Close()

                '@ Add adjustments
                lsiNew = New ListViewItem
                ' This is the same rounding pair as in Earnings, tagged with the Company category.
                lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Company
                lsiNew.SubItems.Add(cEnum.ExFamily.RoundingDifference)
                lsiNew.SubItems.Add("1")
                lsiNew.SubItems.Add("Adjustment for Rounding")
                lsiNew.SubItems.Add("Debit")
                Me.AccountsList.Items.Add(lsiNew)
                lsiNew = New ListViewItem
                lsiNew.SubItems.Item(0).Text = cEnum.ExCategory.Company
                lsiNew.SubItems.Add(cEnum.ExFamily.AdjustedForRounding)
                lsiNew.SubItems.Add("1")
                lsiNew.SubItems.Add("Adjustment for Rounding")
                lsiNew.SubItems.Add("Credit")
                Me.AccountsList.Items.Add(lsiNew)
        End Select
        ' Selects the first row so Setup Accounts has a row to read. MultiSelect is off, so at
        ' most one row is selected.
        AccountsList.Items(0).Selected = True
        ' Any other modifier leaves the caption without a suffix.
        Select Case m_enmModifier
            ' Example: the Department modifier on a non-CaltaNor profile gives the caption
            ' "Universal Export Account Setup by Department".
            Case cEnum.ExModifier.DepartmentCode
                strModifier = " by Department"
            Case cEnum.ExModifier.JobCode
                strModifier = " by Job Code"
            Case cEnum.ExModifier.JobClass
                strModifier = " by Job Class"
            Case cEnum.ExModifier.JobCategory
                strModifier = " by Job Category"
        End Select

        ' This runs last, so the suffix follows whichever base caption was chosen at the start of
        ' Load.
        Me.Text = Me.Text & strModifier

    End Sub

    '@<summary> If there isn't a one job or multi-job assignment for the combination selected,
    '@          then display an account setup screen that allow the user to enter the account number
    '@          for a payment.
    '@</summary>
    Private Sub btnAccounts_Click(ByVal p_eventSender As Object, ByVal p_eventArgs As System.EventArgs) Handles btnAccounts.Click
        Dim clsByLevel As New clsRpBreakout
        Dim arySetup() As String
        Dim arySingleSetup() As String
        Dim strValue As String
        Dim strAssignOneSetup As String
        Dim strOneJobSetup As String
        Dim strSpecificMultiJobSetup As String
        Dim lngI As Integer
        ' Holds the group number taken from an "All" entry. Assigning the text part converts it. A
        ' number that matches no case in the group Select leaves the entry without effect.
        Dim intAssignmentType As cEnum.ppExpandExport
        ' Set True once any pass handles the row. Later passes and the final routing test it to
        ' decide whether they run.
        Dim enmAssignment1 As Boolean
        ' Only the multi-job pass sets this. It lets the breakout screens open even though that
        ' pass also sets enmAssignment1.
        Dim enmAssignment2 As Boolean
        Dim typInfo As CalcInfoType
        ' These three codes are filled only while an "All" entry is processed, from the selected
        ' row's CalcInfoType entry. They keep their values for later entries in the same click.
        Dim enmCmpCalculation As cEnum.CmpCalculation
        Dim enmIncCalculation As cEnum.IncCalculation
        Dim enmTaxDed As cEnum.TaxDeductionKind
        Dim structGLController As Reports.GeneralLedgerReport2.GLController

        ' Cleared so the strings are defined even for a non-Expand profile, which never reads the
        ' settings.
        strAssignOneSetup = ""
        strOneJobSetup = ""
        strSpecificMultiJobSetup = ""
        enmAssignment1 = False
        enmAssignment2 = False

        ' The controller gathers the category, the selected row, five levels and the current and
        ' top level counts. It is passed to whichever account screen the routing below opens.
        structGLController = New Reports.GeneralLedgerReport2.GLController
        ' ReDim with upper bound 4 gives five levels, numbered 0 through 4.
        ReDim structGLController.Level(4)

        structGLController.Category = m_enmCategory

        ' Subitem positions follow the order rows are built in Load: 1 family, 2 id, 3 title, 4
        ' Debit or Credit. Changing that order breaks this read and every setting match below. A
        ' row must be selected; Load selects the first one.
        structGLController.ItemFamily = Me.AccountsList.SelectedItems(0).SubItems(1).Text
        structGLController.IdItem = Me.AccountsList.SelectedItems(0).SubItems(2).Text
        structGLController.ItemTitle = Me.AccountsList.SelectedItems(0).SubItems(3).Text
        structGLController.ItemType = Me.AccountsList.SelectedItems(0).SubItems(4).Text

        ' Every level starts with Id 1, and the walk begins at level 1.
        lngI = 0
        Do
            ' The loop runs for lngI 0, 1, 2, 3 and 4 and exits with lngI at 5. Every level's Id
            ' is 1 before any Breakout is set.
            structGLController.Level(lngI).Id = 1
            lngI += 1
        Loop Until lngI > 4
        ' The breakout branch compares this with TopLevel to choose between the final screen and
        ' the second-level screen.
        structGLController.CurrentLevel = 1

        ' Only Expand profiles consult stored assignments. Every other identifier uses the fixed
        ' routing in the Else branch.
        If (m_clsSys.Identifier = cEnum.ExIdentifier.Expand) Then
            ' Earnings reads the Py settings, and every other category reads the Pa settings.
            Select Case m_enmCategory
                Case cEnum.ExCategory.Earnings
                    ' The default is the Company family number followed by ",1:". With no stored
                    ' value, Split yields that one entry plus a blank piece after the colon.
                    strAssignOneSetup = m_clsSys.ReadSetting("AssignOnePy", cEnum.ExFamily.Company & ",1:")
                    ' An empty setting splits into one blank piece, which the loop skips, so it
                    ' matches nothing.
                    strOneJobSetup = m_clsSys.ReadSetting("OneJobPy", "")
                    strSpecificMultiJobSetup = m_clsSys.ReadSetting("MultiJobPy", "")
                Case Else
                    ' Every category other than Earnings reads the Pa settings, Company included,
                    ' with the same Company-family default.
                    strAssignOneSetup = m_clsSys.ReadSetting("AssignOnePa", cEnum.ExFamily.Company & ",1:")
                    strOneJobSetup = m_clsSys.ReadSetting("OneJobPa", "")
                    strSpecificMultiJobSetup = m_clsSys.ReadSetting("MultiJobPa", "")
            End Select
            ' A setting is a list of entries separated by colons, each with two parts separated by
            ' a comma. "family,id" names one row, and "All,type" names a ppExpandExport group.
            ' Blank pieces, such as the one after a trailing colon, are skipped. Every non-blank
            ' piece must contain a comma, because part 1 is read without a length check.
            arySetup = strOneJobSetup.Split(":")
            strValue = ""
            ' The loop does not stop at the first match. Each matching entry opens the one-job
            ' screen again and leaves enmAssignment1 True.
            For Each strValue In arySetup
                If strValue.Trim = "" Then
                    'nothing
                Else
                    ' A hypothetical entry "3,12" splits into family 3 and id 12 and matches only
                    ' a row with both. "All,5" splits into "All" and group 5.
                    arySingleSetup = strValue.Split(",")
                    ' An entry with a numeric first part and a non-numeric second part matches
                    ' neither branch and is ignored. So is "All" followed by a non-numeric part.
                    If IsNumeric(arySingleSetup(0).Trim) And IsNumeric(arySingleSetup(1).Trim) Then
                        ' ItemFamily holds the family enum as its number in text, which lets CInt
                        ' compare it with the number stored in the setting.
                        If CInt(structGLController.ItemFamily) = CInt(arySingleSetup(0).Trim) AndAlso structGLController.IdItem = CInt(arySingleSetup(1).Trim) Then
                            ' ShowDialog blocks until the one-job screen closes, and then the loop
                            ' goes on with the remaining entries. Location here is this form's
                            ' position.
                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                            enmAssignment1 = True
                        End If
                    ElseIf arySingleSetup(0).Trim = "All" AndAlso IsNumeric(arySingleSetup(1).Trim) Then
                        ' For an "All" entry, part 1 is the number of a ppExpandExport group.
                        intAssignmentType = arySingleSetup(1).Trim
                        '@ get needed info from the m_aryCalcInfo array
                        For Each typInfo In m_aryCalcInfo
                            ' Both conditions are evaluated, and the loop does not stop at the
                            ' first match. Because the family must match as well, the
                            ' employer-match and Payables rows of one deduction keep their
                            ' separate entries.
                            If typInfo.Family = structGLController.ItemFamily And typInfo.CoId = structGLController.IdItem Then
                                ' One DedTaxIncRate string feeds whichever code the groups below
                                ' test. For income and summary rows it is a Calculation code, and
                                ' for deduction and tax rows it is a TaxDed code.
                                If structGLController.Category = cEnum.ExCategory.Earnings Then
                                    enmIncCalculation = CInt(typInfo.DedTaxIncRate)
                                Else
                                    enmCmpCalculation = CInt(typInfo.DedTaxIncRate)
                                End If
                                ' Every matching row also sets enmTaxDed, but only the net-pay
                                ' groups read it. They first require a DeductionPlan, Payables or
                                ' Tax family, whose stored value is TaxDed.
                                enmTaxDed = CInt(typInfo.DedTaxIncRate)
                            End If
                        Next
                        ' AllDebits covers the debit families and AllCredits the credit families
                        ' listed in Load, with Net Pay (Company family) among the credits. The
                        ' rounding families belong to no group.
                        Select Case intAssignmentType
                            ' The first six groups judge membership by family alone. The codes
                            ' fetched above are not used by them.
                            Case cEnum.ppExpandExport.AllDebits
                                If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                    enmAssignment1 = True
                                End If
                            ' Net Pay is listed under the Company family, so an AllCredits entry
                            ' reaches it.
                            Case cEnum.ppExpandExport.AllCredits
                                If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.Summary OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.Company OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                    enmAssignment1 = True
                                End If
                            ' Earnings lists only IncomeProgram and the Company category lists
                            ' only CompanyProgram, so this matches the incomes of whichever
                            ' category is open.
                            Case cEnum.ppExpandExport.AllIncomes
                                If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                    structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                    enmAssignment1 = True
                                End If
                            Case cEnum.ppExpandExport.AllSummaries
                                If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                    enmAssignment1 = True
                                End If
                            ' DeductionPlan rows exist only under Earnings, so this group never
                            ' matches in the Company category.
                            Case cEnum.ppExpandExport.AllEmployerMatch
                                If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                    enmAssignment1 = True
                                End If
                            ' Payables rows come only from Earnings and Tax rows only from
                            ' Company, so each category contributes one family to this group.
                            Case cEnum.ppExpandExport.AllDeductionsTaxes
                                If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                    enmAssignment1 = True
                                End If
                            ' Earnings rows are judged by the income calculation code, and other
                            ' categories by the company calculation code.
                            Case cEnum.ppExpandExport.WageIncomes
                                ' Example: an Earnings income whose Calculation converts to
                                ' ManagerIncome passes here. One whose code is Tips does not, and
                                ' only a tip group can take it.
                                If structGLController.Category = cEnum.ExCategory.Earnings Then
                                    If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        If enmIncCalculation = cEnum.IncCalculation.IncomeProgram OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.ManagerIncome OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedIncome Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Else
                                    ' Outside Earnings, only the CmpCalculation values Income,
                                    ' ManagerIncome and CalculatedIncome count as wages.
                                    If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        If enmCmpCalculation = cEnum.CmpCalculation.Income OrElse _
                                           enmCmpCalculation = cEnum.CmpCalculation.ManagerIncome OrElse _
                                           enmCmpCalculation = cEnum.CmpCalculation.CalculatedIncome Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                End If
                            ' WageSummaries applies the WageIncomes test to Summary rows. For
                            ' Earnings it also accepts CalculatedManagerIncome, which WageIncomes
                            ' does not.
                            Case cEnum.ppExpandExport.WageSummaries
                                If structGLController.Category = cEnum.ExCategory.Earnings Then
                                    If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                        If enmIncCalculation = cEnum.IncCalculation.IncomeProgram OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.ManagerIncome OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedIncome OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedManagerIncome Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Else
                                    If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                        If enmCmpCalculation = cEnum.CmpCalculation.Income OrElse _
                                           enmCmpCalculation = cEnum.CmpCalculation.ManagerIncome OrElse _
                                           enmCmpCalculation = cEnum.CmpCalculation.CalculatedIncome Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                End If
                            ' Earnings accepts four tip codes, including the calculated ones.
                            ' Other categories accept only Tips and ManagerTips.
                            Case cEnum.ppExpandExport.TipIncomes
                                If structGLController.Category = cEnum.ExCategory.Earnings Then
                                    If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        If enmIncCalculation = cEnum.IncCalculation.Tips OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.ManagerTips OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedTips OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedManagerTips Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Else
                                    If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        If enmCmpCalculation = cEnum.CmpCalculation.Tips OrElse _
                                           enmCmpCalculation = cEnum.CmpCalculation.ManagerTips Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                End If
                            ' This applies the TipIncomes code lists to Summary rows, with the
                            ' same split by category.
                            Case cEnum.ppExpandExport.TipSummaries
                                If structGLController.Category = cEnum.ExCategory.Earnings Then
                                    If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                        If enmIncCalculation = cEnum.IncCalculation.Tips OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.ManagerTips OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedTips OrElse _
                                           enmIncCalculation = cEnum.IncCalculation.CalculatedManagerTips Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Else
                                    If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                        If enmCmpCalculation = cEnum.CmpCalculation.Tips OrElse _
                                           enmCmpCalculation = cEnum.CmpCalculation.ManagerTips Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                End If
                            ' The NetPay and NonNetPay groups split the same families by whether
                            ' their TaxDed value adjusts net pay.
                            Case cEnum.ppExpandExport.EmployerMatchNetPay
                                ' Example: an employer-match row whose TaxDed converts to
                                ' AdjustsNetPay passes here and fails EmployerMatchNonNetPay. A
                                ' TaxDed equal to neither value passes neither group.
                                If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                    If enmTaxDed = cEnum.TaxDeductionKind.AdjustsNetPay Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.DeductionsTaxesNetPay
                                If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                    If enmTaxDed = cEnum.TaxDeductionKind.AdjustsNetPay Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.EmployerMatchNonNetPay
                                If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                    If enmTaxDed = cEnum.TaxDeductionKind.DoesNotAdjustNetPay Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                End If
                            Case cEnum.ppExpandExport.DeductionsTaxesNonNetPay
                                If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                   structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                    If enmTaxDed = cEnum.TaxDeductionKind.DoesNotAdjustNetPay Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                End If
                        End Select
                    End If
                End If
            Next
            ' Multi-job settings are checked only when no one-job entry matched. A match here
            ' opens no dialog itself. It sets enmAssignment2 so the breakout screens open below,
            ' and sets enmAssignment1 so the assign-one pass is skipped.
            If enmAssignment1 = False Then
                ' Parsed like the one-job setting: blank pieces are skipped, "family,id" must
                ' match exactly, and "All,group" goes through the same group tests.
                arySetup = strSpecificMultiJobSetup.Split(":")
                strValue = ""
                For Each strValue In arySetup
                    If strValue.Trim = "" Then
                        'nothing
                    Else
                        arySingleSetup = strValue.Split(",")
                        If IsNumeric(arySingleSetup(0).Trim) And IsNumeric(arySingleSetup(1).Trim) Then
                            If CInt(structGLController.ItemFamily) = CInt(arySingleSetup(0).Trim) AndAlso structGLController.IdItem = CInt(arySingleSetup(1).Trim) Then
                                ' No dialog opens here. Further matches only set the flags again,
                                ' so the breakout screens open at most once per click.
                                enmAssignment2 = True
                                enmAssignment1 = True
                            End If
                        ElseIf arySingleSetup(0).Trim = "All" AndAlso IsNumeric(arySingleSetup(1).Trim) Then
                            intAssignmentType = arySingleSetup(1).Trim
                            '@ get needed info from the m_aryCalcInfo array
                            For Each typInfo In m_aryCalcInfo
                                If typInfo.Family = structGLController.ItemFamily And typInfo.CoId = structGLController.IdItem Then
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        enmIncCalculation = CInt(typInfo.DedTaxIncRate)
                                    Else
                                        enmCmpCalculation = CInt(typInfo.DedTaxIncRate)
                                    End If
                                    enmTaxDed = CInt(typInfo.DedTaxIncRate)
                                End If
                            Next
                            ' These are the one-job group tests repeated, but each match sets both
                            ' flags instead of opening the one-job screen.
                            Select Case intAssignmentType
                                Case cEnum.ppExpandExport.AllDebits
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        enmAssignment2 = True
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllCredits
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Summary OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Company OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        enmAssignment2 = True
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllIncomes
                                    If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        enmAssignment2 = True
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllSummaries
                                    If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                        enmAssignment2 = True
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllEmployerMatch
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                        enmAssignment2 = True
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllDeductionsTaxes
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        enmAssignment2 = True
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.WageIncomes
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmIncCalculation = cEnum.IncCalculation.IncomeProgram OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerIncome OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedIncome Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Income OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerIncome OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.CalculatedIncome Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.WageSummaries
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmIncCalculation = cEnum.IncCalculation.IncomeProgram OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerIncome OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedIncome OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedManagerIncome Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Income OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerIncome OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.CalculatedIncome Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.TipIncomes
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmIncCalculation = cEnum.IncCalculation.Tips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedManagerTips Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Tips OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerTips Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.TipSummaries
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmIncCalculation = cEnum.IncCalculation.Tips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedManagerTips Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Tips OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerTips Then
                                                enmAssignment2 = True
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.EmployerMatchNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.AdjustsNetPay Then
                                            enmAssignment2 = True
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.DeductionsTaxesNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.AdjustsNetPay Then
                                            enmAssignment2 = True
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.EmployerMatchNonNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.DoesNotAdjustNetPay Then
                                            enmAssignment2 = True
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.DeductionsTaxesNonNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.DoesNotAdjustNetPay Then
                                            enmAssignment2 = True
                                            enmAssignment1 = True
                                        End If
                                    End If
                            End Select
                        End If
                    End If
                Next
            End If
            ' This is the last fallback: assign-one entries are checked only when neither the
            ' one-job nor the multi-job settings matched. When the profile has no value, the
            ' setting is a single Company-family entry with id 1 (the Net Pay row), so Net Pay
            ' opens the one-job screen.
            If enmAssignment1 = False Then

                ' Example: with the default, the pieces are the Company-family entry and a blank.
                ' Only a Company-family row with id 1 matches, and every other row falls through
                ' to the checks below.
                arySetup = strAssignOneSetup.Split(":")
                strValue = ""
                For Each strValue In arySetup
                    If strValue.Trim = "" Then
                        'nothing
                    Else
                        arySingleSetup = strValue.Split(",")
                        If IsNumeric(arySingleSetup(0).Trim) And IsNumeric(arySingleSetup(1).Trim) Then
                            ' A match opens the one-job screen. When several entries match, it
                            ' opens once for each of them.
                            If CInt(structGLController.ItemFamily) = CInt(arySingleSetup(0).Trim) AndAlso structGLController.IdItem = CInt(arySingleSetup(1).Trim) Then
                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                enmAssignment1 = True
                            End If
                        ElseIf arySingleSetup(0).Trim = "All" AndAlso IsNumeric(arySingleSetup(1).Trim) Then
                            intAssignmentType = arySingleSetup(1).Trim
                            '@ get needed info from the m_aryCalcInfo array
                            For Each typInfo In m_aryCalcInfo
                                If typInfo.Family = structGLController.ItemFamily And typInfo.CoId = structGLController.IdItem Then
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        enmIncCalculation = CInt(typInfo.DedTaxIncRate)
                                    Else
                                        enmCmpCalculation = CInt(typInfo.DedTaxIncRate)
                                    End If
                                    enmTaxDed = CInt(typInfo.DedTaxIncRate)
                                End If
                            Next
                            ' These are the same group tests as the one-job pass, again opening
                            ' the one-job screen on each match.
                            Select Case intAssignmentType
                                Case cEnum.ppExpandExport.AllDebits
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllCredits
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Summary OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Company OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllIncomes
                                    If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllSummaries
                                    If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllEmployerMatch
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.AllDeductionsTaxes
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                        enmAssignment1 = True
                                    End If
                                Case cEnum.ppExpandExport.WageIncomes
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmIncCalculation = cEnum.IncCalculation.IncomeProgram OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerIncome OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedIncome Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Income OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerIncome OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.CalculatedIncome Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.WageSummaries
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmIncCalculation = cEnum.IncCalculation.IncomeProgram OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerIncome OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedIncome OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedManagerIncome Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Income OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerIncome OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.CalculatedIncome Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.TipIncomes
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmIncCalculation = cEnum.IncCalculation.Tips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedManagerTips Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.IncomeProgram OrElse _
                                           structGLController.ItemFamily = cEnum.ExFamily.CompanyProgram Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Tips OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerTips Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.TipSummaries
                                    If structGLController.Category = cEnum.ExCategory.Earnings Then
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmIncCalculation = cEnum.IncCalculation.Tips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.ManagerTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedTips OrElse _
                                               enmIncCalculation = cEnum.IncCalculation.CalculatedManagerTips Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    Else
                                        If structGLController.ItemFamily = cEnum.ExFamily.Summary Then
                                            If enmCmpCalculation = cEnum.CmpCalculation.Tips OrElse _
                                               enmCmpCalculation = cEnum.CmpCalculation.ManagerTips Then
                                                Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                                enmAssignment1 = True
                                            End If
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.EmployerMatchNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.AdjustsNetPay Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.DeductionsTaxesNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.AdjustsNetPay Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.EmployerMatchNonNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.DeductionPlan Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.DoesNotAdjustNetPay Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                                Case cEnum.ppExpandExport.DeductionsTaxesNonNetPay
                                    If structGLController.ItemFamily = cEnum.ExFamily.Payables OrElse _
                                       structGLController.ItemFamily = cEnum.ExFamily.Tax Then
                                        If enmTaxDed = cEnum.TaxDeductionKind.DoesNotAdjustNetPay Then
                                            Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                                            enmAssignment1 = True
                                        End If
                                    End If
                            End Select
                        End If
                    End If
                Next
            End If
            ' The test reads (AdjustedForRounding Or RoundingDifference) And nothing assigned.
            ' Either rounding row enters this branch only when no pass above matched. The ElseIf
            ' below runs only when this test fails.
            If (CInt(structGLController.ItemFamily) = cEnum.ExFamily.AdjustedForRounding Or _
               CInt(structGLController.ItemFamily) = cEnum.ExFamily.RoundingDifference) And _
               enmAssignment1 = False Then
                'display the adjustment account input form
                If CInt(m_clsSys.ReadSetting("Adjustments", cEnum.ppExpandExport.AdjustmentsIncluded)) = cEnum.ppExpandExport.AdjustmentsExcluded Then
                    ' The message only informs the user. The row gets no account screen in this
                    ' case.
                    MessageBox.Show("Adjustments have been selected to be excluded from file", "Exclude Adjustments", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Both rounding rows open the one-job screen with the controller as built
                    ' above, with no Breakout set on any level.
                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                    enmAssignment1 = True
                End If
                'so far no One Job Assignment or Group Job assignment has been found that applies to the entry selected.
                'check to see if there are job code assignments that need more specific account numbers.
            ElseIf enmAssignment1 = False OrElse enmAssignment2 = True Then
                '@ check if the entry selected has more specific job code assignments
                lngI = 0
                ' Active breakouts fill Level(1) onward in list order, and Level(0) keeps only the
                ' Id set above. Level was sized 0 to 4, so at most four active breakouts fit.
                ' m_aryBreakout must not be Nothing when this branch runs.
                For Each clsByLevel In m_aryBreakout
                    ' This branch runs when no pass matched, or when the multi-job pass did. A
                    ' match only in the one-job or assign-one pass skips it. Rounding rows reach
                    ' it only through an exact multi-job entry, since no group includes their
                    ' families.
                    If clsByLevel.Status = cEnum.Status.Active Then
                        ' Example: breakouts that are Active, Inactive and Active give lngI 1 and
                        ' then 2. Level(1) and Level(2) take the first and third breakouts, and
                        ' TopLevel becomes 2.
                        lngI += 1
                        structGLController.Level(lngI).Breakout = clsByLevel.Breakout
                    End If
                Next
                ' TopLevel is the count of active breakouts, and CurrentLevel is fixed at 1.
                ' Example: one active breakout gives TopLevel 1, so the final screen opens
                ' directly. Three give TopLevel 3, so the second-level screen opens.
                structGLController.TopLevel = lngI
                ' With no active breakouts TopLevel is 0, which differs from CurrentLevel 1, so
                ' the second-level screen opens.
                If structGLController.CurrentLevel = structGLController.TopLevel Then
                    ' The final screen receives only the profile's identifier, not the profile
                    ' itself.
                    Call New frmExAccountSetupFinal_CaltaNor(m_clsSys.Identifier, structGLController, Location, m_enmModifier).ShowDialog()
                Else
                    ' The second-level screen receives the whole profile together with the
                    ' controller.
                    Call New frmExAccount2nd_Expand(structGLController, Location, m_clsSys, m_enmModifier).ShowDialog()
                End If
            End If
        Else
            ' Outside Expand, Net Pay and the two rounding rows open the one-job screen. Every
            ' other row opens the final screen with no breakout levels.
            Select Case structGLController.ItemFamily
                ' Company here is the Net Pay row. This branch never reads the settings or the
                ' breakout list.
                Case cEnum.ExFamily.RoundingDifference, cEnum.ExFamily.AdjustedForRounding, cEnum.ExFamily.Company
                    ' Allow user to enter account numbers for adjustments
                    Call New frmExAccountSetupOneJob_CaltaNor(structGLController, Location, m_enmModifier, m_clsSys).ShowDialog()
                Case Else
                    ' This replaces the value of 5 left in lngI by the Id loop, so TopLevel
                    ' becomes 0.
                    lngI = 0
                    ' TopLevel 0 passes no breakout levels to the final screen.
                    structGLController.TopLevel = lngI
                    Call New frmExAccountSetupFinal_CaltaNor(m_clsSys.Identifier, structGLController, Location, m_enmModifier).ShowDialog()
            End Select
        End If
    End Sub

    '@<summary> Close the form when the user selects the close button
    '@</summary>
    Private Sub btnClose_Click(ByVal p_eventSender As Object, ByVal p_eventArgs As System.EventArgs)
        Me.Close()
    End Sub

    '@<summary> Sets Help for the screen being displayed.
    '@</summary>
    Private Sub btnHelp_Click(ByVal p_eventSender As Object, ByVal p_eventArgs As System.EventArgs) Handles btnHelp.Click
        ' This is the same routine that F1 on the form calls, so the button and the key open the
        ' same topic.
        Call frmExAccountSetup_Help()
    End Sub
    '@<summary>Show Help
    '@</summary>
    Private Sub frmExAccountSetup_HelpRequested(ByVal p_eventSender As Object, ByVal p_eventArgs As HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled keeps it from reaching parent controls, so help opens once.
        p_eventArgs.Handled = True
        Call frmExAccountSetup_Help()
    End Sub

    '@<summary>Show Account Setup Help
    '@</summary>
    Private Sub frmExAccountSetup_Help()
        'Define Help file.
        If m_clsSys.Identifier = cEnum.ExIdentifier.CaltaNor Then
            ' CaltaNor profiles get their own help topic.
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExCaltaNorSolutions_Setup")
        Else
            ' Expand and every other non-CaltaNor profile share this topic, the same profiles that
            ' get the Universal caption in Load.
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "ExExpand_Setup")
        End If

    End Sub

    ''' <summary>
    ''' This button is visible only for non-CaltaNor profiles.
    ''' </summary>
    Private Sub btnFileFormat_Click(ByVal p_eventSender As Object, ByVal p_eventArgs As System.EventArgs) Handles btnFileFormat.Click
        ' Opens the file format screen modally for this category and profile, passing this form's
        ' location.
        Call New frmExFileFormat_Expand(m_enmCategory, m_clsSys, Me.Location).ShowDialog()
    End Sub

    ''' <summary>
    ''' Close is also the CancelButton, so Escape triggers it. Its DialogResult of Cancel also ends
    ''' a modal display.
    ''' </summary>
    Private Sub btnClose_Click_1(ByVal p_eventSender As Object, ByVal p_eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
