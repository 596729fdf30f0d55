Namespace RenbeTix
Partial Class ReportSelectForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabPayDate = New System.Windows.Forms.TabPage()
        Me.rpbPD_Overview = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_GeneralLedger_Dept = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_GeneralLedger = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_Deposit = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_CheckRegister = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_Summary = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_Details = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_Records = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_PayDates = New RenbeTix.Controls.ReportButton()
        Me.rpbPD_Totals = New RenbeTix.Controls.ReportButton()
        Me.tabTax = New System.Windows.Forms.TabPage()
        Me.rpbTX_Local = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_Aux = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_FormW3 = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_FormW2 = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_State = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_FUTA = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_Form941 = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_LiabilityByTax = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_LiabilityByDeposit = New RenbeTix.Controls.ReportButton()
        Me.rpbTX_Status = New RenbeTix.Controls.ReportButton()
        Me.tabDeduction = New System.Windows.Forms.TabPage()
        Me.rpbDN_Retirement = New RenbeTix.Controls.ReportButton()
        Me.rpbDN_LiabilityByDed = New RenbeTix.Controls.ReportButton()
        Me.rpbDN_LiabilityByDeposit = New RenbeTix.Controls.ReportButton()
        Me.rpbDN_Status = New RenbeTix.Controls.ReportButton()
        Me.tabSummary = New System.Windows.Forms.TabPage()
        Me.lblSM = New System.Windows.Forms.Label()
        Me.rpbSM_User5 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_User4 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_User3 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_User2 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_User1 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_User0 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_ByEmployee1 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_ByEmployee0 = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_TaxDed = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_Income = New RenbeTix.Controls.ReportButton()
        Me.rpbSM_Overview = New RenbeTix.Controls.ReportButton()
        Me.tabCombined = New System.Windows.Forms.TabPage()
        Me.rpbCM_User5 = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_User4 = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_User3 = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_User2 = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_User1 = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_User0 = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_TaxDed = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_Income = New RenbeTix.Controls.ReportButton()
        Me.rpbCM_Overview = New RenbeTix.Controls.ReportButton()
        Me.tabManagement = New System.Windows.Forms.TabPage()
        Me.rpbMN_Education = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_User5 = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_User4 = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_User3 = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_User2 = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_User1 = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_User0 = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_Terminated = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_NewHire = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_LastRaise = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_BirthdayList = New RenbeTix.Controls.ReportButton()
        Me.rpbMN_AddressList = New RenbeTix.Controls.ReportButton()
        Me.tabLeave = New System.Windows.Forms.TabPage()
        Me.rpbLV_Balances = New RenbeTix.Controls.ReportButton()
        Me.rpbLV_Details = New RenbeTix.Controls.ReportButton()
        Me.rpbLV_Summaries = New RenbeTix.Controls.ReportButton()
        Me.tabTime = New System.Windows.Forms.TabPage()
        Me.rpbTM_CertifiedPayroll = New RenbeTix.Controls.ReportButton()
        Me.rpbTM_Summary = New RenbeTix.Controls.ReportButton()
        Me.rpbTM_EmployeeDetail = New RenbeTix.Controls.ReportButton()
        Me.rpbTM_DailyDetail = New RenbeTix.Controls.ReportButton()
        Me.rpbTM_Dates = New RenbeTix.Controls.ReportButton()
        Me.tabDepartment = New System.Windows.Forms.TabPage()
        Me.lblDP = New System.Windows.Forms.Label()
        Me.rpbDP_Supplemental1 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_Supplemental0 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_User5 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_User4 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_User3 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_User2 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_User1 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_User0 = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_JobCodeOverview = New RenbeTix.Controls.ReportButton()
        Me.rpbDP_DepartmentOverview = New RenbeTix.Controls.ReportButton()
        Me.tabOther = New System.Windows.Forms.TabPage()
        Me.rpbCoSetup = New RenbeTix.Controls.ReportButton()
        Me.rpbRmBilling = New RenbeTix.Controls.ReportButton()
        Me.rpbCoAddress = New RenbeTix.Controls.ReportButton()
        Me.rpbAbbreviations = New RenbeTix.Controls.ReportButton()
        Me.rpbCoNotes = New RenbeTix.Controls.ReportButton()
        Me.rpbEmNotes = New RenbeTix.Controls.ReportButton()
        Me.rpbCoList = New RenbeTix.Controls.ReportButton()
        Me.rpbEmSetup = New RenbeTix.Controls.ReportButton()
        Me.tabStack = New System.Windows.Forms.TabPage()
        Me.btnStackPost = New System.Windows.Forms.Button()
        Me.btnStackDelete = New System.Windows.Forms.Button()
        Me.btnStackModify = New System.Windows.Forms.Button()
        Me.btnStackAdd = New System.Windows.Forms.Button()
        Me.btnStackPrint = New System.Windows.Forms.Button()
        Me.lstStack = New System.Windows.Forms.ListBox()
        Me.lblStackList = New System.Windows.Forms.Label()
        Me.lblStackName = New System.Windows.Forms.Label()
        Me.cboStack = New System.Windows.Forms.ComboBox()
        Me.tabRemote = New System.Windows.Forms.TabPage()
        Me.lnkRemote_SelectAll = New System.Windows.Forms.LinkLabel()
        Me.btnRemote_Delete = New System.Windows.Forms.Button()
        Me.lsvRemote = New System.Windows.Forms.ListView()
        Me.colId = New System.Windows.Forms.ColumnHeader()
        Me.colPeriod = New System.Windows.Forms.ColumnHeader()
        Me.colTitle = New System.Windows.Forms.ColumnHeader()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.rpbInvoicing = New RenbeTix.Controls.ReportButton()
        Me.tbs.SuspendLayout()
        Me.tabPayDate.SuspendLayout()
        Me.tabTax.SuspendLayout()
        Me.tabDeduction.SuspendLayout()
        Me.tabSummary.SuspendLayout()
        Me.tabCombined.SuspendLayout()
        Me.tabManagement.SuspendLayout()
        Me.tabLeave.SuspendLayout()
        Me.tabTime.SuspendLayout()
        Me.tabDepartment.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.tabStack.SuspendLayout()
        Me.tabRemote.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabPayDate)
        Me.tbs.Controls.Add(Me.tabTax)
        Me.tbs.Controls.Add(Me.tabDeduction)
        Me.tbs.Controls.Add(Me.tabSummary)
        Me.tbs.Controls.Add(Me.tabCombined)
        Me.tbs.Controls.Add(Me.tabManagement)
        Me.tbs.Controls.Add(Me.tabLeave)
        Me.tbs.Controls.Add(Me.tabTime)
        Me.tbs.Controls.Add(Me.tabDepartment)
        Me.tbs.Controls.Add(Me.tabOther)
        Me.tbs.Controls.Add(Me.tabStack)
        Me.tbs.Controls.Add(Me.tabRemote)
        Me.tbs.Location = New System.Drawing.Point(12, 4)
        Me.tbs.Multiline = True
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(700, 412)
        Me.tbs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tbs.TabIndex = 0
        '
        'tabPayDate
        '
        Me.tabPayDate.Controls.Add(Me.rpbPD_Overview)
        Me.tabPayDate.Controls.Add(Me.rpbPD_GeneralLedger_Dept)
        Me.tabPayDate.Controls.Add(Me.rpbPD_GeneralLedger)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Deposit)
        Me.tabPayDate.Controls.Add(Me.rpbPD_CheckRegister)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Summary)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Details)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Records)
        Me.tabPayDate.Controls.Add(Me.rpbPD_PayDates)
        Me.tabPayDate.Controls.Add(Me.rpbPD_Totals)
        Me.tabPayDate.Location = New System.Drawing.Point(4, 40)
        Me.tabPayDate.Name = "tabPayDate"
        Me.tabPayDate.Size = New System.Drawing.Size(692, 368)
        Me.tabPayDate.TabIndex = 0
        Me.tabPayDate.Text = "Pay Date Reports"
        Me.tabPayDate.UseVisualStyleBackColor = True
        '
        'rpbPD_Overview
        '
        Me.rpbPD_Overview.ButtonText = "Overview by Date..."
        Me.rpbPD_Overview.CanLayout = True
        Me.rpbPD_Overview.CanSetup = True
        Me.rpbPD_Overview.CaptionText = "Overview of payroll data by pay date."
        Me.rpbPD_Overview.Location = New System.Drawing.Point(352, 244)
        Me.rpbPD_Overview.Name = "rpbPD_Overview"
        Me.rpbPD_Overview.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Overview.TabIndex = 9
        '
        'rpbPD_GeneralLedger_Dept
        '
        Me.rpbPD_GeneralLedger_Dept.ButtonText = "GL by Dept/Job..."
        Me.rpbPD_GeneralLedger_Dept.CanLayout = True
        Me.rpbPD_GeneralLedger_Dept.CanSetup = True
        Me.rpbPD_GeneralLedger_Dept.CaptionText = "Generate a general ledger broken down by department or job."
        Me.rpbPD_GeneralLedger_Dept.Location = New System.Drawing.Point(8, 244)
        Me.rpbPD_GeneralLedger_Dept.Name = "rpbPD_GeneralLedger_Dept"
        Me.rpbPD_GeneralLedger_Dept.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_GeneralLedger_Dept.TabIndex = 4
        Me.rpbPD_GeneralLedger_Dept.Visible = False
        '
        'rpbPD_GeneralLedger
        '
        Me.rpbPD_GeneralLedger.ButtonText = "General Ledger..."
        Me.rpbPD_GeneralLedger.CanLayout = True
        Me.rpbPD_GeneralLedger.CanSetup = True
        Me.rpbPD_GeneralLedger.CaptionText = "Generate a general ledger with account numbers and debit/credit amounts."
        Me.rpbPD_GeneralLedger.Location = New System.Drawing.Point(8, 184)
        Me.rpbPD_GeneralLedger.Name = "rpbPD_GeneralLedger"
        Me.rpbPD_GeneralLedger.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_GeneralLedger.TabIndex = 3
        '
        'rpbPD_Deposit
        '
        Me.rpbPD_Deposit.ButtonText = "Deposit..."
        Me.rpbPD_Deposit.CanLayout = True
        Me.rpbPD_Deposit.CanSetup = False
        Me.rpbPD_Deposit.CaptionText = "Calculate the amount that must be deposited to cover a payroll."
        Me.rpbPD_Deposit.Location = New System.Drawing.Point(8, 124)
        Me.rpbPD_Deposit.Name = "rpbPD_Deposit"
        Me.rpbPD_Deposit.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Deposit.TabIndex = 2
        '
        'rpbPD_CheckRegister
        '
        Me.rpbPD_CheckRegister.ButtonText = "Check Register..."
        Me.rpbPD_CheckRegister.CanLayout = True
        Me.rpbPD_CheckRegister.CanSetup = True
        Me.rpbPD_CheckRegister.CaptionText = "Generate a complete check register."
        Me.rpbPD_CheckRegister.Location = New System.Drawing.Point(352, 184)
        Me.rpbPD_CheckRegister.Name = "rpbPD_CheckRegister"
        Me.rpbPD_CheckRegister.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_CheckRegister.TabIndex = 8
        '
        'rpbPD_Summary
        '
        Me.rpbPD_Summary.ButtonText = "Summary..."
        Me.rpbPD_Summary.CanLayout = True
        Me.rpbPD_Summary.CanSetup = True
        Me.rpbPD_Summary.CaptionText = "Summary of each employee's income, taxes, leave, and deductions."
        Me.rpbPD_Summary.Location = New System.Drawing.Point(352, 4)
        Me.rpbPD_Summary.Name = "rpbPD_Summary"
        Me.rpbPD_Summary.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Summary.TabIndex = 5
        '
        'rpbPD_Details
        '
        Me.rpbPD_Details.ButtonText = "Details..."
        Me.rpbPD_Details.CanLayout = True
        Me.rpbPD_Details.CanSetup = True
        Me.rpbPD_Details.CaptionText = "List details of a specific payroll record for an individual employee."
        Me.rpbPD_Details.Location = New System.Drawing.Point(352, 64)
        Me.rpbPD_Details.Name = "rpbPD_Details"
        Me.rpbPD_Details.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Details.TabIndex = 6
        '
        'rpbPD_Records
        '
        Me.rpbPD_Records.ButtonText = "Records..."
        Me.rpbPD_Records.CanLayout = True
        Me.rpbPD_Records.CanSetup = False
        Me.rpbPD_Records.CaptionText = "List payroll records for any period."
        Me.rpbPD_Records.Location = New System.Drawing.Point(352, 124)
        Me.rpbPD_Records.Name = "rpbPD_Records"
        Me.rpbPD_Records.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Records.TabIndex = 7
        '
        'rpbPD_PayDates
        '
        Me.rpbPD_PayDates.ButtonText = "Pay Dates"
        Me.rpbPD_PayDates.CanLayout = True
        Me.rpbPD_PayDates.CanSetup = False
        Me.rpbPD_PayDates.CaptionText = "List all dates with payroll records."
        Me.rpbPD_PayDates.Location = New System.Drawing.Point(8, 4)
        Me.rpbPD_PayDates.Name = "rpbPD_PayDates"
        Me.rpbPD_PayDates.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_PayDates.TabIndex = 0
        '
        'rpbPD_Totals
        '
        Me.rpbPD_Totals.ButtonText = "Totals..."
        Me.rpbPD_Totals.CanLayout = True
        Me.rpbPD_Totals.CanSetup = False
        Me.rpbPD_Totals.CaptionText = "Total hours, incomes, leave, taxes, deductions, and net pay."
        Me.rpbPD_Totals.Location = New System.Drawing.Point(8, 64)
        Me.rpbPD_Totals.Name = "rpbPD_Totals"
        Me.rpbPD_Totals.Size = New System.Drawing.Size(332, 64)
        Me.rpbPD_Totals.TabIndex = 1
        '
        'tabTax
        '
        Me.tabTax.Controls.Add(Me.rpbTX_Local)
        Me.tabTax.Controls.Add(Me.rpbTX_Aux)
        Me.tabTax.Controls.Add(Me.rpbTX_FormW3)
        Me.tabTax.Controls.Add(Me.rpbTX_FormW2)
        Me.tabTax.Controls.Add(Me.rpbTX_State)
        Me.tabTax.Controls.Add(Me.rpbTX_FUTA)
        Me.tabTax.Controls.Add(Me.rpbTX_Form941)
        Me.tabTax.Controls.Add(Me.rpbTX_LiabilityByTax)
        Me.tabTax.Controls.Add(Me.rpbTX_LiabilityByDeposit)
        Me.tabTax.Controls.Add(Me.rpbTX_Status)
        Me.tabTax.Location = New System.Drawing.Point(4, 40)
        Me.tabTax.Name = "tabTax"
        Me.tabTax.Size = New System.Drawing.Size(692, 368)
        Me.tabTax.TabIndex = 2
        Me.tabTax.Text = "Tax Reports"
        Me.tabTax.UseVisualStyleBackColor = True
        '
        'rpbTX_Local
        '
        Me.rpbTX_Local.ButtonText = "Local Tax Reports..."
        Me.rpbTX_Local.CanLayout = False
        Me.rpbTX_Local.CanSetup = False
        Me.rpbTX_Local.CaptionText = "Select a local tax report"
        Me.rpbTX_Local.Location = New System.Drawing.Point(8, 244)
        Me.rpbTX_Local.Name = "rpbTX_Local"
        Me.rpbTX_Local.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_Local.TabIndex = 4
        '
        'rpbTX_Aux
        '
        Me.rpbTX_Aux.ButtonText = "Auxiliary Reports"
        Me.rpbTX_Aux.CanLayout = False
        Me.rpbTX_Aux.CanSetup = False
        Me.rpbTX_Aux.CaptionText = "Additional and special use tax reports."
        Me.rpbTX_Aux.Location = New System.Drawing.Point(352, 304)
        Me.rpbTX_Aux.Name = "rpbTX_Aux"
        Me.rpbTX_Aux.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_Aux.TabIndex = 9
        '
        'rpbTX_FormW3
        '
        Me.rpbTX_FormW3.ButtonText = "Forms W-3"
        Me.rpbTX_FormW3.CanLayout = True
        Me.rpbTX_FormW3.CanSetup = True
        Me.rpbTX_FormW3.CaptionText = "Form W-3: Transmittal of Wage and Tax Statements."
        Me.rpbTX_FormW3.Location = New System.Drawing.Point(352, 184)
        Me.rpbTX_FormW3.Name = "rpbTX_FormW3"
        Me.rpbTX_FormW3.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_FormW3.TabIndex = 8
        '
        'rpbTX_FormW2
        '
        Me.rpbTX_FormW2.ButtonText = "Forms W-2..."
        Me.rpbTX_FormW2.CanLayout = True
        Me.rpbTX_FormW2.CanSetup = False
        Me.rpbTX_FormW2.CaptionText = "Forms W-2: Wage and Tax Statement."
        Me.rpbTX_FormW2.Location = New System.Drawing.Point(352, 124)
        Me.rpbTX_FormW2.Name = "rpbTX_FormW2"
        Me.rpbTX_FormW2.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_FormW2.TabIndex = 7
        '
        'rpbTX_State
        '
        Me.rpbTX_State.ButtonText = "State Tax Reports..."
        Me.rpbTX_State.CanLayout = False
        Me.rpbTX_State.CanSetup = False
        Me.rpbTX_State.CaptionText = "Select a state tax report"
        Me.rpbTX_State.Location = New System.Drawing.Point(8, 184)
        Me.rpbTX_State.Name = "rpbTX_State"
        Me.rpbTX_State.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_State.TabIndex = 3
        '
        'rpbTX_FUTA
        '
        Me.rpbTX_FUTA.ButtonText = "FUTA Reports..."
        Me.rpbTX_FUTA.CanLayout = False
        Me.rpbTX_FUTA.CanSetup = False
        Me.rpbTX_FUTA.CaptionText = "Employer's Annual Federal Unemployment (FUTA) reports."
        Me.rpbTX_FUTA.Location = New System.Drawing.Point(352, 4)
        Me.rpbTX_FUTA.Name = "rpbTX_FUTA"
        Me.rpbTX_FUTA.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_FUTA.TabIndex = 5
        '
        'rpbTX_Form941
        '
        Me.rpbTX_Form941.ButtonText = ""
        Me.rpbTX_Form941.CanLayout = True
        Me.rpbTX_Form941.CanSetup = True
        Me.rpbTX_Form941.CaptionText = ""
        Me.rpbTX_Form941.Location = New System.Drawing.Point(352, 64)
        Me.rpbTX_Form941.Name = "rpbTX_Form941"
        Me.rpbTX_Form941.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_Form941.TabIndex = 6
        '
        'rpbTX_LiabilityByTax
        '
        Me.rpbTX_LiabilityByTax.ButtonText = "By Tax..."
        Me.rpbTX_LiabilityByTax.CanLayout = True
        Me.rpbTX_LiabilityByTax.CanSetup = True
        Me.rpbTX_LiabilityByTax.CaptionText = "Display the tax liability for each tax for any period."
        Me.rpbTX_LiabilityByTax.Location = New System.Drawing.Point(8, 124)
        Me.rpbTX_LiabilityByTax.Name = "rpbTX_LiabilityByTax"
        Me.rpbTX_LiabilityByTax.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_LiabilityByTax.TabIndex = 2
        '
        'rpbTX_LiabilityByDeposit
        '
        Me.rpbTX_LiabilityByDeposit.ButtonText = "By Deposit..."
        Me.rpbTX_LiabilityByDeposit.CanLayout = True
        Me.rpbTX_LiabilityByDeposit.CanSetup = True
        Me.rpbTX_LiabilityByDeposit.CaptionText = "Display the tax liability for each deposit type for any period."
        Me.rpbTX_LiabilityByDeposit.Location = New System.Drawing.Point(8, 64)
        Me.rpbTX_LiabilityByDeposit.Name = "rpbTX_LiabilityByDeposit"
        Me.rpbTX_LiabilityByDeposit.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_LiabilityByDeposit.TabIndex = 1
        '
        'rpbTX_Status
        '
        Me.rpbTX_Status.ButtonText = "Status"
        Me.rpbTX_Status.CanLayout = True
        Me.rpbTX_Status.CanSetup = False
        Me.rpbTX_Status.CaptionText = "Display the quarterly and annual status of all taxes and deposits."
        Me.rpbTX_Status.Location = New System.Drawing.Point(8, 4)
        Me.rpbTX_Status.Name = "rpbTX_Status"
        Me.rpbTX_Status.Size = New System.Drawing.Size(332, 64)
        Me.rpbTX_Status.TabIndex = 0
        '
        'tabDeduction
        '
        Me.tabDeduction.Controls.Add(Me.rpbDN_Retirement)
        Me.tabDeduction.Controls.Add(Me.rpbDN_LiabilityByDed)
        Me.tabDeduction.Controls.Add(Me.rpbDN_LiabilityByDeposit)
        Me.tabDeduction.Controls.Add(Me.rpbDN_Status)
        Me.tabDeduction.Location = New System.Drawing.Point(4, 40)
        Me.tabDeduction.Name = "tabDeduction"
        Me.tabDeduction.Size = New System.Drawing.Size(692, 368)
        Me.tabDeduction.TabIndex = 10
        Me.tabDeduction.Text = "Deduction Reports"
        Me.tabDeduction.UseVisualStyleBackColor = True
        '
        'rpbDN_Retirement
        '
        Me.rpbDN_Retirement.ButtonText = "Retirement..."
        Me.rpbDN_Retirement.CanLayout = True
        Me.rpbDN_Retirement.CanSetup = True
        Me.rpbDN_Retirement.CaptionText = "Summary of retirement plan contributions."
        Me.rpbDN_Retirement.Location = New System.Drawing.Point(352, 4)
        Me.rpbDN_Retirement.Name = "rpbDN_Retirement"
        Me.rpbDN_Retirement.Size = New System.Drawing.Size(332, 64)
        Me.rpbDN_Retirement.TabIndex = 3
        '
        'rpbDN_LiabilityByDed
        '
        Me.rpbDN_LiabilityByDed.ButtonText = "By Deduction..."
        Me.rpbDN_LiabilityByDed.CanLayout = True
        Me.rpbDN_LiabilityByDed.CanSetup = True
        Me.rpbDN_LiabilityByDed.CaptionText = "Display the deduction liability for each deduction for any period."
        Me.rpbDN_LiabilityByDed.Location = New System.Drawing.Point(8, 124)
        Me.rpbDN_LiabilityByDed.Name = "rpbDN_LiabilityByDed"
        Me.rpbDN_LiabilityByDed.Size = New System.Drawing.Size(332, 64)
        Me.rpbDN_LiabilityByDed.TabIndex = 2
        '
        'rpbDN_LiabilityByDeposit
        '
        Me.rpbDN_LiabilityByDeposit.ButtonText = "By Payment..."
        Me.rpbDN_LiabilityByDeposit.CanLayout = True
        Me.rpbDN_LiabilityByDeposit.CanSetup = True
        Me.rpbDN_LiabilityByDeposit.CaptionText = "Display the deduction liability for each payment type for any period."
        Me.rpbDN_LiabilityByDeposit.Location = New System.Drawing.Point(8, 64)
        Me.rpbDN_LiabilityByDeposit.Name = "rpbDN_LiabilityByDeposit"
        Me.rpbDN_LiabilityByDeposit.Size = New System.Drawing.Size(332, 64)
        Me.rpbDN_LiabilityByDeposit.TabIndex = 1
        '
        'rpbDN_Status
        '
        Me.rpbDN_Status.ButtonText = "Status..."
        Me.rpbDN_Status.CanLayout = True
        Me.rpbDN_Status.CanSetup = False
        Me.rpbDN_Status.CaptionText = "Display the quarterly and annual status of deductions and deposits."
        Me.rpbDN_Status.Location = New System.Drawing.Point(8, 4)
        Me.rpbDN_Status.Name = "rpbDN_Status"
        Me.rpbDN_Status.Size = New System.Drawing.Size(332, 64)
        Me.rpbDN_Status.TabIndex = 0
        '
        'tabSummary
        '
        Me.tabSummary.Controls.Add(Me.lblSM)
        Me.tabSummary.Controls.Add(Me.rpbSM_User5)
        Me.tabSummary.Controls.Add(Me.rpbSM_User4)
        Me.tabSummary.Controls.Add(Me.rpbSM_User3)
        Me.tabSummary.Controls.Add(Me.rpbSM_User2)
        Me.tabSummary.Controls.Add(Me.rpbSM_User1)
        Me.tabSummary.Controls.Add(Me.rpbSM_User0)
        Me.tabSummary.Controls.Add(Me.rpbSM_ByEmployee1)
        Me.tabSummary.Controls.Add(Me.rpbSM_ByEmployee0)
        Me.tabSummary.Controls.Add(Me.rpbSM_TaxDed)
        Me.tabSummary.Controls.Add(Me.rpbSM_Income)
        Me.tabSummary.Controls.Add(Me.rpbSM_Overview)
        Me.tabSummary.Location = New System.Drawing.Point(4, 40)
        Me.tabSummary.Name = "tabSummary"
        Me.tabSummary.Size = New System.Drawing.Size(692, 368)
        Me.tabSummary.TabIndex = 3
        Me.tabSummary.Text = "Summary Reports"
        Me.tabSummary.UseVisualStyleBackColor = True
        '
        'lblSM
        '
        Me.lblSM.Location = New System.Drawing.Point(8, 232)
        Me.lblSM.Name = "lblSM"
        Me.lblSM.Size = New System.Drawing.Size(332, 12)
        Me.lblSM.TabIndex = 3
        Me.lblSM.Text = "Individual Employee Summary Reports"
        Me.lblSM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rpbSM_User5
        '
        Me.rpbSM_User5.ButtonText = "User Six..."
        Me.rpbSM_User5.CanLayout = True
        Me.rpbSM_User5.CanSetup = True
        Me.rpbSM_User5.CaptionText = "User-defined summary report."
        Me.rpbSM_User5.Location = New System.Drawing.Point(352, 304)
        Me.rpbSM_User5.Name = "rpbSM_User5"
        Me.rpbSM_User5.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User5.TabIndex = 11
        '
        'rpbSM_User4
        '
        Me.rpbSM_User4.ButtonText = "User Five..."
        Me.rpbSM_User4.CanLayout = True
        Me.rpbSM_User4.CanSetup = True
        Me.rpbSM_User4.CaptionText = "User-defined summary report."
        Me.rpbSM_User4.Location = New System.Drawing.Point(352, 244)
        Me.rpbSM_User4.Name = "rpbSM_User4"
        Me.rpbSM_User4.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User4.TabIndex = 10
        '
        'rpbSM_User3
        '
        Me.rpbSM_User3.ButtonText = "User Four..."
        Me.rpbSM_User3.CanLayout = True
        Me.rpbSM_User3.CanSetup = True
        Me.rpbSM_User3.CaptionText = "User-defined summary report."
        Me.rpbSM_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbSM_User3.Name = "rpbSM_User3"
        Me.rpbSM_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User3.TabIndex = 9
        '
        'rpbSM_User2
        '
        Me.rpbSM_User2.ButtonText = "User Three..."
        Me.rpbSM_User2.CanLayout = True
        Me.rpbSM_User2.CanSetup = True
        Me.rpbSM_User2.CaptionText = "User-defined summary report."
        Me.rpbSM_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbSM_User2.Name = "rpbSM_User2"
        Me.rpbSM_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User2.TabIndex = 8
        '
        'rpbSM_User1
        '
        Me.rpbSM_User1.ButtonText = "User Two..."
        Me.rpbSM_User1.CanLayout = True
        Me.rpbSM_User1.CanSetup = True
        Me.rpbSM_User1.CaptionText = "User-defined summary report."
        Me.rpbSM_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbSM_User1.Name = "rpbSM_User1"
        Me.rpbSM_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User1.TabIndex = 7
        '
        'rpbSM_User0
        '
        Me.rpbSM_User0.ButtonText = "User One..."
        Me.rpbSM_User0.CanLayout = True
        Me.rpbSM_User0.CanSetup = True
        Me.rpbSM_User0.CaptionText = "User-defined summary report."
        Me.rpbSM_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbSM_User0.Name = "rpbSM_User0"
        Me.rpbSM_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_User0.TabIndex = 6
        '
        'rpbSM_ByEmployee1
        '
        Me.rpbSM_ByEmployee1.ButtonText = "By Employee..."
        Me.rpbSM_ByEmployee1.CanLayout = True
        Me.rpbSM_ByEmployee1.CanSetup = True
        Me.rpbSM_ByEmployee1.CaptionText = "Summary of an individual employee's payroll records."
        Me.rpbSM_ByEmployee1.Location = New System.Drawing.Point(8, 304)
        Me.rpbSM_ByEmployee1.Name = "rpbSM_ByEmployee1"
        Me.rpbSM_ByEmployee1.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_ByEmployee1.TabIndex = 5
        '
        'rpbSM_ByEmployee0
        '
        Me.rpbSM_ByEmployee0.ButtonText = "By Employee..."
        Me.rpbSM_ByEmployee0.CanLayout = True
        Me.rpbSM_ByEmployee0.CanSetup = True
        Me.rpbSM_ByEmployee0.CaptionText = "Summary of an individual employee's payroll records."
        Me.rpbSM_ByEmployee0.Location = New System.Drawing.Point(8, 244)
        Me.rpbSM_ByEmployee0.Name = "rpbSM_ByEmployee0"
        Me.rpbSM_ByEmployee0.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_ByEmployee0.TabIndex = 4
        '
        'rpbSM_TaxDed
        '
        Me.rpbSM_TaxDed.ButtonText = "Tax/Deduction..."
        Me.rpbSM_TaxDed.CanLayout = True
        Me.rpbSM_TaxDed.CanSetup = True
        Me.rpbSM_TaxDed.CaptionText = "Summary of each employee's taxes and deductions..."
        Me.rpbSM_TaxDed.Location = New System.Drawing.Point(8, 124)
        Me.rpbSM_TaxDed.Name = "rpbSM_TaxDed"
        Me.rpbSM_TaxDed.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_TaxDed.TabIndex = 2
        '
        'rpbSM_Income
        '
        Me.rpbSM_Income.ButtonText = "Income..."
        Me.rpbSM_Income.CanLayout = True
        Me.rpbSM_Income.CanSetup = True
        Me.rpbSM_Income.CaptionText = "Summary of each employee's incomes."
        Me.rpbSM_Income.Location = New System.Drawing.Point(8, 64)
        Me.rpbSM_Income.Name = "rpbSM_Income"
        Me.rpbSM_Income.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_Income.TabIndex = 1
        '
        'rpbSM_Overview
        '
        Me.rpbSM_Overview.ButtonText = "Overview..."
        Me.rpbSM_Overview.CanLayout = True
        Me.rpbSM_Overview.CanSetup = True
        Me.rpbSM_Overview.CaptionText = "Overview of each employee's income, taxes, leave, and deductions."
        Me.rpbSM_Overview.Location = New System.Drawing.Point(8, 4)
        Me.rpbSM_Overview.Name = "rpbSM_Overview"
        Me.rpbSM_Overview.Size = New System.Drawing.Size(332, 64)
        Me.rpbSM_Overview.TabIndex = 0
        '
        'tabCombined
        '
        Me.tabCombined.Controls.Add(Me.rpbCM_User5)
        Me.tabCombined.Controls.Add(Me.rpbCM_User4)
        Me.tabCombined.Controls.Add(Me.rpbCM_User3)
        Me.tabCombined.Controls.Add(Me.rpbCM_User2)
        Me.tabCombined.Controls.Add(Me.rpbCM_User1)
        Me.tabCombined.Controls.Add(Me.rpbCM_User0)
        Me.tabCombined.Controls.Add(Me.rpbCM_TaxDed)
        Me.tabCombined.Controls.Add(Me.rpbCM_Income)
        Me.tabCombined.Controls.Add(Me.rpbCM_Overview)
        Me.tabCombined.Location = New System.Drawing.Point(4, 40)
        Me.tabCombined.Name = "tabCombined"
        Me.tabCombined.Size = New System.Drawing.Size(692, 368)
        Me.tabCombined.TabIndex = 5
        Me.tabCombined.Text = "Combined Reports"
        Me.tabCombined.UseVisualStyleBackColor = True
        '
        'rpbCM_User5
        '
        Me.rpbCM_User5.ButtonText = "User Six..."
        Me.rpbCM_User5.CanLayout = True
        Me.rpbCM_User5.CanSetup = True
        Me.rpbCM_User5.CaptionText = "User-defined combined report."
        Me.rpbCM_User5.Location = New System.Drawing.Point(352, 304)
        Me.rpbCM_User5.Name = "rpbCM_User5"
        Me.rpbCM_User5.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User5.TabIndex = 8
        '
        'rpbCM_User4
        '
        Me.rpbCM_User4.ButtonText = "User Five..."
        Me.rpbCM_User4.CanLayout = True
        Me.rpbCM_User4.CanSetup = True
        Me.rpbCM_User4.CaptionText = "User-defined combined report."
        Me.rpbCM_User4.Location = New System.Drawing.Point(352, 244)
        Me.rpbCM_User4.Name = "rpbCM_User4"
        Me.rpbCM_User4.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User4.TabIndex = 7
        '
        'rpbCM_User3
        '
        Me.rpbCM_User3.ButtonText = "User Four..."
        Me.rpbCM_User3.CanLayout = True
        Me.rpbCM_User3.CanSetup = True
        Me.rpbCM_User3.CaptionText = "User-defined combined report."
        Me.rpbCM_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbCM_User3.Name = "rpbCM_User3"
        Me.rpbCM_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User3.TabIndex = 6
        '
        'rpbCM_User2
        '
        Me.rpbCM_User2.ButtonText = "User Three..."
        Me.rpbCM_User2.CanLayout = True
        Me.rpbCM_User2.CanSetup = True
        Me.rpbCM_User2.CaptionText = "User-defined combined report."
        Me.rpbCM_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbCM_User2.Name = "rpbCM_User2"
        Me.rpbCM_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User2.TabIndex = 5
        '
        'rpbCM_User1
        '
        Me.rpbCM_User1.ButtonText = "User Two..."
        Me.rpbCM_User1.CanLayout = True
        Me.rpbCM_User1.CanSetup = True
        Me.rpbCM_User1.CaptionText = "User-defined combined report."
        Me.rpbCM_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbCM_User1.Name = "rpbCM_User1"
        Me.rpbCM_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User1.TabIndex = 4
        '
        'rpbCM_User0
        '
        Me.rpbCM_User0.ButtonText = "User One..."
        Me.rpbCM_User0.CanLayout = True
        Me.rpbCM_User0.CanSetup = True
        Me.rpbCM_User0.CaptionText = "User-defined combined report."
        Me.rpbCM_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbCM_User0.Name = "rpbCM_User0"
        Me.rpbCM_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_User0.TabIndex = 3
        '
        'rpbCM_TaxDed
        '
        Me.rpbCM_TaxDed.ButtonText = "Tax/Deduction..."
        Me.rpbCM_TaxDed.CanLayout = True
        Me.rpbCM_TaxDed.CanSetup = True
        Me.rpbCM_TaxDed.CaptionText = "Combined report of each employee's taxes and deductions..."
        Me.rpbCM_TaxDed.Location = New System.Drawing.Point(8, 124)
        Me.rpbCM_TaxDed.Name = "rpbCM_TaxDed"
        Me.rpbCM_TaxDed.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_TaxDed.TabIndex = 2
        '
        'rpbCM_Income
        '
        Me.rpbCM_Income.ButtonText = "Income..."
        Me.rpbCM_Income.CanLayout = True
        Me.rpbCM_Income.CanSetup = True
        Me.rpbCM_Income.CaptionText = "Combined report of each employee's incomes."
        Me.rpbCM_Income.Location = New System.Drawing.Point(8, 64)
        Me.rpbCM_Income.Name = "rpbCM_Income"
        Me.rpbCM_Income.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_Income.TabIndex = 1
        '
        'rpbCM_Overview
        '
        Me.rpbCM_Overview.ButtonText = "Overview..."
        Me.rpbCM_Overview.CanLayout = True
        Me.rpbCM_Overview.CanSetup = True
        Me.rpbCM_Overview.CaptionText = "Combined report of each employee's income, taxes, leave, and deductions."
        Me.rpbCM_Overview.Location = New System.Drawing.Point(8, 4)
        Me.rpbCM_Overview.Name = "rpbCM_Overview"
        Me.rpbCM_Overview.Size = New System.Drawing.Size(332, 64)
        Me.rpbCM_Overview.TabIndex = 0
        '
        'tabManagement
        '
        Me.tabManagement.Controls.Add(Me.rpbMN_Education)
        Me.tabManagement.Controls.Add(Me.rpbMN_User5)
        Me.tabManagement.Controls.Add(Me.rpbMN_User4)
        Me.tabManagement.Controls.Add(Me.rpbMN_User3)
        Me.tabManagement.Controls.Add(Me.rpbMN_User2)
        Me.tabManagement.Controls.Add(Me.rpbMN_User1)
        Me.tabManagement.Controls.Add(Me.rpbMN_User0)
        Me.tabManagement.Controls.Add(Me.rpbMN_Terminated)
        Me.tabManagement.Controls.Add(Me.rpbMN_NewHire)
        Me.tabManagement.Controls.Add(Me.rpbMN_LastRaise)
        Me.tabManagement.Controls.Add(Me.rpbMN_BirthdayList)
        Me.tabManagement.Controls.Add(Me.rpbMN_AddressList)
        Me.tabManagement.Location = New System.Drawing.Point(4, 40)
        Me.tabManagement.Name = "tabManagement"
        Me.tabManagement.Size = New System.Drawing.Size(692, 368)
        Me.tabManagement.TabIndex = 4
        Me.tabManagement.Text = "Management Reports"
        Me.tabManagement.UseVisualStyleBackColor = True
        '
        'rpbMN_Education
        '
        Me.rpbMN_Education.ButtonText = "Education && Training"
        Me.rpbMN_Education.CanLayout = True
        Me.rpbMN_Education.CanSetup = True
        Me.rpbMN_Education.CaptionText = "List employees with education and training data."
        Me.rpbMN_Education.Location = New System.Drawing.Point(8, 184)
        Me.rpbMN_Education.Name = "rpbMN_Education"
        Me.rpbMN_Education.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_Education.TabIndex = 3
        Me.rpbMN_Education.Visible = False
        '
        'rpbMN_User5
        '
        Me.rpbMN_User5.ButtonText = "User Six"
        Me.rpbMN_User5.CanLayout = True
        Me.rpbMN_User5.CanSetup = True
        Me.rpbMN_User5.CaptionText = "User-defined management report."
        Me.rpbMN_User5.Location = New System.Drawing.Point(352, 304)
        Me.rpbMN_User5.Name = "rpbMN_User5"
        Me.rpbMN_User5.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User5.TabIndex = 11
        '
        'rpbMN_User4
        '
        Me.rpbMN_User4.ButtonText = "User Five"
        Me.rpbMN_User4.CanLayout = True
        Me.rpbMN_User4.CanSetup = True
        Me.rpbMN_User4.CaptionText = "User-defined management report."
        Me.rpbMN_User4.Location = New System.Drawing.Point(352, 244)
        Me.rpbMN_User4.Name = "rpbMN_User4"
        Me.rpbMN_User4.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User4.TabIndex = 10
        '
        'rpbMN_User3
        '
        Me.rpbMN_User3.ButtonText = "User Four"
        Me.rpbMN_User3.CanLayout = True
        Me.rpbMN_User3.CanSetup = True
        Me.rpbMN_User3.CaptionText = "User-defined management report."
        Me.rpbMN_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbMN_User3.Name = "rpbMN_User3"
        Me.rpbMN_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User3.TabIndex = 9
        '
        'rpbMN_User2
        '
        Me.rpbMN_User2.ButtonText = "User Three"
        Me.rpbMN_User2.CanLayout = True
        Me.rpbMN_User2.CanSetup = True
        Me.rpbMN_User2.CaptionText = "User-defined management report."
        Me.rpbMN_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbMN_User2.Name = "rpbMN_User2"
        Me.rpbMN_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User2.TabIndex = 8
        '
        'rpbMN_User1
        '
        Me.rpbMN_User1.ButtonText = "User Two"
        Me.rpbMN_User1.CanLayout = True
        Me.rpbMN_User1.CanSetup = True
        Me.rpbMN_User1.CaptionText = "User-defined management report."
        Me.rpbMN_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbMN_User1.Name = "rpbMN_User1"
        Me.rpbMN_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User1.TabIndex = 7
        '
        'rpbMN_User0
        '
        Me.rpbMN_User0.ButtonText = "User One"
        Me.rpbMN_User0.CanLayout = True
        Me.rpbMN_User0.CanSetup = True
        Me.rpbMN_User0.CaptionText = "User-defined management report."
        Me.rpbMN_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbMN_User0.Name = "rpbMN_User0"
        Me.rpbMN_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_User0.TabIndex = 6
        '
        'rpbMN_Terminated
        '
        Me.rpbMN_Terminated.ButtonText = "Terminated"
        Me.rpbMN_Terminated.CanLayout = True
        Me.rpbMN_Terminated.CanSetup = True
        Me.rpbMN_Terminated.CaptionText = "List former employees with their termination date."
        Me.rpbMN_Terminated.Location = New System.Drawing.Point(8, 304)
        Me.rpbMN_Terminated.Name = "rpbMN_Terminated"
        Me.rpbMN_Terminated.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_Terminated.TabIndex = 5
        '
        'rpbMN_NewHire
        '
        Me.rpbMN_NewHire.ButtonText = "New Hire..."
        Me.rpbMN_NewHire.CanLayout = True
        Me.rpbMN_NewHire.CanSetup = True
        Me.rpbMN_NewHire.CaptionText = "List employees hired between specific dates."
        Me.rpbMN_NewHire.Location = New System.Drawing.Point(8, 244)
        Me.rpbMN_NewHire.Name = "rpbMN_NewHire"
        Me.rpbMN_NewHire.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_NewHire.TabIndex = 4
        '
        'rpbMN_LastRaise
        '
        Me.rpbMN_LastRaise.ButtonText = "Last Raise"
        Me.rpbMN_LastRaise.CanLayout = True
        Me.rpbMN_LastRaise.CanSetup = False
        Me.rpbMN_LastRaise.CaptionText = "List employees with the dates of their last raise."
        Me.rpbMN_LastRaise.Location = New System.Drawing.Point(8, 124)
        Me.rpbMN_LastRaise.Name = "rpbMN_LastRaise"
        Me.rpbMN_LastRaise.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_LastRaise.TabIndex = 2
        '
        'rpbMN_BirthdayList
        '
        Me.rpbMN_BirthdayList.ButtonText = "Birthdays"
        Me.rpbMN_BirthdayList.CanLayout = True
        Me.rpbMN_BirthdayList.CanSetup = False
        Me.rpbMN_BirthdayList.CaptionText = "List each employee's name with their birthday and age."
        Me.rpbMN_BirthdayList.Location = New System.Drawing.Point(8, 64)
        Me.rpbMN_BirthdayList.Name = "rpbMN_BirthdayList"
        Me.rpbMN_BirthdayList.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_BirthdayList.TabIndex = 1
        '
        'rpbMN_AddressList
        '
        Me.rpbMN_AddressList.ButtonText = "Address List"
        Me.rpbMN_AddressList.CanLayout = True
        Me.rpbMN_AddressList.CanSetup = False
        Me.rpbMN_AddressList.CaptionText = "List each employee's name and address."
        Me.rpbMN_AddressList.Location = New System.Drawing.Point(8, 4)
        Me.rpbMN_AddressList.Name = "rpbMN_AddressList"
        Me.rpbMN_AddressList.Size = New System.Drawing.Size(332, 64)
        Me.rpbMN_AddressList.TabIndex = 0
        '
        'tabLeave
        '
        Me.tabLeave.Controls.Add(Me.rpbLV_Balances)
        Me.tabLeave.Controls.Add(Me.rpbLV_Details)
        Me.tabLeave.Controls.Add(Me.rpbLV_Summaries)
        Me.tabLeave.Location = New System.Drawing.Point(4, 40)
        Me.tabLeave.Name = "tabLeave"
        Me.tabLeave.Size = New System.Drawing.Size(692, 368)
        Me.tabLeave.TabIndex = 6
        Me.tabLeave.Text = "Leave Reports"
        Me.tabLeave.UseVisualStyleBackColor = True
        '
        'rpbLV_Balances
        '
        Me.rpbLV_Balances.ButtonText = "Leave Balances"
        Me.rpbLV_Balances.CanLayout = True
        Me.rpbLV_Balances.CanSetup = True
        Me.rpbLV_Balances.CaptionText = "Leave balances for multiple leave types for all employees."
        Me.rpbLV_Balances.Location = New System.Drawing.Point(8, 64)
        Me.rpbLV_Balances.Name = "rpbLV_Balances"
        Me.rpbLV_Balances.Size = New System.Drawing.Size(332, 64)
        Me.rpbLV_Balances.TabIndex = 1
        '
        'rpbLV_Details
        '
        Me.rpbLV_Details.ButtonText = "Leave Details..."
        Me.rpbLV_Details.CanLayout = True
        Me.rpbLV_Details.CanSetup = True
        Me.rpbLV_Details.CaptionText = "Leave details for individual employees."
        Me.rpbLV_Details.Location = New System.Drawing.Point(8, 124)
        Me.rpbLV_Details.Name = "rpbLV_Details"
        Me.rpbLV_Details.Size = New System.Drawing.Size(332, 64)
        Me.rpbLV_Details.TabIndex = 2
        '
        'rpbLV_Summaries
        '
        Me.rpbLV_Summaries.ButtonText = "Leave Summaries..."
        Me.rpbLV_Summaries.CanLayout = False
        Me.rpbLV_Summaries.CanSetup = False
        Me.rpbLV_Summaries.CaptionText = "Status summary of each type of leave for all employees."
        Me.rpbLV_Summaries.Location = New System.Drawing.Point(8, 4)
        Me.rpbLV_Summaries.Name = "rpbLV_Summaries"
        Me.rpbLV_Summaries.Size = New System.Drawing.Size(332, 64)
        Me.rpbLV_Summaries.TabIndex = 0
        '
        'tabTime
        '
        Me.tabTime.Controls.Add(Me.rpbTM_CertifiedPayroll)
        Me.tabTime.Controls.Add(Me.rpbTM_Summary)
        Me.tabTime.Controls.Add(Me.rpbTM_EmployeeDetail)
        Me.tabTime.Controls.Add(Me.rpbTM_DailyDetail)
        Me.tabTime.Controls.Add(Me.rpbTM_Dates)
        Me.tabTime.Location = New System.Drawing.Point(4, 40)
        Me.tabTime.Name = "tabTime"
        Me.tabTime.Size = New System.Drawing.Size(692, 368)
        Me.tabTime.TabIndex = 11
        Me.tabTime.Text = "Timesheet Reports"
        Me.tabTime.UseVisualStyleBackColor = True
        '
        'rpbTM_CertifiedPayroll
        '
        Me.rpbTM_CertifiedPayroll.ButtonText = "Certified Payroll..."
        Me.rpbTM_CertifiedPayroll.CanLayout = True
        Me.rpbTM_CertifiedPayroll.CanSetup = False
        Me.rpbTM_CertifiedPayroll.CaptionText = "Generate a Form WH-347 Certified Payroll Report."
        Me.rpbTM_CertifiedPayroll.Location = New System.Drawing.Point(352, 4)
        Me.rpbTM_CertifiedPayroll.Name = "rpbTM_CertifiedPayroll"
        Me.rpbTM_CertifiedPayroll.Size = New System.Drawing.Size(332, 64)
        Me.rpbTM_CertifiedPayroll.TabIndex = 5
        Me.rpbTM_CertifiedPayroll.Visible = False
        '
        'rpbTM_Summary
        '
        Me.rpbTM_Summary.ButtonText = "Summary..."
        Me.rpbTM_Summary.CanLayout = True
        Me.rpbTM_Summary.CanSetup = True
        Me.rpbTM_Summary.CaptionText = "List total hours entered for each employee."
        Me.rpbTM_Summary.Location = New System.Drawing.Point(8, 184)
        Me.rpbTM_Summary.Name = "rpbTM_Summary"
        Me.rpbTM_Summary.Size = New System.Drawing.Size(332, 64)
        Me.rpbTM_Summary.TabIndex = 4
        '
        'rpbTM_EmployeeDetail
        '
        Me.rpbTM_EmployeeDetail.ButtonText = "By Employee..."
        Me.rpbTM_EmployeeDetail.CanLayout = True
        Me.rpbTM_EmployeeDetail.CanSetup = True
        Me.rpbTM_EmployeeDetail.CaptionText = "List timesheet data for a single employee."
        Me.rpbTM_EmployeeDetail.Location = New System.Drawing.Point(8, 124)
        Me.rpbTM_EmployeeDetail.Name = "rpbTM_EmployeeDetail"
        Me.rpbTM_EmployeeDetail.Size = New System.Drawing.Size(332, 64)
        Me.rpbTM_EmployeeDetail.TabIndex = 3
        '
        'rpbTM_DailyDetail
        '
        Me.rpbTM_DailyDetail.ButtonText = "Daily Detail..."
        Me.rpbTM_DailyDetail.CanLayout = True
        Me.rpbTM_DailyDetail.CanSetup = True
        Me.rpbTM_DailyDetail.CaptionText = "List all timesheet data for an individual date."
        Me.rpbTM_DailyDetail.Location = New System.Drawing.Point(8, 64)
        Me.rpbTM_DailyDetail.Name = "rpbTM_DailyDetail"
        Me.rpbTM_DailyDetail.Size = New System.Drawing.Size(332, 64)
        Me.rpbTM_DailyDetail.TabIndex = 2
        '
        'rpbTM_Dates
        '
        Me.rpbTM_Dates.ButtonText = "Dates"
        Me.rpbTM_Dates.CanLayout = True
        Me.rpbTM_Dates.CanSetup = False
        Me.rpbTM_Dates.CaptionText = "List all dates with timesheet records."
        Me.rpbTM_Dates.Location = New System.Drawing.Point(8, 4)
        Me.rpbTM_Dates.Name = "rpbTM_Dates"
        Me.rpbTM_Dates.Size = New System.Drawing.Size(332, 64)
        Me.rpbTM_Dates.TabIndex = 1
        '
        'tabDepartment
        '
        Me.tabDepartment.Controls.Add(Me.lblDP)
        Me.tabDepartment.Controls.Add(Me.rpbDP_Supplemental1)
        Me.tabDepartment.Controls.Add(Me.rpbDP_Supplemental0)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User5)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User4)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User3)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User2)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User1)
        Me.tabDepartment.Controls.Add(Me.rpbDP_User0)
        Me.tabDepartment.Controls.Add(Me.rpbDP_JobCodeOverview)
        Me.tabDepartment.Controls.Add(Me.rpbDP_DepartmentOverview)
        Me.tabDepartment.Location = New System.Drawing.Point(4, 40)
        Me.tabDepartment.Name = "tabDepartment"
        Me.tabDepartment.Size = New System.Drawing.Size(692, 368)
        Me.tabDepartment.TabIndex = 7
        Me.tabDepartment.Text = "Department/Job Costing Reports"
        Me.tabDepartment.UseVisualStyleBackColor = True
        '
        'lblDP
        '
        Me.lblDP.Location = New System.Drawing.Point(8, 232)
        Me.lblDP.Name = "lblDP"
        Me.lblDP.Size = New System.Drawing.Size(332, 12)
        Me.lblDP.TabIndex = 10
        Me.lblDP.Text = "Supplemental Department/Job Costing Reports"
        Me.lblDP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rpbDP_Supplemental1
        '
        Me.rpbDP_Supplemental1.ButtonText = "Supplemental..."
        Me.rpbDP_Supplemental1.CanLayout = True
        Me.rpbDP_Supplemental1.CanSetup = True
        Me.rpbDP_Supplemental1.CaptionText = "User defined department/job costing supplemental report."
        Me.rpbDP_Supplemental1.Location = New System.Drawing.Point(8, 304)
        Me.rpbDP_Supplemental1.Name = "rpbDP_Supplemental1"
        Me.rpbDP_Supplemental1.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_Supplemental1.TabIndex = 9
        '
        'rpbDP_Supplemental0
        '
        Me.rpbDP_Supplemental0.ButtonText = "Supplemental..."
        Me.rpbDP_Supplemental0.CanLayout = True
        Me.rpbDP_Supplemental0.CanSetup = True
        Me.rpbDP_Supplemental0.CaptionText = "User defined department/job costing supplemental report."
        Me.rpbDP_Supplemental0.Location = New System.Drawing.Point(8, 244)
        Me.rpbDP_Supplemental0.Name = "rpbDP_Supplemental0"
        Me.rpbDP_Supplemental0.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_Supplemental0.TabIndex = 8
        '
        'rpbDP_User5
        '
        Me.rpbDP_User5.ButtonText = "User Six..."
        Me.rpbDP_User5.CanLayout = True
        Me.rpbDP_User5.CanSetup = True
        Me.rpbDP_User5.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User5.Location = New System.Drawing.Point(352, 304)
        Me.rpbDP_User5.Name = "rpbDP_User5"
        Me.rpbDP_User5.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User5.TabIndex = 7
        '
        'rpbDP_User4
        '
        Me.rpbDP_User4.ButtonText = "User five..."
        Me.rpbDP_User4.CanLayout = True
        Me.rpbDP_User4.CanSetup = True
        Me.rpbDP_User4.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User4.Location = New System.Drawing.Point(352, 244)
        Me.rpbDP_User4.Name = "rpbDP_User4"
        Me.rpbDP_User4.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User4.TabIndex = 6
        '
        'rpbDP_User3
        '
        Me.rpbDP_User3.ButtonText = "User Four..."
        Me.rpbDP_User3.CanLayout = True
        Me.rpbDP_User3.CanSetup = True
        Me.rpbDP_User3.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User3.Location = New System.Drawing.Point(352, 184)
        Me.rpbDP_User3.Name = "rpbDP_User3"
        Me.rpbDP_User3.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User3.TabIndex = 5
        '
        'rpbDP_User2
        '
        Me.rpbDP_User2.ButtonText = "User Three..."
        Me.rpbDP_User2.CanLayout = True
        Me.rpbDP_User2.CanSetup = True
        Me.rpbDP_User2.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User2.Location = New System.Drawing.Point(352, 124)
        Me.rpbDP_User2.Name = "rpbDP_User2"
        Me.rpbDP_User2.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User2.TabIndex = 4
        '
        'rpbDP_User1
        '
        Me.rpbDP_User1.ButtonText = "User Two..."
        Me.rpbDP_User1.CanLayout = True
        Me.rpbDP_User1.CanSetup = True
        Me.rpbDP_User1.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User1.Location = New System.Drawing.Point(352, 64)
        Me.rpbDP_User1.Name = "rpbDP_User1"
        Me.rpbDP_User1.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User1.TabIndex = 3
        '
        'rpbDP_User0
        '
        Me.rpbDP_User0.ButtonText = "User One..."
        Me.rpbDP_User0.CanLayout = True
        Me.rpbDP_User0.CanSetup = True
        Me.rpbDP_User0.CaptionText = "User defined department/job costing report."
        Me.rpbDP_User0.Location = New System.Drawing.Point(352, 4)
        Me.rpbDP_User0.Name = "rpbDP_User0"
        Me.rpbDP_User0.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_User0.TabIndex = 2
        '
        'rpbDP_JobCodeOverview
        '
        Me.rpbDP_JobCodeOverview.ButtonText = "Job Overview..."
        Me.rpbDP_JobCodeOverview.CanLayout = True
        Me.rpbDP_JobCodeOverview.CanSetup = True
        Me.rpbDP_JobCodeOverview.CaptionText = "Overview of payroll data broken out by job code."
        Me.rpbDP_JobCodeOverview.Location = New System.Drawing.Point(8, 64)
        Me.rpbDP_JobCodeOverview.Name = "rpbDP_JobCodeOverview"
        Me.rpbDP_JobCodeOverview.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_JobCodeOverview.TabIndex = 1
        '
        'rpbDP_DepartmentOverview
        '
        Me.rpbDP_DepartmentOverview.ButtonText = "Dept Overview..."
        Me.rpbDP_DepartmentOverview.CanLayout = True
        Me.rpbDP_DepartmentOverview.CanSetup = True
        Me.rpbDP_DepartmentOverview.CaptionText = "Overview of payroll data broken out by department."
        Me.rpbDP_DepartmentOverview.Location = New System.Drawing.Point(8, 4)
        Me.rpbDP_DepartmentOverview.Name = "rpbDP_DepartmentOverview"
        Me.rpbDP_DepartmentOverview.Size = New System.Drawing.Size(332, 64)
        Me.rpbDP_DepartmentOverview.TabIndex = 0
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.rpbInvoicing)
        Me.tabOther.Controls.Add(Me.rpbCoSetup)
        Me.tabOther.Controls.Add(Me.rpbRmBilling)
        Me.tabOther.Controls.Add(Me.rpbCoAddress)
        Me.tabOther.Controls.Add(Me.rpbAbbreviations)
        Me.tabOther.Controls.Add(Me.rpbCoNotes)
        Me.tabOther.Controls.Add(Me.rpbEmNotes)
        Me.tabOther.Controls.Add(Me.rpbCoList)
        Me.tabOther.Controls.Add(Me.rpbEmSetup)
        Me.tabOther.Location = New System.Drawing.Point(4, 40)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(692, 368)
        Me.tabOther.TabIndex = 1
        Me.tabOther.Text = "Other Reports"
        Me.tabOther.UseVisualStyleBackColor = True
        '
        'rpbCoSetup
        '
        Me.rpbCoSetup.ButtonText = "Company Setup"
        Me.rpbCoSetup.CanLayout = True
        Me.rpbCoSetup.CanSetup = False
        Me.rpbCoSetup.CaptionText = "View or print the complete company setup data."
        Me.rpbCoSetup.Location = New System.Drawing.Point(352, 244)
        Me.rpbCoSetup.Name = "rpbCoSetup"
        Me.rpbCoSetup.Size = New System.Drawing.Size(332, 64)
        Me.rpbCoSetup.TabIndex = 7
        '
        'rpbRmBilling
        '
        Me.rpbRmBilling.ButtonText = "Remote Billing..."
        Me.rpbRmBilling.CanLayout = True
        Me.rpbRmBilling.CanSetup = False
        Me.rpbRmBilling.CaptionText = "List billing items for the Remote Data System."
        Me.rpbRmBilling.Location = New System.Drawing.Point(352, 64)
        Me.rpbRmBilling.Name = "rpbRmBilling"
        Me.rpbRmBilling.Size = New System.Drawing.Size(332, 60)
        Me.rpbRmBilling.TabIndex = 6
        '
        'rpbCoAddress
        '
        Me.rpbCoAddress.ButtonText = "Company Address"
        Me.rpbCoAddress.CanLayout = True
        Me.rpbCoAddress.CanSetup = True
        Me.rpbCoAddress.CaptionText = "Print a cover sheet with the company address."
        Me.rpbCoAddress.Location = New System.Drawing.Point(8, 124)
        Me.rpbCoAddress.Name = "rpbCoAddress"
        Me.rpbCoAddress.Size = New System.Drawing.Size(332, 64)
        Me.rpbCoAddress.TabIndex = 2
        '
        'rpbAbbreviations
        '
        Me.rpbAbbreviations.ButtonText = "Abbreviations"
        Me.rpbAbbreviations.CanLayout = True
        Me.rpbAbbreviations.CanSetup = False
        Me.rpbAbbreviations.CaptionText = "Complete list of abbreviations for incomes, taxes, deductions, etc."
        Me.rpbAbbreviations.Location = New System.Drawing.Point(352, 4)
        Me.rpbAbbreviations.Name = "rpbAbbreviations"
        Me.rpbAbbreviations.Size = New System.Drawing.Size(332, 60)
        Me.rpbAbbreviations.TabIndex = 5
        '
        'rpbCoNotes
        '
        Me.rpbCoNotes.ButtonText = "Company Notes"
        Me.rpbCoNotes.CanLayout = True
        Me.rpbCoNotes.CanSetup = False
        Me.rpbCoNotes.CaptionText = "View or print the Company Notes."
        Me.rpbCoNotes.Location = New System.Drawing.Point(8, 64)
        Me.rpbCoNotes.Name = "rpbCoNotes"
        Me.rpbCoNotes.Size = New System.Drawing.Size(332, 64)
        Me.rpbCoNotes.TabIndex = 1
        '
        'rpbEmNotes
        '
        Me.rpbEmNotes.ButtonText = "Employee Notes..."
        Me.rpbEmNotes.CanLayout = True
        Me.rpbEmNotes.CanSetup = False
        Me.rpbEmNotes.CaptionText = "View or print the notes entered for one or more employees."
        Me.rpbEmNotes.Location = New System.Drawing.Point(8, 244)
        Me.rpbEmNotes.Name = "rpbEmNotes"
        Me.rpbEmNotes.Size = New System.Drawing.Size(332, 64)
        Me.rpbEmNotes.TabIndex = 4
        '
        'rpbCoList
        '
        Me.rpbCoList.ButtonText = "Company List"
        Me.rpbCoList.CanLayout = True
        Me.rpbCoList.CanSetup = True
        Me.rpbCoList.CaptionText = "Generate a list of all companies along with the associated file name."
        Me.rpbCoList.Location = New System.Drawing.Point(8, 4)
        Me.rpbCoList.Name = "rpbCoList"
        Me.rpbCoList.Size = New System.Drawing.Size(332, 64)
        Me.rpbCoList.TabIndex = 0
        '
        'rpbEmSetup
        '
        Me.rpbEmSetup.ButtonText = "Employee Setup..."
        Me.rpbEmSetup.CanLayout = True
        Me.rpbEmSetup.CanSetup = False
        Me.rpbEmSetup.CaptionText = "View or print the complete setup data for one or more employees."
        Me.rpbEmSetup.Location = New System.Drawing.Point(8, 184)
        Me.rpbEmSetup.Name = "rpbEmSetup"
        Me.rpbEmSetup.Size = New System.Drawing.Size(332, 64)
        Me.rpbEmSetup.TabIndex = 3
        '
        'tabStack
        '
        Me.tabStack.Controls.Add(Me.btnStackPost)
        Me.tabStack.Controls.Add(Me.btnStackDelete)
        Me.tabStack.Controls.Add(Me.btnStackModify)
        Me.tabStack.Controls.Add(Me.btnStackAdd)
        Me.tabStack.Controls.Add(Me.btnStackPrint)
        Me.tabStack.Controls.Add(Me.lstStack)
        Me.tabStack.Controls.Add(Me.lblStackList)
        Me.tabStack.Controls.Add(Me.lblStackName)
        Me.tabStack.Controls.Add(Me.cboStack)
        Me.tabStack.Location = New System.Drawing.Point(4, 40)
        Me.tabStack.Name = "tabStack"
        Me.tabStack.Size = New System.Drawing.Size(692, 368)
        Me.tabStack.TabIndex = 9
        Me.tabStack.Text = "Report Stacks"
        Me.tabStack.UseVisualStyleBackColor = True
        '
        'btnStackPost
        '
        Me.btnStackPost.Location = New System.Drawing.Point(441, 17)
        Me.btnStackPost.Name = "btnStackPost"
        Me.btnStackPost.Size = New System.Drawing.Size(73, 24)
        Me.btnStackPost.TabIndex = 3
        Me.btnStackPost.Text = "Post..."
        Me.btnStackPost.UseVisualStyleBackColor = True
        '
        'btnStackDelete
        '
        Me.btnStackDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackDelete.Location = New System.Drawing.Point(532, 116)
        Me.btnStackDelete.Name = "btnStackDelete"
        Me.btnStackDelete.Size = New System.Drawing.Size(140, 24)
        Me.btnStackDelete.TabIndex = 8
        Me.btnStackDelete.Text = "Delete this Stack..."
        '
        'btnStackModify
        '
        Me.btnStackModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackModify.Location = New System.Drawing.Point(532, 84)
        Me.btnStackModify.Name = "btnStackModify"
        Me.btnStackModify.Size = New System.Drawing.Size(140, 24)
        Me.btnStackModify.TabIndex = 7
        Me.btnStackModify.Text = "Modify this Stack..."
        '
        'btnStackAdd
        '
        Me.btnStackAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackAdd.Location = New System.Drawing.Point(532, 52)
        Me.btnStackAdd.Name = "btnStackAdd"
        Me.btnStackAdd.Size = New System.Drawing.Size(140, 24)
        Me.btnStackAdd.TabIndex = 6
        Me.btnStackAdd.Text = "Add a New Stack..."
        '
        'btnStackPrint
        '
        Me.btnStackPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStackPrint.Location = New System.Drawing.Point(362, 17)
        Me.btnStackPrint.Name = "btnStackPrint"
        Me.btnStackPrint.Size = New System.Drawing.Size(73, 24)
        Me.btnStackPrint.TabIndex = 2
        Me.btnStackPrint.Text = "Print..."
        '
        'lstStack
        '
        Me.lstStack.Location = New System.Drawing.Point(140, 52)
        Me.lstStack.Name = "lstStack"
        Me.lstStack.Size = New System.Drawing.Size(374, 277)
        Me.lstStack.TabIndex = 5
        '
        'lblStackList
        '
        Me.lblStackList.AutoSize = True
        Me.lblStackList.Location = New System.Drawing.Point(28, 56)
        Me.lblStackList.Name = "lblStackList"
        Me.lblStackList.Size = New System.Drawing.Size(108, 13)
        Me.lblStackList.TabIndex = 4
        Me.lblStackList.Text = "Reports in this Stack:"
        '
        'lblStackName
        '
        Me.lblStackName.AutoSize = True
        Me.lblStackName.Location = New System.Drawing.Point(28, 24)
        Me.lblStackName.Name = "lblStackName"
        Me.lblStackName.Size = New System.Drawing.Size(69, 13)
        Me.lblStackName.TabIndex = 0
        Me.lblStackName.Text = "Stack Name:"
        '
        'cboStack
        '
        Me.cboStack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStack.Location = New System.Drawing.Point(140, 20)
        Me.cboStack.MaxDropDownItems = 25
        Me.cboStack.Name = "cboStack"
        Me.cboStack.Size = New System.Drawing.Size(216, 21)
        Me.cboStack.TabIndex = 1
        '
        'tabRemote
        '
        Me.tabRemote.Controls.Add(Me.lnkRemote_SelectAll)
        Me.tabRemote.Controls.Add(Me.btnRemote_Delete)
        Me.tabRemote.Controls.Add(Me.lsvRemote)
        Me.tabRemote.Location = New System.Drawing.Point(4, 40)
        Me.tabRemote.Name = "tabRemote"
        Me.tabRemote.Size = New System.Drawing.Size(692, 368)
        Me.tabRemote.TabIndex = 12
        Me.tabRemote.Text = "Remote Reports"
        Me.tabRemote.UseVisualStyleBackColor = True
        '
        'lnkRemote_SelectAll
        '
        Me.lnkRemote_SelectAll.Enabled = False
        Me.lnkRemote_SelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkRemote_SelectAll.Location = New System.Drawing.Point(508, 340)
        Me.lnkRemote_SelectAll.Name = "lnkRemote_SelectAll"
        Me.lnkRemote_SelectAll.Size = New System.Drawing.Size(56, 16)
        Me.lnkRemote_SelectAll.TabIndex = 4
        Me.lnkRemote_SelectAll.TabStop = True
        Me.lnkRemote_SelectAll.Text = "Select All"
        Me.lnkRemote_SelectAll.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'btnRemote_Delete
        '
        Me.btnRemote_Delete.CausesValidation = False
        Me.btnRemote_Delete.Enabled = False
        Me.btnRemote_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemote_Delete.Location = New System.Drawing.Point(576, 24)
        Me.btnRemote_Delete.Name = "btnRemote_Delete"
        Me.btnRemote_Delete.Size = New System.Drawing.Size(96, 24)
        Me.btnRemote_Delete.TabIndex = 3
        Me.btnRemote_Delete.Text = "Delete"
        '
        'lsvRemote
        '
        Me.lsvRemote.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colPeriod, Me.colTitle})
        Me.lsvRemote.FullRowSelect = True
        Me.lsvRemote.HideSelection = False
        Me.lsvRemote.Location = New System.Drawing.Point(20, 24)
        Me.lsvRemote.Name = "lsvRemote"
        Me.lsvRemote.Size = New System.Drawing.Size(544, 312)
        Me.lsvRemote.TabIndex = 0
        Me.lsvRemote.UseCompatibleStateImageBehavior = False
        Me.lsvRemote.View = System.Windows.Forms.View.Details
        '
        'colId
        '
        Me.colId.Text = "Id"
        Me.colId.Width = 0
        '
        'colPeriod
        '
        Me.colPeriod.Text = "Period"
        Me.colPeriod.Width = 155
        '
        'colTitle
        '
        Me.colTitle.Text = "Report Title"
        Me.colTitle.Width = 365
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(508, 420)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(612, 420)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        '
        'rpbInvoicing
        '
        Me.rpbInvoicing.ButtonText = "Invoicing"
        Me.rpbInvoicing.CanLayout = True
        Me.rpbInvoicing.CanSetup = False
        Me.rpbInvoicing.CaptionText = "View or print the Invoicing Report"
        Me.rpbInvoicing.Location = New System.Drawing.Point(352, 124)
        Me.rpbInvoicing.Name = "rpbInvoicing"
        Me.rpbInvoicing.Size = New System.Drawing.Size(332, 60)
        Me.rpbInvoicing.TabIndex = 8
        '
        'ReportSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(722, 448)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tbs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Report"
        Me.tbs.ResumeLayout(False)
        Me.tabPayDate.ResumeLayout(False)
        Me.tabTax.ResumeLayout(False)
        Me.tabDeduction.ResumeLayout(False)
        Me.tabSummary.ResumeLayout(False)
        Me.tabCombined.ResumeLayout(False)
        Me.tabManagement.ResumeLayout(False)
        Me.tabLeave.ResumeLayout(False)
        Me.tabTime.ResumeLayout(False)
        Me.tabDepartment.ResumeLayout(False)
        Me.tabOther.ResumeLayout(False)
        Me.tabStack.ResumeLayout(False)
        Me.tabStack.PerformLayout()
        Me.tabRemote.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
