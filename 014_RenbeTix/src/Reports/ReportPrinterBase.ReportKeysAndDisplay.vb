' Looks up the display title for a report identifier, sets up the print document's page settings
' from the report layout, opens the layout editor, and opens the preview window. Each title comes
' from a shared function on a separate report class, so titles can be fetched without an instance.
' ApplyPrinterSettings replaces Layout and reconfigures Document2. ShowLayoutEditor later hands
' that Layout to an editor form, and ShowDisplayWindow binds Document2 to a preview form.
' ReportTitle is shared by all three: it names the print job, heads the layout editor and titles
' the report.
Imports RenbeTix
Imports RenbeTix.Support.cEnum
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Microsoft.VisualBasic.Devices
Imports System.Drawing.Printing

Namespace Reports
Partial Friend MustInherit Class ReportPrinterBase
#Region " Locals "

#End Region
#Region " Rp Titles "
    ''' <summary>
    ''' Shared, so any caller can turn an RpIdentifier into a title string without a printer object.
    ''' The text comes entirely from the class each case delegates to.
    ''' </summary>
    Public Overloads Shared Function GetReportTitle(ByVal iRp As RpIdentifier) As String
        ' Select Case runs only the first Case whose value equals iRp, so each identifier resolves
        ' to exactly one delegated call.
        Select Case iRp
            ' Many cases call a parameterless key or name function on a single class, so that
            ' class alone decides the text for this identifier.
            Case RpIdentifier.rp970_Aged_Trial_Balance '2200
                Return CheckXmlBuilder.GetScreenKey()
            Case RpIdentifier.rp971_CPA '2201
                Return CheckSummaryPrinter.GetSummaryKey()
            Case RpIdentifier.rp0102_CkList '102
                Return DepositRequirementReport.GetReportIdentifier()
            Case RpIdentifier.rp0103_CkRegister '103
                Return GeneralLedgerReport.GetReportKey()
            Case RpIdentifier.rp108_check_register_by_payee '108
                Return GeneralLedgerReport2.GetReportCode()
            Case RpIdentifier.rp0105_CkDetail
                Return PayrollDetailsReport.GetReportId()
            Case RpIdentifier.rp0106_CkDepositTicket
                Return PayrollRecordsReport.GetReportKey()
            Case RpIdentifier.rp107_DepositTicketRx
                Return RegisterReport.GetReportCode()
            Case RpIdentifier.rp109_reprint_checks '109
                Return PayDateOverviewReport.GetReportKey()
            Case RpIdentifier.rp112_checks_in_guaranteed_order '112
                Return DepositRequirementReport2.GetReportId()
            Case RpIdentifier.rp115_reprint_Zero_PayAdvice '115
                Return Form1099DetailsReport.GetReportIdentifier()
            Case RpIdentifier.rp116_reprint_checks_by_number '116
                Return Form1099RecordsReport.GetReportKey()

            ' Several identifiers share one class whose function takes the identifier itself. One
            ' function then serves a whole family, for example this one and the one-column variant
            ' below.
            Case RpIdentifier.rp1000_Income_Statement
                Return TaxStatusReport.StatusFieldLabel(RpIdentifier.rp1000_Income_Statement)
            Case RpIdentifier.rp1002_Balance_Sheet
                Return LiabilityReport.GetReportCodeName(RpIdentifier.rp1002_Balance_Sheet)
            Case RpIdentifier.rp1004_Balance_Sheet_with_CurrentandPrev_Yrs_Bal_R1
                Return LiabilityReport.GetReportCodeName(RpIdentifier.rp1004_Balance_Sheet_with_CurrentandPrev_Yrs_Bal_R1)
            Case RpIdentifier.rp1001_Income_Statement_1Column
                Return TaxStatusReport.StatusFieldLabel(RpIdentifier.rp1001_Income_Statement_1Column)
            Case RpIdentifier.rp1003_Balance_Sheet_With_Budget
                Return LiabilityReport.GetReportCodeName(RpIdentifier.rp1003_Balance_Sheet_With_Budget)
            Case RpIdentifier.rp1005_Balance_Sheet_with_YTD_Activity
                Return LiabilityReport.GetReportCodeName(RpIdentifier.rp1005_Balance_Sheet_with_YTD_Activity)
            Case RpIdentifier.rp1105_Income_Statement_for_3Col_Bud '1105
                Return Form941Report2.GetReportCode()
            Case RpIdentifier.rp1106_Income_Statement_for_2Col_Bud '1106
                Return Form943Report.GetReportIdentifier()
            Case RpIdentifier.rp1109_Income_Statement_per_Actile_Column '1109
                Return Form944Report.GetReportName()
            Case RpIdentifier.rp1108_Income_Statement_for_Columnized_Per_Bud '1108
                Return ScheduleHForm.GetReportName()
            Case RpIdentifier.rp1107_Income_Statement_for_Columnized_Budget '1107
                Return Form945Report.GetIdentifier()

            ' Each journal and ledger identifier here maps to its own class, so changing one title
            ' does not affect its neighbours.
            Case RpIdentifier.rp1210_Check_Journal
                Return AlaskaQuarterlyReport.GetReportKey()
            Case RpIdentifier.rp1215_Cash_Disbursement_Journal
                Return AlabamaQuarterlyReport.GetReportKey()
            Case RpIdentifier.rp1220_Recurring_Journal_Master_List
                Return ArkansasQuarterlyReport.GetReportKey()
            Case RpIdentifier.rp1225_Accrual_Reversal_Journal
                Return ArizonaUiReport.GetReportCode()
            Case RpIdentifier.rp1230_Recurring_Journal
                Return CaliforniaDe6Report.GetReportCode()
            Case RpIdentifier.rp1231_Auto_Adjust_Journal_Master_List '1231
                Return CaliforniaDe7Report.GetReportCode()
            Case RpIdentifier.rp1232_Auto_Adjust_Journal '1232
                Return CaDe88DepositReport.GetReportId()
            Case RpIdentifier.rp1235_Cash_Receipts_Journal '1235
                Return ColoradoUitr1Report.GetReportId()
            Case RpIdentifier.rp1241_Void_Check_Journal
                Return CtUc2Report.GetReportKey()
            Case RpIdentifier.rp1240_General_Journal
                Return CtWithholdingReport.GetReportKey()
            Case RpIdentifier.rp1245_Cash_Flush_Journal
                Return DcUc30Report.GetReportId()
            Case RpIdentifier.rp1250_General_Ledger '1250
                Return DeUc8Report.GetReportId()
            Case RpIdentifier.rp21255_General_Ledger_Detail '21255
                Return FlUct6Report.GetReportId()
            Case RpIdentifier.rp1260_Dated_Common_Ledger '1260
                Return GaDol4NPartIReport.ReportCode()
            Case RpIdentifier.rp1261_GL_Ledger_Locked '1261
                Return GaDol4NPartIIReport.ReportCode()
            Case RpIdentifier.rp1265_Ledger_Summary '1265
                Return HiUcB6Report.ReportCode()
            Case RpIdentifier.rp1270_Ledger_by_Account '1270
                Return IaEmployerContributionReport.GetReportName()
            Case RpIdentifier.rp1275_Ledger_by_Fund '1275
                Return IdUnemploymentTaxReport.GetReportName()
            Case RpIdentifier.rp1280_Ledger_by_Date '1280
                Return IllinoisUi340Report.GetIllinoisUi340ReportCode()
            Case RpIdentifier.rp1285_Financial_Statement_Export '1285
                Return IndianaUc1Report.GetIndianaUc1ReportCode()
            Case RpIdentifier.rp1286_Financial_Statement_Export_Detail '1286
                Return IndianaUc5Report.GetIndianaUc5ReportCode()
            Case RpIdentifier.rp1290_Ledger_Archive '1290
                Return KansasCns100Report.GetKansasCns100ReportCode()
            Case RpIdentifier.rp1295_Ledger_Audit_Trail '1295
                Return KyUi3WageDetailReport.GetReportId()
            Case RpIdentifier.rp1300_AR_Summary '1300
                Return LaEs4WageTaxReport.GetReportId()

            ' The mapping is not ordered by identifier number; a Case can be placed anywhere
            ' because matching is by value, not position.
            Case RpIdentifier.rp1305_AR_Aging_Analysis '1305 
                Return MaEmployerContributionReport.GetReportCode()
            Case RpIdentifier.rp1308_Balance_for_Available_MonthlyBudgets '1308
                Return MaWageReport.GetReportCode()
            Case RpIdentifier.rp1306_CIT_Aging_Analysis '1306
                Return MaHealthInsuranceReport.GetReportId()
            Case RpIdentifier.rp1310_Baddebt_Estimate_by_Balance_Analysis '1310
                Return MarylandOuiReport.GetCode()
            Case RpIdentifier.rp1311_Baddebt_Estimate_by_Accrual_Analysis '1311
                Return MdWithholdingReconciliation.GetReportCode()
            Case RpIdentifier.rp1316_Customer_List '1316
                Return MaineForm941C1Report.GetCode()
            Case RpIdentifier.rp1321_Long_Customer_List '1321
                Return MichiganUiaReport.GetMiReportCode()
            Case RpIdentifier.rp1325_Missing_Information_Report
                Return MinnesotaUiReport.GetMnReportCode()
            Case RpIdentifier.rp1330_Customer_Mailing_Labels
                Return MissouriModesReport.GetMoReportCode()
            Case RpIdentifier.rp1340_AR_Statements
                Return MtUi5Report.GetMtUi5ReportCode()
            Case RpIdentifier.rp1340_AR_Statements
                Return MtUi5Report.GetMtUi5ReportCode()

            Case RpIdentifier.rp1345_AP_Aging_Analysis_for_date '1345
                Return NcUi101Report.GetNcUi101ReportCode()
            Case RpIdentifier.rp1350_AP_Breakdown_for_Selected_Accounts '1350
                Return NorthDakotaWageReport.GetReportId()
            Case RpIdentifier.rp1355_AP_Breakdown_With_Mtd_and_Ytd_Activity '1355
                Return NebraskaUiReport.GetReportId()
            Case RpIdentifier.rp1360_Accountspayable_Monthlyactivity_Report '1360
                Return NewHampshireWageReport.GetReportId()
            Case RpIdentifier.rp1365_Paid_invoicelisting_bydatepaid '1365
                Return NjQuarterlyReport.GetNjReportCode()
            Case RpIdentifier.rp1366_Open_invoicelisting_by_dateofinvoice '1366
                Return NjWageReport.GetWrReportCode()
            Case RpIdentifier.rp1370_AP_Invoice_List '1370
                Return NmWageContributionReport.GetNmReportCode()
            Case RpIdentifier.rp1380_AP_Posted_Voucher_List '1380
                Return NevadaWageDetailReport.GetReportFormName()
            Case RpIdentifier.rp1375_AP_Unposted_Voucher_List '1375
                Return NewYorkCombinedReturn.GetReportFormName()
            Case RpIdentifier.rp1386_Missing_Information_Report
                Return OhioContributionReport.GetReportCode()
            Case RpIdentifier.rp1385_AP_Voucher_Listing_By_Status '1385
                Return OhioWageReport.GetReportCode()
            Case RpIdentifier.rp1390_AP_Voucher_Listing_1099
                Return OklahomaOesReport.GetReportCode()
            Case RpIdentifier.rp1395_AP_Vendor_List
                Return OregonCombinedPayrollTaxReport.GetReportIdentifier()
            Case RpIdentifier.rp1400_Miscellaneous_Income_Statement
                Return PaUc2EmployerReport.GetReportCode()
            Case RpIdentifier.rp1401_Miscellaneous_Aggregated_Income_Statement
                Return PaUc2FacsimileWageReport.GetReportCode()
            Case RpIdentifier.rp1402_Miscellaneous_Columnized_Income_Statement
                Return PaUc2PrintOnFormWageReport.GetReportCode()
            Case RpIdentifier.rp1410_Subsidiary_Activity_Statement
                Return RiTx17QuarterlyReport.GetReportCode()
            Case RpIdentifier.rp1415_General_Ledger_Master_list '1415
                Return ScUce120Report.GetReportId()
            Case RpIdentifier.rp1420_General_Ledger_Transaction_list '1420
                Return SdUid21Report.GetReportId()
            Case RpIdentifier.rp1425_Trial_Balance_List '1425
                Return TnLb0456Report.GetReportId()
            Case RpIdentifier.rp1430_Trial_Balance_for_Two_Periods_List
                Return TxC3Report.GetReportName()
            Case RpIdentifier.rp1435_GL_Account_List '1435
                Return UtUi3Report.GetReportName()
            Case RpIdentifier.rp1440_Recurring_Journal_Entries_List '1440
                Return VaFc20Report.GetReportName()
            Case RpIdentifier.rp1450_Current_Month_Actual_correctingjournalentriesreport
                Return VtQuarterlyWageReport.GetVtReportId()
            Case RpIdentifier.rp1455_closing_entries '1455
                Return WaWageDetailReport.GetWaReportId()
            Case RpIdentifier.rp1457_Accrual_Reversal_Entries '1457
                Return WaIifReport.GetReportCode()
            Case RpIdentifier.rp1460_Journal_Activity
                Return WisconsinUcReport.GetReportCode()
            Case RpIdentifier.rp1465_Fund_Based_Journal_Activity '1465
                Return WestVirginiaUcReport.GetReportCode()
            Case RpIdentifier.rp1601_Balance_sheet_by_fund
                Return CombinedLocalTaxReport.GetReportCode()
            Case RpIdentifier.rp1602_Balance_sheet_by_account
                Return LocalWithholdingReport.GetReportId()
            Case RpIdentifier.rp1603_Income_statement_by_fund
                Return LocalTaxByEmployeeReport.ReportName()
            Case RpIdentifier.rp1604_Income_statement_by_account
                Return LocalTaxByEmployeeAddressReport.ReportName()
            Case RpIdentifier.rp1141_GL_with_Budget_and_Actual
                Return SocialSecurityRecapReport.GetCode()
            Case RpIdentifier.rp1142_GL_with_Prior_Year_Budget_YTD_Activity
                Return PayrollReport2.GetReportName(RpIdentifier.rp1142_GL_with_Prior_Year_Budget_YTD_Activity)
            Case RpIdentifier.rp1143_GL_with_Transaction_Notes '1143
                Return PayrollReportForm.GetTitle(RpIdentifier.rp1143_GL_with_Transaction_Notes)
            Case RpIdentifier.rp1144_GL_with_Generic_Columns '1144
                Return ExcessTipsReport.GetReportName()
            Case RpIdentifier.rp320_monthTotals
                Return PayrollReportForm.GetTitle(RpIdentifier.rp320_monthTotals)
            Case RpIdentifier.rp321_quarterTotals
                Return PayrollReportForm.GetTitle(RpIdentifier.rp321_quarterTotals)
            Case RpIdentifier.rp370_monthAccountsPayDistr
                ' The identifier is passed through so the controller can return the code
                ' registered for that specific report.
                Return ReportController.ReportCodeFor(RpIdentifier.rp370_monthAccountsPayDistr)
            Case RpIdentifier.rp371_quarterAccountsPayDistr
                Return ReportController.ReportCodeFor(RpIdentifier.rp371_quarterAccountsPayDistr)
            Case RpIdentifier.rp1800_Statement_of_Functional_Activities
                Return TaxStatusReport.StatusFieldLabel(RpIdentifier.rp1800_Statement_of_Functional_Activities)
            Case RpIdentifier.rp1802_Statement_of_Cash_Flows
                Return LiabilityReport.GetReportCodeName(RpIdentifier.rp1802_Statement_of_Cash_Flows)
            Case RpIdentifier.rp1804_Statement_of_Cash_Flows_With_MonthAndYR_Columns
                Return LiabilityReport.GetReportCodeName(RpIdentifier.rp1804_Statement_of_Cash_Flows_With_MonthAndYR_Columns)
            Case RpIdentifier.rp1806_Financial_DashBoard
                Return RetirementReport.ReportKey()

            ' These three identifiers each map to a distinct parameterless function on a different
            ' class.
            Case RpIdentifier.rp2302_VendorListingByAlphabetName
                Return LeaveBalancesReport.GetReportCode()
            Case RpIdentifier.rp2301_1099_Misc_Int_Dividend_Report
                Return LeaveSummaryReport.GetReportKey()
            Case RpIdentifier.rp2303_TaxableIncomeStatementReport
                Return LeaveDetailsReport.GetReportKey()

            ' All petty cash identifiers except the first route to one function that receives the
            ' identifier. Adding a new petty cash variant means handling it there as well as
            ' adding a Case here.
            Case RpIdentifier.rp505_cmRecon
                Return EducationTrainingReport.GetReportCode()
            Case RpIdentifier.rp500_PettyCashList
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp500_PettyCashList)
            Case RpIdentifier.rp501_petty_cash_register_by_date
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp501_petty_cash_register_by_date)
            Case RpIdentifier.rp502_petty_cash_register_by_account_numbe
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp502_petty_cash_register_by_account_numbe)
            Case RpIdentifier.rp503_petty_cash_register_by_account_name
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp503_petty_cash_register_by_account_name)
            Case RpIdentifier.rp504_petty_cash_register_by_payee_name
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp504_petty_cash_register_by_payee_name)
            Case RpIdentifier.rp510_petty_cash_recon
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp510_petty_cash_recon)
            Case RpIdentifier.rp511_petty_cash_recon_by_date
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp511_petty_cash_recon_by_date)
            Case RpIdentifier.rp512_petty_cash_recon_by_account_number
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp512_petty_cash_recon_by_account_number)
            Case RpIdentifier.rp513_petty_cash_recon_by_account_name
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp513_petty_cash_recon_by_account_name)
            Case RpIdentifier.rp514_petty_cash_recon_by_payee_name
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp514_petty_cash_recon_by_payee_name)
            Case RpIdentifier.rp515_petty_cash_recon_summary
                Return EmployeeRosterReport.GetReportKey(RpIdentifier.rp515_petty_cash_recon_summary)

            ' Deposit and wire listings share one function keyed by identifier, in the same
            ' pattern as the petty cash block above.
            Case RpIdentifier.rp550_DepositList
                Return Form1099Report.GetKey(RpIdentifier.rp550_DepositList)
            Case RpIdentifier.rp551_DepositRegisteredByDate
                Return Form1099Report.GetKey(RpIdentifier.rp551_DepositRegisteredByDate)
            Case RpIdentifier.rp552_DepositRegisteredByLdg
                Return Form1099Report.GetKey(RpIdentifier.rp552_DepositRegisteredByLdg)
            Case RpIdentifier.rp560_wireList
                Return Form1099Report.GetKey(RpIdentifier.rp560_wireList)
            Case RpIdentifier.rp561_wireByDate
                Return Form1099Report.GetKey(RpIdentifier.rp561_wireByDate)
            Case RpIdentifier.rp562_wireByLdg
                Return Form1099Report.GetKey(RpIdentifier.rp562_wireByLdg)
            Case RpIdentifier.rp563_wireByPayee
                Return Form1099Report.GetKey(RpIdentifier.rp563_wireByPayee)
            ' The monthly reconciliation variants all pass their own identifier to one label
            ' function, which must recognise every value listed here.
            Case RpIdentifier.rp600_tp_monthly_DPL_reconciliation
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp600_tp_monthly_DPL_reconciliation)
            Case RpIdentifier.rp601_tp_monthly_reconciliation
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp601_tp_monthly_reconciliation)
            Case RpIdentifier.rp610_tp_monthly_reconciliation_void_check_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp610_tp_monthly_reconciliation_void_check_only)
            Case RpIdentifier.rp611_tp_monthly_reconciliation_long_check_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp611_tp_monthly_reconciliation_long_check_only)
            Case RpIdentifier.rp612_tp_monthly_reconciliation_DPL_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp612_tp_monthly_reconciliation_DPL_only)
            Case RpIdentifier.rp613_tp_monthly_reconciliation_payroll_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp613_tp_monthly_reconciliation_payroll_only)
            Case RpIdentifier.rp614_tp_monthly_reconciliation_journal_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp614_tp_monthly_reconciliation_journal_only)
            Case RpIdentifier.rp615_tp_monthly_reconciliation_tax_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp615_tp_monthly_reconciliation_tax_only)
            Case RpIdentifier.rp616_tp_monthly_reconciliation_entries_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp616_tp_monthly_reconciliation_entries_only)
            Case RpIdentifier.rp617_tp_monthly_reconciliation_transmittal_only
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp617_tp_monthly_reconciliation_transmittal_only)

            ' This continues the same reconciliation label function for the wire, deposit,
            ' combined and running-balance variants.
            Case RpIdentifier.rp650_tp_monthly_wire_reconciliation
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp650_tp_monthly_wire_reconciliation)
            Case RpIdentifier.rp651_tp_monthly_deposit_reconciliation
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp651_tp_monthly_deposit_reconciliation)
            Case RpIdentifier.rp660_tp_monthly_reconciliation_with_depandwire_combined
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp660_tp_monthly_reconciliation_with_depandwire_combined)
            Case RpIdentifier.rp661_tp_monthly_reconciliation_with_depandwir_comb_with_running_bal
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp661_tp_monthly_reconciliation_with_depandwir_comb_with_running_bal)
            Case RpIdentifier.rp662_tp_monthly_reconciliation_void_cks_bottom_page
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp662_tp_monthly_reconciliation_void_cks_bottom_page)
            Case RpIdentifier.rp663_tp_monthly_reconciliation_void_cks_below_checks
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp663_tp_monthly_reconciliation_void_cks_below_checks)
            Case RpIdentifier.rp664_tp_monthly_reconciliation_VoidbelowCk_combine_deptandwires
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp664_tp_monthly_reconciliation_VoidbelowCk_combine_deptandwires)
            Case RpIdentifier.rp665_tp_monthly_reconciliation_VoidbelowCk_combine_depandwires_with_running_bal
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp665_tp_monthly_reconciliation_VoidbelowCk_combine_depandwires_with_running_bal)
            Case RpIdentifier.rp666_tp_monthly_reconciliation_void_ck_bottom_page_combine_dep_and_wire_with_running_bal
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp666_tp_monthly_reconciliation_void_ck_bottom_page_combine_dep_and_wire_with_running_bal)
            Case RpIdentifier.rp667_tp_monthly_reconciliation_VoidCkBelowCk_depandwir_combwith_rbal
                Return PayrollReport.GetReportCodeLabel(RpIdentifier.rp667_tp_monthly_reconciliation_VoidCkBelowCk_depandwir_combwith_rbal)

            ' Cost distribution titles mix parameterless functions with a per-identifier lookup on
            ' NotesReport.
            Case RpIdentifier.rp1901_Cost_Distribution_ByObject
                Return CompanyListReport.GetReportName()
            Case RpIdentifier.rp1904_Cost_Distribution_Correction_Report
                Return CompanyAddressReport.GetReportName()
            Case RpIdentifier.rp1902_Cost_Distribution_By_Prg_Act_Cls
                Return NotesReport.GetReportKeyFor(RpIdentifier.rp1902_Cost_Distribution_By_Prg_Act_Cls)
            Case RpIdentifier.rp1903_Cost_Distribution_Obj_Dept_Prj
                Return AbbreviationReport.GetReportKey()
            Case RpIdentifier.rp1910_Cost_Distribution_Time_Sheet_by_employee
                Return EmployeeSetupReport.GetCode()
            Case RpIdentifier.rp1911_Cost_Distribution_Time_Sheet_by_employee_With_approval
                Return NotesReport.GetReportKeyFor(RpIdentifier.rp1911_Cost_Distribution_Time_Sheet_by_employee_With_approval)
            Case RpIdentifier.rp1920_Employee_Tdd_by_employee_and_Prj_Active
                Return RecipientSetupForm.GetReportKey()
            Case RpIdentifier.rp1921_Employee_Tdd_by_employee_and_Prj_Active_with_Approval
                Return NotesReport.GetReportKeyFor(RpIdentifier.rp1921_Employee_Tdd_by_employee_and_Prj_Active_with_Approval)
            Case RpIdentifier.rp1905_Cost_Distribution_By_Department
                ' The value returned by GetReportCode is indexed with 1905, and that element is
                ' converted to a string with CStr.
                Return CStr(CompanySetupReport.GetReportCode()(1905))
            Case RpIdentifier.rp1930_Employee_Time_And_Attendance_By_Employee_By_Date
                ' The same call also serves a later identifier, so both reports get an identical
                ' title.
                Return TimesheetLogReport.GetReportKey()

            ' Every purchase order identifier resolves through the category key function with its
            ' own identifier as the argument.
            Case RpIdentifier.rp401_PurchOrd_Mstr_List
                Return ReportForm.GetCategoryKey(RpIdentifier.rp401_PurchOrd_Mstr_List)
            Case RpIdentifier.rp400_Open_Purchase_Order_list
                Return ReportForm.GetCategoryKey(RpIdentifier.rp400_Open_Purchase_Order_list)
            Case RpIdentifier.rp402_PurchaseOrderActualByMCD
                Return ReportForm.GetCategoryKey(RpIdentifier.rp402_PurchaseOrderActualByMCD)
            Case RpIdentifier.rp410_Purchase_Order_Maintenance_Form_by_append_wlevelOscardDesc
                Return ReportForm.GetCategoryKey(RpIdentifier.rp410_Purchase_Order_Maintenance_Form_by_append_wlevelOscardDesc)
            Case RpIdentifier.rp411_Purchase_Order_Maintenance_Form_by_append_wlevelOscardDescOresrctotal
                Return ReportForm.GetCategoryKey(RpIdentifier.rp411_Purchase_Order_Maintenance_Form_by_append_wlevelOscardDescOresrctotal)
            Case RpIdentifier.rp412_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_ascqty
                Return ReportForm.GetCategoryKey(RpIdentifier.rp412_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_ascqty)
            Case RpIdentifier.rp413_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_ascqty_wsrc_total
                Return ReportForm.GetCategoryKey(RpIdentifier.rp413_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_ascqty_wsrc_total)
            Case RpIdentifier.rp414_Purchase_Order_Maint_Form_bypo_wlevelOscard_descqty
                Return ReportForm.GetCategoryKey(RpIdentifier.rp414_Purchase_Order_Maint_Form_bypo_wlevelOscard_descqty)
            Case RpIdentifier.rp415_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_descqty_wsrc_total
                Return ReportForm.GetCategoryKey(RpIdentifier.rp415_Purchase_Order_Maintenance_Form_bypo_wlevelOscard_descqty_wsrc_total)
            Case RpIdentifier.rp450_Purchase_Order_Searching_List
                Return ReportForm.GetCategoryKey(RpIdentifier.rp450_Purchase_Order_Searching_List)
            Case RpIdentifier.rp460_Purchase_Order_Requested_by_Vnd
                Return ReportForm.GetCategoryKey(RpIdentifier.rp460_Purchase_Order_Requested_by_Vnd)
            Case RpIdentifier.rp461_Purchase_Order_Requested_by_NO
                Return ReportForm.GetCategoryKey(RpIdentifier.rp461_Purchase_Order_Requested_by_NO)
            Case RpIdentifier.rp462_Purchase_Order_Requested_by_DATE
                Return ReportForm.GetCategoryKey(RpIdentifier.rp462_Purchase_Order_Requested_by_DATE)
            Case RpIdentifier.rp463_Purchase_Order_Requested_by_Dept_state
                Return ReportForm.GetCategoryKey(RpIdentifier.rp463_Purchase_Order_Requested_by_Dept_state)

            ' The inventory and asset identifiers map one-to-one onto separate classes.
            Case RpIdentifier.rp2400_Item_Master_Phys_Inventory_by_Item_Code
                Return TimesheetDateListReport.GetReportCode()
            Case RpIdentifier.rp2401_Phys_Inventory_Audit_list
                Return TimesheetDailyReport.GetReportKey()
            Case RpIdentifier.rp2402_Inv_Turnover_Summary
                Return TimesheetDetailReport.GetReportCode()
            Case RpIdentifier.rp2403_Asset_Registration_Report
                Return TimesheetSummaryReport.GetReportCode()

            Case RpIdentifier.rp2450_Property_Mstr_Rcls_byGrp_AND_County_Tn
                Return CertifiedPayrollReport.GetReportId()
            Case RpIdentifier.rp2008_Disbursement_Voucher
                Return DirectDepositJournal.GetTitle()
            Case RpIdentifier.rp2007_Purchase_Requisition
                Return ProcessingLogReport.GetTitle()
            Case RpIdentifier.rp2020_Mrp_viewListing
                Return TimesheetLogReport.GetReportKey()
            Case RpIdentifier.rp2012_Mrp_Bills
                Return ExportLogReport.GetExportLogName()
            Case RpIdentifier.rp2004_CC_Rmt_PO
                Return PayrollWorksheet.GetCode()
            Case RpIdentifier.rp2005_CC_Rmt_PO_Easy
                Return Form1099WorksheetReport.GetWorksheetKey()
            Case RpIdentifier.rp2030_Purchase_requsition_form_separatepurrequsitiondesc
                Return Form1099FilingLogReport.GetProcessingKey()
            Case RpIdentifier.rp2031_Purchase_requsition_easyview_form_separatepurrequsitiondesc
                Return Form1099JournalReport.GetProcessingKey()
            ' Any identifier not listed yields an empty string rather than an error, so callers
            ' get a blank title for unmapped reports.
            Case Else
                Return ""
        End Select

    End Function
#End Region
    ''' <summary>
    ''' pPortrait takes priority over pLandscape when both are True. With neither set, the
    ''' orientation comes from the layout. pPaperSize and pPaperSrc are handed only to the new
    ''' layout.
    ''' </summary>
    Protected Sub ApplyPrinterSettings(Optional ByVal pPortrait As Boolean = False, Optional ByVal pLandscape As Boolean = False, Optional ByVal pPaperSize As String = "**", Optional ByVal pPaperSrc As Integer = 0)
        ' Each call builds a fresh layout from Identifier2. Any layout object given to an editor
        ' before this call is no longer the one this class holds.
        Layout = New cRxLayout(Identifier2, pPaperSize, pPaperSrc)
        Dim RptPS As PageSettings, PS As PaperSize, PSS As PaperSource
        ' The existing printer settings of the document are reused, so the chosen printer stays
        ' the same and only page setup changes.
        Dim PrtS As PrinterSettings = Document2.PrinterSettings
        ' The paper source that the constructor took from pPaperSrc is always overwritten here.
        ' The program's setting picks either the user's own source or the program-wide one. A
        ' missing setting reads as "User", and any other stored text selects the program-wide
        ' source.
        If AppState.Program.GetSetting("Program", "Printer Option", "User") = "User" Then 'default
            Layout.PaperSourceKind = AppState.User.PaperSource
            Layout.PaperSourceName = AppState.User.PaperSourceName
        Else
            Layout.PaperSourceKind = AppState.Program.Persisted.PaperSource
            Layout.PaperSourceName = AppState.Program.Persisted.PaperSourceName
        End If

        ' Modify the print document to the layout.
        PS = New PaperSize
        ' If no size matches, the loop finishes with PS holding the last size in the collection.
        ' PS stays a new, blank PaperSize only when the printer lists no sizes.
        For Each PS In PrtS.PaperSizes
            If PS.Kind = Layout.PaperSizeKind Then Exit For
        Next PS
        PSS = New PaperSource
        ' A source matches only if both its kind and its name equal the layout's values. Otherwise
        ' PSS ends as the last source listed, or stays a blank PaperSource if there are none.
        For Each PSS In PrtS.PaperSources
            If PSS.Kind = Layout.PaperSourceKind AndAlso PSS.SourceName = Layout.PaperSourceName Then Exit For
        Next PSS

        ' Fresh page settings are built instead of editing the document's current ones. Assigning
        ' them to DefaultPageSettings below then applies the whole set together.
        RptPS = New PageSettings
        RptPS.PrinterSettings = PrtS
        RptPS.PaperSize = PS
        RptPS.PaperSource = PSS

        ' Example: ApplyPrinterSettings(True, True) gives portrait. An explicit choice is written
        ' back into Layout so the layout and the page settings agree.
        If pPortrait Then
            RptPS.Landscape = False : Layout.Landscape = False
        ElseIf pLandscape Then
            RptPS.Landscape = True : Layout.Landscape = True
        Else
            ' In the default case only the page settings follow the layout; Layout itself is left
            ' unchanged.
            RptPS.Landscape = Layout.Landscape
        End If
        Document2.DefaultPageSettings = RptPS
        ' StandardPrintController prints without the progress dialog that a WinForms PrintDocument
        ' shows by default.
        Document2.PrintController = New Printing.StandardPrintController
        ' DocumentName is the job name the print spooler displays for this report.
        Document2.DocumentName = ReportTitle
    End Sub
    ''' <summary>
    ''' Opens the compact editor while IsBusy is True and the full editor otherwise. Both receive
    ''' the current Layout, so edits land on the object this class uses.
    ''' </summary>
    Public Sub ShowLayoutEditor(Optional ByVal pbModal As Boolean = False)
        ' Without permission the method warns the user, pops the top entry from the session form
        ' stack, and returns without opening any editor.
        If CanChangeLayout = False Then
            MessageBox.Show("You do not have permission to change the layout of this report. Check with your administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : AppState.Session.FormStack.Pop()
            Exit Sub
        End If
        If IsBusy = True Then
            Dim ruf As New frmRxLayoutMod_Mini(Layout, pbModal)
            ' The editor title joins ReportTitle and Filter2 with no separator between them.
            ruf.txtRpTitle.Text = ReportTitle & Filter2
            If pbModal Then
                ' In modal mode ShowDialog blocks the caller until the editor closes, and the form
                ' is centred on its parent.
                ruf.StartPosition = FormStartPosition.CenterParent : ruf.ShowDialog()
            Else
                ' In non-modal mode the form becomes an MDI child of the primary window and
                ' control returns immediately.
                ruf.StartPosition = FormStartPosition.CenterScreen : ruf.MdiParent = AppState.Session.fPrimary : ruf.Show()
            End If
        Else
            ' The full editor takes only the layout. Whether it is modal depends solely on how it
            ' is shown below.
            Dim ruf As New frmRxLayoutMod(Layout)
            ruf.txtRpTitle.Text = ReportTitle & Filter2
            If pbModal Then
                ' ShowDialog here also blocks until the full editor closes.
                ruf.ShowDialog()
            Else
                ' Non-modal full editors are hosted as MDI children of the primary window, like
                ' the compact one.
                ruf.MdiParent = AppState.Session.fPrimary : ruf.Show()

            End If
        End If
    End Sub

#Region " Display/Preview "
    ''' <summary>
    ''' Resets the preview position, paging and zoom, binds Document2 to a preview form, and lays
    ''' out optional toolbar buttons. When pblnMakeNewForm is False, bf_Display must already hold a
    ''' form from an earlier call, and that form is repopulated.
    ''' </summary>
    Protected Sub ShowDisplayWindow(Optional ByVal pblnMakeNewForm As Boolean = True)
        ' The landscape flag is set to True on every call, whatever the layout's orientation.
        IsLandscape = True
        FirstPageNumber = 1                  'initialize preview page to 1
        ' MarginRight takes the value of LastPage2, the same value later given to the preview's
        ' Rows.
        MarginRight = LastPage2
        CurrentPage = 1
        OffsetX = 0
        OffsetY = 0
        OffsetX2 = 0
        LineSpacing = 0
        ZoomPercent = 100                'reset zoom factor

        ' Passing False keeps the existing window, so the preview is refreshed in place instead of
        ' opening a second one.
        If pblnMakeNewForm Then bf_Display = New frmRxDisplay
        ' The display always becomes an MDI child of the primary window, including when it is
        ' reused.
        bf_Display.MdiParent = AppState.Session.fPrimary
        bf_Display.ppv.Document = Document2
        ' LastPage2 sets the preview's Rows after the document is bound and before the preview is
        ' rebuilt.
        bf_Display.ppv.Rows = LastPage2
        ' The preview is rebuilt only after both Document and Rows are set, so it reflects the
        ' current document.
        bf_Display.ppv.InvalidatePreview()
        ' The text changes only when either flag is set; otherwise the Print button keeps its
        ' designer text.
        If AllowPrintOptions Or PrintLabelRequested Then bf_Display.btnPrint.Text = "Print..."

        Dim i As Integer = 1
        ' Optional buttons are placed leftward from the Print button's left edge, one slot per
        ' visible button.
        Dim x_First As Integer = bf_Display.btnPrint.Left
        ' Each slot is the Print button's width plus a 4-pixel gap. All optional buttons are
        ' assumed to be about that wide.
        Dim x_Width As Integer = bf_Display.btnPrint.Width + 4

        ' The counter i advances only when a button is shown, so visible buttons pack together
        ' without gaps. Example: with btnPrint.Left 600 and Width 76 the slot is 80; if this
        ' button is hidden and btnFile is shown, btnFile goes to 520 and the next visible one to
        ' 440.
        bf_Display.btnPost.Visible = IsPageNumbered : If IsPageNumbered Then bf_Display.btnPost.Left = x_First - (i * x_Width) : i += 1

        ' A hidden button keeps whatever Left it already had, which does not matter because it is
        ' not drawn.
        bf_Display.btnFile.Visible = HasData2 : If HasData2 Then bf_Display.btnFile.Left = x_First - (i * x_Width) : i += 1

        bf_Display.btnSetup.Visible = IsFiltered : If IsFiltered Then bf_Display.btnSetup.Left = x_First - (i * x_Width) : i += 1

        bf_Display.btnMagMedia.Visible = IsSorted : If IsSorted Then bf_Display.btnMagMedia.Left = x_First - (i * x_Width) : i += 1
        ' The caption changes whenever IsGrouped is True, even if IsSorted has hidden the button.
        If IsGrouped Then bf_Display.btnMagMedia.Text = "E-File..."

        bf_Display.btnEmail.Visible = IsEnabled : If IsEnabled Then bf_Display.btnEmail.Left = x_First - (i * x_Width) : i += 1

        ' Visibility follows ShowHeader and enablement follows NextEnabled. A button can be
        ' visible yet disabled, and it still takes a slot.
        bf_Display.btnNext.Visible = ShowHeader : bf_Display.btnNext.Enabled = NextEnabled : If ShowHeader Then bf_Display.btnNext.Left = x_First - (i * x_Width) : i += 1
        ' The Previous button follows ShowLogo for visibility and PreviousEnabled for enablement.
        ' Being placed last, it sits furthest left of the shown buttons.
        bf_Display.btnPrevious.Visible = ShowLogo : bf_Display.btnPrevious.Enabled = PreviousEnabled : If ShowLogo Then bf_Display.btnPrevious.Left = x_First - (i * x_Width) : i += 1

        ' Show returns at once; the preview stays open as an MDI child while the caller continues.
        bf_Display.Show()

    End Sub
#End Region
End Class
End Namespace
