Namespace RenbeTix
Partial Class Form1099Selection
  Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.ReportTabs = New System.Windows.Forms.TabControl
    Me.tabPayDate = New System.Windows.Forms.TabPage
    Me.rpbPD_GeneralLedger_Dept = New RenbeTix.Controls.ReportButton
    Me.rpbPD_Details = New RenbeTix.Controls.ReportButton
    Me.rpbPD_Summary = New RenbeTix.Controls.ReportButton
    Me.rpbPD_Deposit = New RenbeTix.Controls.ReportButton
    Me.rpbPD_Records = New RenbeTix.Controls.ReportButton
    Me.rpbPD_Totals = New RenbeTix.Controls.ReportButton
    Me.rpbPD_GeneralLedger = New RenbeTix.Controls.ReportButton
    Me.rpbPD_CheckRegister = New RenbeTix.Controls.ReportButton
    Me.rpbPD_PayDates = New RenbeTix.Controls.ReportButton
    Me.tabTax = New System.Windows.Forms.TabPage
    Me.rpbTX_LiabilityByTax = New RenbeTix.Controls.ReportButton
    Me.rpbTX_LiabilityByDeposit = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Status = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Form1099R = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Form1099INT = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Form1099DIV = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Form1099MISC = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Form1096 = New RenbeTix.Controls.ReportButton
    Me.rpbTX_Form945 = New RenbeTix.Controls.ReportButton
    Me.tabSummary = New System.Windows.Forms.TabPage
    Me.SummarySectionLabel = New System.Windows.Forms.Label
    Me.rpbSM_ByRecipient1 = New RenbeTix.Controls.ReportButton
    Me.rpbSM_ByRecipient0 = New RenbeTix.Controls.ReportButton
    Me.rpbSM_User3 = New RenbeTix.Controls.ReportButton
    Me.rpbSM_User2 = New RenbeTix.Controls.ReportButton
    Me.rpbSM_User1 = New RenbeTix.Controls.ReportButton
    Me.rpbSM_Overview = New RenbeTix.Controls.ReportButton
    Me.rpbSM_User0 = New RenbeTix.Controls.ReportButton
    Me.tabCombined = New System.Windows.Forms.TabPage
    Me.rpbCM_User3 = New RenbeTix.Controls.ReportButton
    Me.rpbCM_User2 = New RenbeTix.Controls.ReportButton
    Me.rpbCM_User1 = New RenbeTix.Controls.ReportButton
    Me.rpbCM_User0 = New RenbeTix.Controls.ReportButton
    Me.rpbCM_Overview = New RenbeTix.Controls.ReportButton
    Me.tabManagement = New System.Windows.Forms.TabPage
    Me.rpbMN_User3 = New RenbeTix.Controls.ReportButton
    Me.rpbMN_User2 = New RenbeTix.Controls.ReportButton
    Me.rpbMN_User1 = New RenbeTix.Controls.ReportButton
    Me.rpbMN_User0 = New RenbeTix.Controls.ReportButton
    Me.rpbMN_Terminated = New RenbeTix.Controls.ReportButton
    Me.rpbMN_BirthdayList = New RenbeTix.Controls.ReportButton
    Me.rpbMN_AddressList = New RenbeTix.Controls.ReportButton
    Me.tabDepartment = New System.Windows.Forms.TabPage
    Me.DepartmentSectionLabel = New System.Windows.Forms.Label
    Me.rpbDP_Supplemental1 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_Supplemental0 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_User5 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_User4 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_User3 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_User2 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_User1 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_User0 = New RenbeTix.Controls.ReportButton
    Me.rpbDP_JobCodeOverview = New RenbeTix.Controls.ReportButton
    Me.rpbDP_DepartmentOverview = New RenbeTix.Controls.ReportButton
    Me.tbsOther = New System.Windows.Forms.TabPage
    Me.rpbCoAddress = New RenbeTix.Controls.ReportButton
    Me.rpbOT_RcNotes = New RenbeTix.Controls.ReportButton
    Me.rpbOT_RcSetup = New RenbeTix.Controls.ReportButton
    Me.rpbOT_Abbreviations = New RenbeTix.Controls.ReportButton
    Me.rpbOT_CoNotes = New RenbeTix.Controls.ReportButton
    Me.rpbOT_CoList = New RenbeTix.Controls.ReportButton
    Me.tabStack = New System.Windows.Forms.TabPage
    Me.btnStackDelete = New System.Windows.Forms.Button
    Me.btnStackModify = New System.Windows.Forms.Button
    Me.btnStackAdd = New System.Windows.Forms.Button
    Me.btnStackPrint = New System.Windows.Forms.Button
    Me.lstStack = New System.Windows.Forms.ListBox
    Me.lblStackList = New System.Windows.Forms.Label
    Me.lblStackName = New System.Windows.Forms.Label
    Me.cboStack = New System.Windows.Forms.ComboBox
    Me.tabRemote = New System.Windows.Forms.TabPage
    Me.lnkRemote_SelectAll = New System.Windows.Forms.LinkLabel
    Me.btnRemote_Delete = New System.Windows.Forms.Button
    Me.lsvRemote = New System.Windows.Forms.ListView
    Me.colId = New System.Windows.Forms.ColumnHeader
    Me.colPeriod = New System.Windows.Forms.ColumnHeader
    Me.colTitle = New System.Windows.Forms.ColumnHeader
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnStackPost = New System.Windows.Forms.Button
    Me.ReportTabs.SuspendLayout()
    Me.tabPayDate.SuspendLayout()
    Me.tabTax.SuspendLayout()
    Me.tabSummary.SuspendLayout()
    Me.tabCombined.SuspendLayout()
    Me.tabManagement.SuspendLayout()
    Me.tabDepartment.SuspendLayout()
    Me.tbsOther.SuspendLayout()
    Me.tabStack.SuspendLayout()
    Me.tabRemote.SuspendLayout()
    Me.SuspendLayout()
    '
    'ReportTabs
    '
    Me.ReportTabs.Controls.Add(Me.tabPayDate)
    Me.ReportTabs.Controls.Add(Me.tabTax)
    Me.ReportTabs.Controls.Add(Me.tabSummary)
    Me.ReportTabs.Controls.Add(Me.tabCombined)
    Me.ReportTabs.Controls.Add(Me.tabManagement)
    Me.ReportTabs.Controls.Add(Me.tabDepartment)
    Me.ReportTabs.Controls.Add(Me.tbsOther)
    Me.ReportTabs.Controls.Add(Me.tabStack)
    Me.ReportTabs.Controls.Add(Me.tabRemote)
    Me.ReportTabs.Location = New System.Drawing.Point(12, 4)
    Me.ReportTabs.Multiline = True
    Me.ReportTabs.Name = "ReportTabs"
    Me.ReportTabs.SelectedIndex = 0
    Me.ReportTabs.Size = New System.Drawing.Size(700, 412)
    Me.ReportTabs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
    Me.ReportTabs.TabIndex = 0
    '
    'tabPayDate
    '
    Me.tabPayDate.Controls.Add(Me.rpbPD_GeneralLedger_Dept)
    Me.tabPayDate.Controls.Add(Me.rpbPD_Details)
    Me.tabPayDate.Controls.Add(Me.rpbPD_Summary)
    Me.tabPayDate.Controls.Add(Me.rpbPD_Deposit)
    Me.tabPayDate.Controls.Add(Me.rpbPD_Records)
    Me.tabPayDate.Controls.Add(Me.rpbPD_Totals)
    Me.tabPayDate.Controls.Add(Me.rpbPD_GeneralLedger)
    Me.tabPayDate.Controls.Add(Me.rpbPD_CheckRegister)
    Me.tabPayDate.Controls.Add(Me.rpbPD_PayDates)
    Me.tabPayDate.Location = New System.Drawing.Point(4, 40)
    Me.tabPayDate.Name = "tabPayDate"
    Me.tabPayDate.Size = New System.Drawing.Size(692, 368)
    Me.tabPayDate.TabIndex = 0
    Me.tabPayDate.Text = "Pay Date Records"
    Me.tabPayDate.UseVisualStyleBackColor = True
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
    'rpbPD_Details
    '
    Me.rpbPD_Details.ButtonText = "Details..."
    Me.rpbPD_Details.CanLayout = True
    Me.rpbPD_Details.CanSetup = True
    Me.rpbPD_Details.CaptionText = "List complete details of a specific payroll record for an individual recipient."
    Me.rpbPD_Details.Location = New System.Drawing.Point(352, 64)
    Me.rpbPD_Details.Name = "rpbPD_Details"
    Me.rpbPD_Details.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_Details.TabIndex = 6
    '
    'rpbPD_Summary
    '
    Me.rpbPD_Summary.ButtonText = "Summary..."
    Me.rpbPD_Summary.CanLayout = True
    Me.rpbPD_Summary.CanSetup = True
    Me.rpbPD_Summary.CaptionText = "Summary of each recipient's compensation, taxes, and deductions."
    Me.rpbPD_Summary.Location = New System.Drawing.Point(352, 4)
    Me.rpbPD_Summary.Name = "rpbPD_Summary"
    Me.rpbPD_Summary.Size = New System.Drawing.Size(332, 64)
    Me.rpbPD_Summary.TabIndex = 5
    '
    'rpbPD_Deposit
    '
    Me.rpbPD_Deposit.ButtonText = "Deposit..."
    Me.rpbPD_Deposit.CanLayout = True
    Me.rpbPD_Deposit.CanSetup = False
    Me.rpbPD_Deposit.CaptionText = "Calculate the amount that must be deposited to cover a Form 1099 payroll."
    Me.rpbPD_Deposit.Location = New System.Drawing.Point(8, 124)
    Me.rpbPD_Deposit.Name = "rpbPD_Deposit"
    Me.rpbPD_Deposit.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_Deposit.TabIndex = 2
    '
    'rpbPD_Records
    '
    Me.rpbPD_Records.ButtonText = "Records..."
    Me.rpbPD_Records.CanLayout = True
    Me.rpbPD_Records.CanSetup = False
    Me.rpbPD_Records.CaptionText = "List Form 1099 records for any period."
    Me.rpbPD_Records.Location = New System.Drawing.Point(352, 124)
    Me.rpbPD_Records.Name = "rpbPD_Records"
    Me.rpbPD_Records.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_Records.TabIndex = 7
    '
    'rpbPD_Totals
    '
    Me.rpbPD_Totals.ButtonText = "Totals..."
    Me.rpbPD_Totals.CanLayout = True
    Me.rpbPD_Totals.CanSetup = False
    Me.rpbPD_Totals.CaptionText = "Total hours, compensation, taxes, deductions, and net pay."
    Me.rpbPD_Totals.Location = New System.Drawing.Point(8, 64)
    Me.rpbPD_Totals.Name = "rpbPD_Totals"
    Me.rpbPD_Totals.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_Totals.TabIndex = 1
    '
    'rpbPD_GeneralLedger
    '
    Me.rpbPD_GeneralLedger.ButtonText = "General Ledger..."
    Me.rpbPD_GeneralLedger.CanLayout = True
    Me.rpbPD_GeneralLedger.CanSetup = True
    Me.rpbPD_GeneralLedger.CaptionText = "Generate a general ledger with account numbers and debit or credit amounts."
    Me.rpbPD_GeneralLedger.Location = New System.Drawing.Point(8, 184)
    Me.rpbPD_GeneralLedger.Name = "rpbPD_GeneralLedger"
    Me.rpbPD_GeneralLedger.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_GeneralLedger.TabIndex = 3
    '
    'rpbPD_CheckRegister
    '
    Me.rpbPD_CheckRegister.ButtonText = "Check Register..."
    Me.rpbPD_CheckRegister.CanLayout = True
    Me.rpbPD_CheckRegister.CanSetup = True
    Me.rpbPD_CheckRegister.CaptionText = "Generate a complete check register."
    Me.rpbPD_CheckRegister.Location = New System.Drawing.Point(352, 184)
    Me.rpbPD_CheckRegister.Name = "rpbPD_CheckRegister"
    Me.rpbPD_CheckRegister.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_CheckRegister.TabIndex = 8
    '
    'rpbPD_PayDates
    '
    Me.rpbPD_PayDates.ButtonText = "Pay Dates"
    Me.rpbPD_PayDates.CanLayout = True
    Me.rpbPD_PayDates.CanSetup = False
    Me.rpbPD_PayDates.CaptionText = "List all dates with Form 1099 payroll records."
    Me.rpbPD_PayDates.Location = New System.Drawing.Point(8, 4)
    Me.rpbPD_PayDates.Name = "rpbPD_PayDates"
    Me.rpbPD_PayDates.Size = New System.Drawing.Size(332, 60)
    Me.rpbPD_PayDates.TabIndex = 0
    '
    'tabTax
    '
    Me.tabTax.Controls.Add(Me.rpbTX_LiabilityByTax)
    Me.tabTax.Controls.Add(Me.rpbTX_LiabilityByDeposit)
    Me.tabTax.Controls.Add(Me.rpbTX_Status)
    Me.tabTax.Controls.Add(Me.rpbTX_Form1099R)
    Me.tabTax.Controls.Add(Me.rpbTX_Form1099INT)
    Me.tabTax.Controls.Add(Me.rpbTX_Form1099DIV)
    Me.tabTax.Controls.Add(Me.rpbTX_Form1099MISC)
    Me.tabTax.Controls.Add(Me.rpbTX_Form1096)
    Me.tabTax.Controls.Add(Me.rpbTX_Form945)
    Me.tabTax.Location = New System.Drawing.Point(4, 40)
    Me.tabTax.Name = "tabTax"
    Me.tabTax.Size = New System.Drawing.Size(692, 368)
    Me.tabTax.TabIndex = 2
    Me.tabTax.Text = "Tax Reports"
    Me.tabTax.UseVisualStyleBackColor = True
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
    Me.rpbTX_Status.CaptionText = "Display the quarterly and annual status of all taxes."
    Me.rpbTX_Status.Location = New System.Drawing.Point(8, 4)
    Me.rpbTX_Status.Name = "rpbTX_Status"
    Me.rpbTX_Status.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Status.TabIndex = 0
    '
    'rpbTX_Form1099R
    '
    Me.rpbTX_Form1099R.ButtonText = "Form 1099-R..."
    Me.rpbTX_Form1099R.CanLayout = True
    Me.rpbTX_Form1099R.CanSetup = True
    Me.rpbTX_Form1099R.CaptionText = "Form 1099-R: Distributions from pensions, annuities, && retirement plans."
    Me.rpbTX_Form1099R.Location = New System.Drawing.Point(352, 304)
    Me.rpbTX_Form1099R.Name = "rpbTX_Form1099R"
    Me.rpbTX_Form1099R.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Form1099R.TabIndex = 8
    '
    'rpbTX_Form1099INT
    '
    Me.rpbTX_Form1099INT.ButtonText = "Form 1099-INT..."
    Me.rpbTX_Form1099INT.CanLayout = True
    Me.rpbTX_Form1099INT.CanSetup = True
    Me.rpbTX_Form1099INT.CaptionText = "Form 1099-INT: Interest income."
    Me.rpbTX_Form1099INT.Location = New System.Drawing.Point(352, 244)
    Me.rpbTX_Form1099INT.Name = "rpbTX_Form1099INT"
    Me.rpbTX_Form1099INT.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Form1099INT.TabIndex = 7
    '
    'rpbTX_Form1099DIV
    '
    Me.rpbTX_Form1099DIV.ButtonText = "Form 1099-DIV..."
    Me.rpbTX_Form1099DIV.CanLayout = True
    Me.rpbTX_Form1099DIV.CanSetup = True
    Me.rpbTX_Form1099DIV.CaptionText = "Form 1099-DIV:  Dividends and Distributions."
    Me.rpbTX_Form1099DIV.Location = New System.Drawing.Point(352, 184)
    Me.rpbTX_Form1099DIV.Name = "rpbTX_Form1099DIV"
    Me.rpbTX_Form1099DIV.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Form1099DIV.TabIndex = 6
    '
    'rpbTX_Form1099MISC
    '
    Me.rpbTX_Form1099MISC.ButtonText = "Form 1099-MISC..."
    Me.rpbTX_Form1099MISC.CanLayout = True
    Me.rpbTX_Form1099MISC.CanSetup = True
    Me.rpbTX_Form1099MISC.CaptionText = "Form 1099-MISC:  Miscellaneous income."
    Me.rpbTX_Form1099MISC.Location = New System.Drawing.Point(352, 124)
    Me.rpbTX_Form1099MISC.Name = "rpbTX_Form1099MISC"
    Me.rpbTX_Form1099MISC.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Form1099MISC.TabIndex = 5
    '
    'rpbTX_Form1096
    '
    Me.rpbTX_Form1096.ButtonText = "Form 1096"
    Me.rpbTX_Form1096.CanLayout = True
    Me.rpbTX_Form1096.CanSetup = False
    Me.rpbTX_Form1096.CaptionText = "Annual Summary and Transmittal of U.S. Information Returns."
    Me.rpbTX_Form1096.Location = New System.Drawing.Point(352, 64)
    Me.rpbTX_Form1096.Name = "rpbTX_Form1096"
    Me.rpbTX_Form1096.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Form1096.TabIndex = 4
    '
    'rpbTX_Form945
    '
    Me.rpbTX_Form945.ButtonText = "Form 945"
    Me.rpbTX_Form945.CanLayout = True
    Me.rpbTX_Form945.CanSetup = True
    Me.rpbTX_Form945.CaptionText = "Annual Return of Withheld Federal Income Tax."
    Me.rpbTX_Form945.Location = New System.Drawing.Point(352, 4)
    Me.rpbTX_Form945.Name = "rpbTX_Form945"
    Me.rpbTX_Form945.Size = New System.Drawing.Size(332, 60)
    Me.rpbTX_Form945.TabIndex = 3
    '
    'tabSummary
    '
    Me.tabSummary.Controls.Add(Me.SummarySectionLabel)
    Me.tabSummary.Controls.Add(Me.rpbSM_ByRecipient1)
    Me.tabSummary.Controls.Add(Me.rpbSM_ByRecipient0)
    Me.tabSummary.Controls.Add(Me.rpbSM_User3)
    Me.tabSummary.Controls.Add(Me.rpbSM_User2)
    Me.tabSummary.Controls.Add(Me.rpbSM_User1)
    Me.tabSummary.Controls.Add(Me.rpbSM_Overview)
    Me.tabSummary.Controls.Add(Me.rpbSM_User0)
    Me.tabSummary.Location = New System.Drawing.Point(4, 40)
    Me.tabSummary.Name = "tabSummary"
    Me.tabSummary.Size = New System.Drawing.Size(692, 368)
    Me.tabSummary.TabIndex = 3
    Me.tabSummary.Text = "Summary Reports"
    Me.tabSummary.UseVisualStyleBackColor = True
    '
    'SummarySectionLabel
    '
    Me.SummarySectionLabel.Location = New System.Drawing.Point(8, 228)
    Me.SummarySectionLabel.Name = "SummarySectionLabel"
    Me.SummarySectionLabel.Size = New System.Drawing.Size(332, 12)
    Me.SummarySectionLabel.TabIndex = 1
    Me.SummarySectionLabel.Text = "Individual Recipient Summary Reports"
    Me.SummarySectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'rpbSM_ByRecipient1
    '
    Me.rpbSM_ByRecipient1.ButtonText = "By Employee..."
    Me.rpbSM_ByRecipient1.CanLayout = True
    Me.rpbSM_ByRecipient1.CanSetup = True
    Me.rpbSM_ByRecipient1.CaptionText = "Summary of an individual recipient's payroll records."
    Me.rpbSM_ByRecipient1.Location = New System.Drawing.Point(8, 300)
    Me.rpbSM_ByRecipient1.Name = "rpbSM_ByRecipient1"
    Me.rpbSM_ByRecipient1.Size = New System.Drawing.Size(332, 64)
    Me.rpbSM_ByRecipient1.TabIndex = 3
    '
    'rpbSM_ByRecipient0
    '
    Me.rpbSM_ByRecipient0.ButtonText = "By Recipient..."
    Me.rpbSM_ByRecipient0.CanLayout = True
    Me.rpbSM_ByRecipient0.CanSetup = True
    Me.rpbSM_ByRecipient0.CaptionText = "Summary of an individual recipient's payroll records."
    Me.rpbSM_ByRecipient0.Location = New System.Drawing.Point(8, 240)
    Me.rpbSM_ByRecipient0.Name = "rpbSM_ByRecipient0"
    Me.rpbSM_ByRecipient0.Size = New System.Drawing.Size(332, 64)
    Me.rpbSM_ByRecipient0.TabIndex = 2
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
    Me.rpbSM_User3.TabIndex = 7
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
    Me.rpbSM_User2.TabIndex = 6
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
    Me.rpbSM_User1.TabIndex = 5
    '
    'rpbSM_Overview
    '
    Me.rpbSM_Overview.ButtonText = "Overview..."
    Me.rpbSM_Overview.CanLayout = True
    Me.rpbSM_Overview.CanSetup = True
    Me.rpbSM_Overview.CaptionText = "Overview of each recipient's compensation, taxes, and deductions."
    Me.rpbSM_Overview.Location = New System.Drawing.Point(8, 4)
    Me.rpbSM_Overview.Name = "rpbSM_Overview"
    Me.rpbSM_Overview.Size = New System.Drawing.Size(332, 64)
    Me.rpbSM_Overview.TabIndex = 0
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
    Me.rpbSM_User0.TabIndex = 4
    '
    'tabCombined
    '
    Me.tabCombined.Controls.Add(Me.rpbCM_User3)
    Me.tabCombined.Controls.Add(Me.rpbCM_User2)
    Me.tabCombined.Controls.Add(Me.rpbCM_User1)
    Me.tabCombined.Controls.Add(Me.rpbCM_User0)
    Me.tabCombined.Controls.Add(Me.rpbCM_Overview)
    Me.tabCombined.Location = New System.Drawing.Point(4, 40)
    Me.tabCombined.Name = "tabCombined"
    Me.tabCombined.Size = New System.Drawing.Size(692, 368)
    Me.tabCombined.TabIndex = 8
    Me.tabCombined.Text = "Combined Reports"
    Me.tabCombined.UseVisualStyleBackColor = True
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
    Me.rpbCM_User3.TabIndex = 4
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
    Me.rpbCM_User2.TabIndex = 3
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
    Me.rpbCM_User1.TabIndex = 2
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
    Me.rpbCM_User0.TabIndex = 1
    '
    'rpbCM_Overview
    '
    Me.rpbCM_Overview.ButtonText = "Overview..."
    Me.rpbCM_Overview.CanLayout = True
    Me.rpbCM_Overview.CanSetup = True
    Me.rpbCM_Overview.CaptionText = "Combined report of each recipient's compensation, taxes, and deductions."
    Me.rpbCM_Overview.Location = New System.Drawing.Point(8, 4)
    Me.rpbCM_Overview.Name = "rpbCM_Overview"
    Me.rpbCM_Overview.Size = New System.Drawing.Size(332, 64)
    Me.rpbCM_Overview.TabIndex = 0
    '
    'tabManagement
    '
    Me.tabManagement.Controls.Add(Me.rpbMN_User3)
    Me.tabManagement.Controls.Add(Me.rpbMN_User2)
    Me.tabManagement.Controls.Add(Me.rpbMN_User1)
    Me.tabManagement.Controls.Add(Me.rpbMN_User0)
    Me.tabManagement.Controls.Add(Me.rpbMN_Terminated)
    Me.tabManagement.Controls.Add(Me.rpbMN_BirthdayList)
    Me.tabManagement.Controls.Add(Me.rpbMN_AddressList)
    Me.tabManagement.Location = New System.Drawing.Point(4, 40)
    Me.tabManagement.Name = "tabManagement"
    Me.tabManagement.Size = New System.Drawing.Size(692, 368)
    Me.tabManagement.TabIndex = 4
    Me.tabManagement.Text = "Management Reports"
    Me.tabManagement.UseVisualStyleBackColor = True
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
    Me.rpbMN_User3.TabIndex = 6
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
    Me.rpbMN_User2.TabIndex = 5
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
    Me.rpbMN_User1.TabIndex = 4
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
    Me.rpbMN_User0.TabIndex = 3
    '
    'rpbMN_Terminated
    '
    Me.rpbMN_Terminated.ButtonText = "Terminated"
    Me.rpbMN_Terminated.CanLayout = True
    Me.rpbMN_Terminated.CanSetup = True
    Me.rpbMN_Terminated.CaptionText = "List former recipients with their account termination date."
    Me.rpbMN_Terminated.Location = New System.Drawing.Point(8, 300)
    Me.rpbMN_Terminated.Name = "rpbMN_Terminated"
    Me.rpbMN_Terminated.Size = New System.Drawing.Size(332, 64)
    Me.rpbMN_Terminated.TabIndex = 2
    '
    'rpbMN_BirthdayList
    '
    Me.rpbMN_BirthdayList.ButtonText = "Birthdays"
    Me.rpbMN_BirthdayList.CanLayout = True
    Me.rpbMN_BirthdayList.CanSetup = True
    Me.rpbMN_BirthdayList.CaptionText = "List each recipient's name with their birthday and age."
    Me.rpbMN_BirthdayList.Location = New System.Drawing.Point(8, 64)
    Me.rpbMN_BirthdayList.Name = "rpbMN_BirthdayList"
    Me.rpbMN_BirthdayList.Size = New System.Drawing.Size(332, 64)
    Me.rpbMN_BirthdayList.TabIndex = 1
    '
    'rpbMN_AddressList
    '
    Me.rpbMN_AddressList.ButtonText = "Address List"
    Me.rpbMN_AddressList.CanLayout = True
    Me.rpbMN_AddressList.CanSetup = True
    Me.rpbMN_AddressList.CaptionText = "List each recipient's name and address."
    Me.rpbMN_AddressList.Location = New System.Drawing.Point(8, 4)
    Me.rpbMN_AddressList.Name = "rpbMN_AddressList"
    Me.rpbMN_AddressList.Size = New System.Drawing.Size(332, 64)
    Me.rpbMN_AddressList.TabIndex = 0
    '
    'tabDepartment
    '
    Me.tabDepartment.Controls.Add(Me.DepartmentSectionLabel)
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
    Me.tabDepartment.TabIndex = 6
    Me.tabDepartment.Text = "Department / Job Costing Reports"
    Me.tabDepartment.UseVisualStyleBackColor = True
    '
    'DepartmentSectionLabel
    '
    Me.DepartmentSectionLabel.Location = New System.Drawing.Point(8, 232)
    Me.DepartmentSectionLabel.Name = "DepartmentSectionLabel"
    Me.DepartmentSectionLabel.Size = New System.Drawing.Size(332, 12)
    Me.DepartmentSectionLabel.TabIndex = 13
    Me.DepartmentSectionLabel.Text = "Supplemental Department/Job Costing Reports"
    Me.DepartmentSectionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
    Me.rpbDP_Supplemental1.TabIndex = 12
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
    Me.rpbDP_Supplemental0.TabIndex = 11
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
    Me.rpbDP_JobCodeOverview.CaptionText = "Overview of Form 1099 data broken out by job code."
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
    Me.rpbDP_DepartmentOverview.CaptionText = "Overview of Form 1099 data broken out by department."
    Me.rpbDP_DepartmentOverview.Location = New System.Drawing.Point(8, 4)
    Me.rpbDP_DepartmentOverview.Name = "rpbDP_DepartmentOverview"
    Me.rpbDP_DepartmentOverview.Size = New System.Drawing.Size(332, 64)
    Me.rpbDP_DepartmentOverview.TabIndex = 0
    '
    'tbsOther
    '
    Me.tbsOther.Controls.Add(Me.rpbCoAddress)
    Me.tbsOther.Controls.Add(Me.rpbOT_RcNotes)
    Me.tbsOther.Controls.Add(Me.rpbOT_RcSetup)
    Me.tbsOther.Controls.Add(Me.rpbOT_Abbreviations)
    Me.tbsOther.Controls.Add(Me.rpbOT_CoNotes)
    Me.tbsOther.Controls.Add(Me.rpbOT_CoList)
    Me.tbsOther.Location = New System.Drawing.Point(4, 40)
    Me.tbsOther.Name = "tbsOther"
    Me.tbsOther.Size = New System.Drawing.Size(692, 368)
    Me.tbsOther.TabIndex = 1
    Me.tbsOther.Text = "Other Reports"
    Me.tbsOther.UseVisualStyleBackColor = True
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
    Me.rpbCoAddress.TabIndex = 5
    '
    'rpbOT_RcNotes
    '
    Me.rpbOT_RcNotes.ButtonText = "Recipient Notes..."
    Me.rpbOT_RcNotes.CanLayout = True
    Me.rpbOT_RcNotes.CanSetup = False
    Me.rpbOT_RcNotes.CaptionText = "View or print the notes entered for one or more Form 1099 recipients."
    Me.rpbOT_RcNotes.Location = New System.Drawing.Point(8, 244)
    Me.rpbOT_RcNotes.Name = "rpbOT_RcNotes"
    Me.rpbOT_RcNotes.Size = New System.Drawing.Size(332, 60)
    Me.rpbOT_RcNotes.TabIndex = 3
    '
    'rpbOT_RcSetup
    '
    Me.rpbOT_RcSetup.ButtonText = "Recipient Setup..."
    Me.rpbOT_RcSetup.CanLayout = True
    Me.rpbOT_RcSetup.CanSetup = False
    Me.rpbOT_RcSetup.CaptionText = "View or print the complete setup data for one or more Form 1099 recipients."
    Me.rpbOT_RcSetup.Location = New System.Drawing.Point(8, 184)
    Me.rpbOT_RcSetup.Name = "rpbOT_RcSetup"
    Me.rpbOT_RcSetup.Size = New System.Drawing.Size(332, 56)
    Me.rpbOT_RcSetup.TabIndex = 2
    '
    'rpbOT_Abbreviations
    '
    Me.rpbOT_Abbreviations.ButtonText = "Abbreviations"
    Me.rpbOT_Abbreviations.CanLayout = True
    Me.rpbOT_Abbreviations.CanSetup = False
    Me.rpbOT_Abbreviations.CaptionText = "Complete list of abbreviations for income, taxes, deductions, etc."
    Me.rpbOT_Abbreviations.Location = New System.Drawing.Point(348, 4)
    Me.rpbOT_Abbreviations.Name = "rpbOT_Abbreviations"
    Me.rpbOT_Abbreviations.Size = New System.Drawing.Size(332, 60)
    Me.rpbOT_Abbreviations.TabIndex = 4
    '
    'rpbOT_CoNotes
    '
    Me.rpbOT_CoNotes.ButtonText = "Company Notes"
    Me.rpbOT_CoNotes.CanLayout = True
    Me.rpbOT_CoNotes.CanSetup = False
    Me.rpbOT_CoNotes.CaptionText = "View or print the Company Notes."
    Me.rpbOT_CoNotes.Location = New System.Drawing.Point(8, 64)
    Me.rpbOT_CoNotes.Name = "rpbOT_CoNotes"
    Me.rpbOT_CoNotes.Size = New System.Drawing.Size(332, 56)
    Me.rpbOT_CoNotes.TabIndex = 1
    '
    'rpbOT_CoList
    '
    Me.rpbOT_CoList.ButtonText = "Company List"
    Me.rpbOT_CoList.CanLayout = True
    Me.rpbOT_CoList.CanSetup = True
    Me.rpbOT_CoList.CaptionText = "Generate a list of all companies along with the associated file or data base."
    Me.rpbOT_CoList.Location = New System.Drawing.Point(8, 4)
    Me.rpbOT_CoList.Name = "rpbOT_CoList"
    Me.rpbOT_CoList.Size = New System.Drawing.Size(332, 56)
    Me.rpbOT_CoList.TabIndex = 0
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
    Me.tabStack.TabIndex = 7
    Me.tabStack.Text = "Report Stacks"
    Me.tabStack.UseVisualStyleBackColor = True
    '
    'btnStackDelete
    '
    Me.btnStackDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnStackDelete.Location = New System.Drawing.Point(528, 116)
    Me.btnStackDelete.Name = "btnStackDelete"
    Me.btnStackDelete.Size = New System.Drawing.Size(140, 24)
    Me.btnStackDelete.TabIndex = 8
    Me.btnStackDelete.Text = "Delete this Stack..."
    '
    'btnStackModify
    '
    Me.btnStackModify.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnStackModify.Location = New System.Drawing.Point(528, 84)
    Me.btnStackModify.Name = "btnStackModify"
    Me.btnStackModify.Size = New System.Drawing.Size(140, 24)
    Me.btnStackModify.TabIndex = 7
    Me.btnStackModify.Text = "Modify this Stack..."
    '
    'btnStackAdd
    '
    Me.btnStackAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnStackAdd.Location = New System.Drawing.Point(528, 52)
    Me.btnStackAdd.Name = "btnStackAdd"
    Me.btnStackAdd.Size = New System.Drawing.Size(140, 24)
    Me.btnStackAdd.TabIndex = 6
    Me.btnStackAdd.Text = "Add a New Stack..."
    '
    'btnStackPrint
    '
    Me.btnStackPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnStackPrint.Location = New System.Drawing.Point(358, 18)
    Me.btnStackPrint.Name = "btnStackPrint"
    Me.btnStackPrint.Size = New System.Drawing.Size(73, 24)
    Me.btnStackPrint.TabIndex = 2
    Me.btnStackPrint.Text = "Print..."
    '
    'lstStack
    '
    Me.lstStack.Location = New System.Drawing.Point(136, 52)
    Me.lstStack.Name = "lstStack"
    Me.lstStack.Size = New System.Drawing.Size(374, 277)
    Me.lstStack.TabIndex = 5
    '
    'lblStackList
    '
    Me.lblStackList.AutoSize = True
    Me.lblStackList.Location = New System.Drawing.Point(24, 56)
    Me.lblStackList.Name = "lblStackList"
    Me.lblStackList.Size = New System.Drawing.Size(108, 13)
    Me.lblStackList.TabIndex = 4
    Me.lblStackList.Text = "Reports in this Stack:"
    '
    'lblStackName
    '
    Me.lblStackName.AutoSize = True
    Me.lblStackName.Location = New System.Drawing.Point(24, 24)
    Me.lblStackName.Name = "lblStackName"
    Me.lblStackName.Size = New System.Drawing.Size(69, 13)
    Me.lblStackName.TabIndex = 0
    Me.lblStackName.Text = "Stack Name:"
    '
    'cboStack
    '
    Me.cboStack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboStack.Location = New System.Drawing.Point(136, 20)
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
    Me.tabRemote.TabIndex = 9
    Me.tabRemote.Text = "Remote Reports"
    Me.tabRemote.UseVisualStyleBackColor = True
    '
    'lnkRemote_SelectAll
    '
    Me.lnkRemote_SelectAll.Enabled = False
    Me.lnkRemote_SelectAll.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lnkRemote_SelectAll.Location = New System.Drawing.Point(510, 338)
    Me.lnkRemote_SelectAll.Name = "lnkRemote_SelectAll"
    Me.lnkRemote_SelectAll.Size = New System.Drawing.Size(56, 16)
    Me.lnkRemote_SelectAll.TabIndex = 7
    Me.lnkRemote_SelectAll.TabStop = True
    Me.lnkRemote_SelectAll.Text = "Select All"
    Me.lnkRemote_SelectAll.TextAlign = System.Drawing.ContentAlignment.TopLeft
    '
    'btnRemote_Delete
    '
    Me.btnRemote_Delete.CausesValidation = False
    Me.btnRemote_Delete.Enabled = False
    Me.btnRemote_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnRemote_Delete.Location = New System.Drawing.Point(578, 22)
    Me.btnRemote_Delete.Name = "btnRemote_Delete"
    Me.btnRemote_Delete.Size = New System.Drawing.Size(96, 24)
    Me.btnRemote_Delete.TabIndex = 6
    Me.btnRemote_Delete.Text = "Delete"
    '
    'lsvRemote
    '
    Me.lsvRemote.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colPeriod, Me.colTitle})
    Me.lsvRemote.FullRowSelect = True
    Me.lsvRemote.HideSelection = False
    Me.lsvRemote.Location = New System.Drawing.Point(22, 22)
    Me.lsvRemote.Name = "lsvRemote"
    Me.lsvRemote.Size = New System.Drawing.Size(544, 312)
    Me.lsvRemote.TabIndex = 5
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
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(616, 420)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 2
    Me.btnHelp.Text = "Help"
    '
    'btnClose
    '
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(512, 420)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 1
    Me.btnClose.Text = "Close"
    '
    'btnStackPost
    '
    Me.btnStackPost.Location = New System.Drawing.Point(437, 18)
    Me.btnStackPost.Name = "btnStackPost"
    Me.btnStackPost.Size = New System.Drawing.Size(73, 24)
    Me.btnStackPost.TabIndex = 3
    Me.btnStackPost.Text = "Post..."
    Me.btnStackPost.UseVisualStyleBackColor = True
    '
    'Form1099Selection
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(722, 448)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.ReportTabs)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "Form1099Selection"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Select Report"
    Me.ReportTabs.ResumeLayout(False)
    Me.tabPayDate.ResumeLayout(False)
    Me.tabTax.ResumeLayout(False)
    Me.tabSummary.ResumeLayout(False)
    Me.tabCombined.ResumeLayout(False)
    Me.tabManagement.ResumeLayout(False)
    Me.tabDepartment.ResumeLayout(False)
    Me.tbsOther.ResumeLayout(False)
    Me.tabStack.ResumeLayout(False)
    Me.tabStack.PerformLayout()
    Me.tabRemote.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
End Namespace
