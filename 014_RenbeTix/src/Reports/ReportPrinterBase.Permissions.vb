' Routes a report identifier to the Boolean check of the report class tied to it, so a caller gets
' one yes/no answer per identifier without knowing which class owns that identifier.
' CheckIdentifier is one Select Case in which each Case calls a single member on a report class,
' through the type name, and returns that result unchanged. Classes that serve only one identifier
' are called with no argument. Classes that serve several identifiers are passed the identifier
' that matched, so the class can tell them apart. Nothing here keeps state, and any identifier
' with no Case falls through to the final Return True.
Imports RenbeTix.Support
Namespace Reports
    Partial Friend MustInherit Class ReportPrinterBase

        ''' <summary>
        ''' ReportPrinterBase is MustInherit and so cannot be created directly, which is why this
        ''' lookup is Shared and can be called without an instance of any subclass. The function
        ''' makes no decision of its own: its result is whatever the selected call returns, so
        ''' asking twice for the same b gives whatever that call gives each time.
        ''' </summary>
        Public Shared Function CheckIdentifier(ByVal b As cEnum.RpIdentifier) As Boolean
            ' b is evaluated once and compared with each Case label from top to bottom. The first
            ' label equal to b runs its Return, which leaves the function at once, so no later
            ' Case and not the final Return True is reached. If two labels ever held the same
            ' value, only the earlier one would take effect. Adding a second label further down
            ' for an identifier already listed would therefore change nothing.
            Select Case b
                Case cEnum.RpIdentifier.RpPayDateList
                    ' RpPayDateList, RpPayDateOverview and RpPayDate go to three different classes
                    ' and three differently named members. Each of these identifiers is answered
                    ' on its own, and changing one of those checks leaves the other two alone.
                    Return PayDateListReport.HasListPermission()

                Case cEnum.RpIdentifier.RpPayrollTotals
                    Return PayrollTotalsReport.HasPermission()

                Case cEnum.RpIdentifier.RpDepositRequirement
                    Return DepositRequirementReport.IsPermitted()

                Case cEnum.RpIdentifier.RpGeneralLedger
                    Return GeneralLedgerReport.HasPermission()

                Case cEnum.RpIdentifier.RpGeneralLedger2
                    ' RpGeneralLedger and RpGeneralLedger2 are answered by two separate classes,
                    ' GeneralLedgerReport and GeneralLedgerReport2, using differently named
                    ' members. Editing either check does not affect the other identifier.
                    Return GeneralLedgerReport2.CheckPermission()

                Case cEnum.RpIdentifier.RpPayrollReport104
                    ' PayrollReport2.IsReportPermitted serves eleven identifiers:
                    ' RpPayrollReport104, RpPayrollReport1142, RpPayrollReport300 to 302 and
                    ' RpPayrollReport310 to 315. It can only tell them apart by the argument. For
                    ' example, b = RpPayrollReport313 matches its own Case further down, which
                    ' calls IsReportPermitted(RpPayrollReport313). Each Case passes the same
                    ' identifier it matched, and a mismatched argument would ask about a different
                    ' report.
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport104)

                Case cEnum.RpIdentifier.RpPayrollDetails
                    Return PayrollDetailsReport.HasPermission()

                Case cEnum.RpIdentifier.RpPayrollRecords
                    Return PayrollRecordsReport.HasPermission()

                Case cEnum.RpIdentifier.RpRegister
                    Return RegisterReport.HasPermission()

                Case cEnum.RpIdentifier.RpPayDateOverview
                    Return PayDateOverviewReport.HasOverviewPermission()

                Case cEnum.RpIdentifier.RpPayDate
                    Return PayDateReport.HasPermission()

                Case cEnum.RpIdentifier.RpForm1099Totals
                    Return Form1099TotalsReport.HasPermission()

                Case cEnum.RpIdentifier.RpDepositRequirement2
                    Return DepositRequirementReport2.HasPermission()

                Case cEnum.RpIdentifier.RpReportForm114
                    ' ReportForm2.HasPermission is shared by six identifiers: RpReportForm114 here
                    ' and RpReportForm350, 360, 361, 362 and 363 further down. It is a different
                    ' class from ReportForm, whose IsPermitted handles the RpReportForm4xx
                    ' identifiers, so the class name must match the identifier when a Case is
                    ' added.
                    Return ReportForm2.HasPermission(cEnum.RpIdentifier.RpReportForm114)

                Case cEnum.RpIdentifier.RpForm1099Details
                    Return Form1099DetailsReport.HasPermission()

                Case cEnum.RpIdentifier.RpForm1099Records
                    Return Form1099RecordsReport.HasPermission()

                Case cEnum.RpIdentifier.RpTaxStatus1000
                    ' TaxStatusReport.IsPermitted answers RpTaxStatus1000, RpTaxStatus1001 and
                    ' RpTaxStatus1800. These three Cases are spread through the list rather than
                    ' kept together, so all of them have to be found when this call changes.
                    Return TaxStatusReport.IsPermitted(cEnum.RpIdentifier.RpTaxStatus1000)

                Case cEnum.RpIdentifier.RpLiability1002
                    ' LiabilityReport.HasPermission answers six identifiers: RpLiability1002,
                    ' 1003, 1004, 1005, 1802 and 1804. Their Cases appear in the order 1002, 1004,
                    ' 1003, 1005 and later 1802, 1804. Because matching is by exact value, this
                    ' order has no effect on the result.
                    Return LiabilityReport.HasPermission(cEnum.RpIdentifier.RpLiability1002)

                Case cEnum.RpIdentifier.RpLiability1004
                    Return LiabilityReport.HasPermission(cEnum.RpIdentifier.RpLiability1004)

                Case cEnum.RpIdentifier.RpTaxStatus1001
                    Return TaxStatusReport.IsPermitted(cEnum.RpIdentifier.RpTaxStatus1001)

                Case cEnum.RpIdentifier.RpLiability1003
                    Return LiabilityReport.HasPermission(cEnum.RpIdentifier.RpLiability1003)

                Case cEnum.RpIdentifier.RpLiability1005
                    Return LiabilityReport.HasPermission(cEnum.RpIdentifier.RpLiability1005)

                Case cEnum.RpIdentifier.RpForm941
                    ' RpForm941 is answered by Form941Report2, while RpForm941Report near the end
                    ' is answered by Form941Report. These are two identifiers with two classes,
                    ' and mixing up the similar names would route the check to the wrong class.
                    Return Form941Report2.HasPermission()

                Case cEnum.RpIdentifier.RpForm943
                    Return Form943Report.HasReportPermission()

                Case cEnum.RpIdentifier.RpForm944
                    Return Form944Report.HasPermission()

                Case cEnum.RpIdentifier.RpScheduleH
                    ' A member name differing from the common HasPermission, such as
                    ' HasRequiredPermission, HasAccess or CheckPermission, makes no difference
                    ' here. Each call's value becomes the function's result. Renaming any of these
                    ' members means updating the matching Case here too.
                    Return ScheduleHForm.HasRequiredPermission()

                Case cEnum.RpIdentifier.RpForm945
                    Return Form945Report.HasPermission()

                Case cEnum.RpIdentifier.RpAlaskaQuarterly
                    ' From RpAlaskaQuarterly through RpWestVirginiaUc, every identifier has its
                    ' own class and a parameterless check, and no class repeats. A change to one
                    ' of these checks cannot affect any other Case in this range.
                    Return AlaskaQuarterlyReport.HasPermission()

                Case cEnum.RpIdentifier.RpAlabamaQuarterly
                    Return AlabamaQuarterlyReport.HasPermission()

                Case cEnum.RpIdentifier.RpArkansasQuarterly
                    Return ArkansasQuarterlyReport.HasPermission()

                Case cEnum.RpIdentifier.RpArizonaUi
                    Return ArizonaUiReport.HasPermission()

                Case cEnum.RpIdentifier.RpCaliforniaDe6
                    Return CaliforniaDe6Report.HasPermission()

                Case cEnum.RpIdentifier.RpCaliforniaDe7
                    Return CaliforniaDe7Report.HasPermission()

                Case cEnum.RpIdentifier.RpCaDe88Deposit
                    Return CaDe88DepositReport.HasPermission()

                Case cEnum.RpIdentifier.RpColoradoUitr1
                    Return ColoradoUitr1Report.HasPermission()

                Case cEnum.RpIdentifier.RpCtUc2
                    ' CtUc2Report and CtWithholdingReport expose HasAccess rather than
                    ' HasPermission. The member called here must match each class exactly, so no
                    ' single name can be assumed when adding a Case.
                    Return CtUc2Report.HasAccess()

                Case cEnum.RpIdentifier.RpCtWithholding
                    Return CtWithholdingReport.HasAccess()

                Case cEnum.RpIdentifier.RpDcUc30
                    Return DcUc30Report.HasPermission()

                Case cEnum.RpIdentifier.RpDeUc8
                    Return DeUc8Report.HasPermission()

                Case cEnum.RpIdentifier.RpFlUct6
                    Return FlUct6Report.HasPermission()

                Case cEnum.RpIdentifier.RpGaDol4NPartI
                    Return GaDol4NPartIReport.HasPermission()

                Case cEnum.RpIdentifier.RpGaDol4NPartII
                    ' RpGaDol4NPartI and RpGaDol4NPartII map to GaDol4NPartIReport and
                    ' GaDol4NPartIIReport. The names differ only in the trailing I, so a Case
                    ' pointing at the wrong one would still compile and quietly answer for the
                    ' other identifier.
                    Return GaDol4NPartIIReport.HasPermission()

                Case cEnum.RpIdentifier.RpHiUcB6
                    Return HiUcB6Report.HasPermission()

                Case cEnum.RpIdentifier.RpIaEmployerContribution
                    Return IaEmployerContributionReport.HasFormPermission()

                Case cEnum.RpIdentifier.RpIdUnemploymentTax
                    Return IdUnemploymentTaxReport.HasFormPermission()

                Case cEnum.RpIdentifier.RpIllinoisUi340
                    Return IllinoisUi340Report.HasIllinoisUi340Permission()

                Case cEnum.RpIdentifier.RpIndianaUc1
                    Return IndianaUc1Report.HasIndianaUc1Permission()

                Case cEnum.RpIdentifier.RpIndianaUc5
                    Return IndianaUc5Report.HasIndianaUc5Permission()

                Case cEnum.RpIdentifier.RpKansasCns100
                    Return KansasCns100Report.HasKansasCns100Permission()

                Case cEnum.RpIdentifier.RpKyUi3WageDetail
                    Return KyUi3WageDetailReport.HasPermission()

                Case cEnum.RpIdentifier.RpLaEs4WageTax
                    Return LaEs4WageTaxReport.HasPermission()

                Case cEnum.RpIdentifier.RpMaEmployerContribution
                    Return MaEmployerContributionReport.HasPermission()

                Case cEnum.RpIdentifier.RpMaWage
                    Return MaWageReport.HasPermission()

                Case cEnum.RpIdentifier.RpMaHealthInsurance
                    Return MaHealthInsuranceReport.HasPermission()

                Case cEnum.RpIdentifier.RpMarylandOui
                    Return MarylandOuiReport.HasPermission()

                Case cEnum.RpIdentifier.RpMdWithholdingReconciliation
                    ' MdWithholdingReconciliation has no Report suffix but is called the same way
                    ' as its neighbours. Its result is returned directly.
                    Return MdWithholdingReconciliation.HasPermission()

                Case cEnum.RpIdentifier.RpMaineForm941C1
                    Return MaineForm941C1Report.HasPermission()

                Case cEnum.RpIdentifier.RpMichiganUia
                    Return MichiganUiaReport.HasMiPermission()

                Case cEnum.RpIdentifier.RpMinnesotaUi
                    Return MinnesotaUiReport.HasMnPermission()

                Case cEnum.RpIdentifier.RpMtUi5
                    Return MtUi5Report.HasMtUi5Permission()

                Case cEnum.RpIdentifier.RpMissouriModes
                    Return MissouriModesReport.HasMoPermission()

                Case cEnum.RpIdentifier.RpNcUi101
                    Return NcUi101Report.HasNcUi101Permission()

                Case cEnum.RpIdentifier.RpNorthDakotaWage
                    Return NorthDakotaWageReport.HasPermission()

                Case cEnum.RpIdentifier.RpNebraskaUi
                    Return NebraskaUiReport.HasPermission()

                Case cEnum.RpIdentifier.RpNewHampshireWage
                    Return NewHampshireWageReport.HasPermission()

                Case cEnum.RpIdentifier.RpNjQuarterly
                    Return NjQuarterlyReport.HasNjPermission()

                Case cEnum.RpIdentifier.RpNjWage
                    ' NjQuarterlyReport uses HasNjPermission and NjWageReport uses
                    ' HasWrPermission. These are separate members on separate classes, and nothing
                    ' here ties their answers together.
                    Return NjWageReport.HasWrPermission()

                Case cEnum.RpIdentifier.RpNmWageContribution
                    Return NmWageContributionReport.HasNmPermission()

                Case cEnum.RpIdentifier.RpNevadaWageDetail
                    Return NevadaWageDetailReport.HasRequiredPermission()

                Case cEnum.RpIdentifier.RpNewYorkCombined
                    Return NewYorkCombinedReturn.HasRequiredPermission()

                Case cEnum.RpIdentifier.RpOhioContribution
                    Return OhioContributionReport.HasPermission()

                Case cEnum.RpIdentifier.RpOhioWage
                    Return OhioWageReport.HasPermission()

                Case cEnum.RpIdentifier.RpOklahomaOes
                    Return OklahomaOesReport.HasPermission()

                Case cEnum.RpIdentifier.RpOregonCombinedPayrollTax
                    Return OregonCombinedPayrollTaxReport.HasReportPermission()

                Case cEnum.RpIdentifier.RpPaUc2Employer
                    Return PaUc2EmployerReport.HasPermission()

                Case cEnum.RpIdentifier.RpPaUc2FacsimileWage
                    ' RpPaUc2Employer, RpPaUc2FacsimileWage and RpPaUc2PrintOnFormWage go to three
                    ' separate classes. Each is decided independently, even though their
                    ' identifiers share the PaUc2 prefix.
                    Return PaUc2FacsimileWageReport.HasPermission()

                Case cEnum.RpIdentifier.RpPaUc2PrintOnFormWage
                    Return PaUc2PrintOnFormWageReport.HasPermission()

                Case cEnum.RpIdentifier.RpRiTx17Quarterly
                    Return RiTx17QuarterlyReport.HasPermission()

                Case cEnum.RpIdentifier.RpScUce120
                    Return ScUce120Report.HasPermission()

                Case cEnum.RpIdentifier.RpSdUid21
                    Return SdUid21Report.HasPermission()

                Case cEnum.RpIdentifier.RpTnLb0456
                    Return TnLb0456Report.HasPermission()

                Case cEnum.RpIdentifier.RpTxC3
                    Return TxC3Report.HasPermission()

                Case cEnum.RpIdentifier.RpUtUi3
                    Return UtUi3Report.HasPermission()

                Case cEnum.RpIdentifier.RpVaFc20
                    Return VaFc20Report.HasPermission()

                Case cEnum.RpIdentifier.RpVtQuarterlyWage
                    Return VtQuarterlyWageReport.CheckVtPermission()

                Case cEnum.RpIdentifier.RpWaWageDetail
                    Return WaWageDetailReport.CheckWaPermission()

                Case cEnum.RpIdentifier.RpWaIif
                    Return WaIifReport.HasPermission()

                Case cEnum.RpIdentifier.RpWisconsinUc
                    Return WisconsinUcReport.HasPermission()

                Case cEnum.RpIdentifier.RpWestVirginiaUc
                    Return WestVirginiaUcReport.HasPermission()

                Case cEnum.RpIdentifier.RpCombinedLocalTax
                    ' The local tax identifiers, RpCombinedLocalTax, RpLocalWithholding,
                    ' RpLocalTaxByEmployee and RpLocalTaxByEmployeeAddress, each have their own
                    ' class and a parameterless check.
                    Return CombinedLocalTaxReport.HasPermission()

                Case cEnum.RpIdentifier.RpLocalWithholding
                    Return LocalWithholdingReport.HasPermission()

                Case cEnum.RpIdentifier.RpLocalTaxByEmployee
                    Return LocalTaxByEmployeeReport.HasPermission()

                Case cEnum.RpIdentifier.RpLocalTaxByEmployeeAddress
                    Return LocalTaxByEmployeeAddressReport.HasPermission()

                Case cEnum.RpIdentifier.RpSocialSecurityRecap
                    Return SocialSecurityRecapReport.HasPermission()

                Case cEnum.RpIdentifier.RpPayrollReport1142
                    ' RpPayrollReport1142 returns to PayrollReport2, the same class as
                    ' RpPayrollReport104. The next identifier, RpPayrollReportForm1143, goes to a
                    ' different class, PayrollReportForm, despite the near-identical name.
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport1142)

                Case cEnum.RpIdentifier.RpPayrollReportForm1143
                    ' PayrollReportForm.IsPermitted serves three identifiers:
                    ' RpPayrollReportForm1143, RpPayrollReportForm320 and RpPayrollReportForm321.
                    ' Each is passed the identifier that matched.
                    Return PayrollReportForm.IsPermitted(cEnum.RpIdentifier.RpPayrollReportForm1143)

                Case cEnum.RpIdentifier.RpExcessTips
                    Return ExcessTipsReport.HasPermission()

                Case cEnum.RpIdentifier.RpPayrollReport300
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport300)

                Case cEnum.RpIdentifier.RpPayrollReport301
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport301)

                Case cEnum.RpIdentifier.RpPayrollReport302
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport302)

                Case cEnum.RpIdentifier.RpPayrollReport310
                    ' The RpPayrollReport3xx run continues the PayrollReport2 group begun at
                    ' RpPayrollReport104. Every Case in it has the same shape, differing only in
                    ' the label and the matching argument.
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport310)

                Case cEnum.RpIdentifier.RpPayrollReport311
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport311)

                Case cEnum.RpIdentifier.RpPayrollReport312
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport312)

                Case cEnum.RpIdentifier.RpPayrollReport313
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport313)

                Case cEnum.RpIdentifier.RpPayrollReport314
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport314)

                Case cEnum.RpIdentifier.RpPayrollReport315
                    Return PayrollReport2.IsReportPermitted(cEnum.RpIdentifier.RpPayrollReport315)

                Case cEnum.RpIdentifier.RpPayrollReportForm320
                    Return PayrollReportForm.IsPermitted(cEnum.RpIdentifier.RpPayrollReportForm320)

                Case cEnum.RpIdentifier.RpPayrollReportForm321
                    Return PayrollReportForm.IsPermitted(cEnum.RpIdentifier.RpPayrollReportForm321)

                Case cEnum.RpIdentifier.RpReportForm350
                    Return ReportForm2.HasPermission(cEnum.RpIdentifier.RpReportForm350)

                Case cEnum.RpIdentifier.RpReportForm360
                    Return ReportForm2.HasPermission(cEnum.RpIdentifier.RpReportForm360)

                Case cEnum.RpIdentifier.RpReportForm361
                    Return ReportForm2.HasPermission(cEnum.RpIdentifier.RpReportForm361)

                Case cEnum.RpIdentifier.RpReportForm362
                    Return ReportForm2.HasPermission(cEnum.RpIdentifier.RpReportForm362)

                Case cEnum.RpIdentifier.RpReportForm363
                    Return ReportForm2.HasPermission(cEnum.RpIdentifier.RpReportForm363)

                Case cEnum.RpIdentifier.RpReportController370
                    ' ReportController.IsPermitted serves just RpReportController370 and
                    ' RpReportController371, receiving whichever one matched.
                    Return ReportController.IsPermitted(cEnum.RpIdentifier.RpReportController370)

                Case cEnum.RpIdentifier.RpReportController371
                    Return ReportController.IsPermitted(cEnum.RpIdentifier.RpReportController371)

                Case cEnum.RpIdentifier.RpTaxStatus1800
                    Return TaxStatusReport.IsPermitted(cEnum.RpIdentifier.RpTaxStatus1800)

                Case cEnum.RpIdentifier.RpLiability1802
                    Return LiabilityReport.HasPermission(cEnum.RpIdentifier.RpLiability1802)

                Case cEnum.RpIdentifier.RpLiability1804
                    Return LiabilityReport.HasPermission(cEnum.RpIdentifier.RpLiability1804)

                Case cEnum.RpIdentifier.RpRetirement
                    ' RpRetirement and the three leave identifiers each map to their own class
                    ' with a parameterless check.
                    Return RetirementReport.HasPermission()

                Case cEnum.RpIdentifier.RpLeaveBalances
                    Return LeaveBalancesReport.HasPermission()

                Case cEnum.RpIdentifier.RpLeaveSummary
                    Return LeaveSummaryReport.HasPermission()

                Case cEnum.RpIdentifier.RpLeaveDetails
                    Return LeaveDetailsReport.HasPermission()

                Case cEnum.RpIdentifier.RpEducationTraining
                    Return EducationTrainingReport.HasReportPermission()

                Case cEnum.RpIdentifier.RpEmployeeRoster500
                    ' EmployeeRosterReport.HasReportPermission serves eleven identifiers:
                    ' RpEmployeeRoster500 to 504 and 510 to 515. For example, b =
                    ' RpEmployeeRoster512 matches its Case and calls
                    ' HasReportPermission(RpEmployeeRoster512). A roster identifier with no Case
                    ' here never reaches this method and takes the final Return True instead.
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster500)

                Case cEnum.RpIdentifier.RpEmployeeRoster501
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster501)

                Case cEnum.RpIdentifier.RpEmployeeRoster502
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster502)

                Case cEnum.RpIdentifier.RpEmployeeRoster503
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster503)

                Case cEnum.RpIdentifier.RpEmployeeRoster504
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster504)

                Case cEnum.RpIdentifier.RpEmployeeRoster510
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster510)

                Case cEnum.RpIdentifier.RpEmployeeRoster511
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster511)

                Case cEnum.RpIdentifier.RpEmployeeRoster512
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster512)

                Case cEnum.RpIdentifier.RpEmployeeRoster513
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster513)

                Case cEnum.RpIdentifier.RpEmployeeRoster514
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster514)

                Case cEnum.RpIdentifier.RpEmployeeRoster515
                    Return EmployeeRosterReport.HasReportPermission(cEnum.RpIdentifier.RpEmployeeRoster515)

                Case cEnum.RpIdentifier.RpForm1099Report550
                    ' Form1099Report.IsPermitted serves seven identifiers: RpForm1099Report550,
                    ' 551, 552 and 560 to 563. It is a different class from Form1099Report2, which
                    ' answers RpForm1099 further down, and from the other Form1099-named classes.
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report550)

                Case cEnum.RpIdentifier.RpForm1099Report551
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report551)

                Case cEnum.RpIdentifier.RpForm1099Report552
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report552)

                Case cEnum.RpIdentifier.RpForm1099Report560
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report560)

                Case cEnum.RpIdentifier.RpForm1099Report561
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report561)

                Case cEnum.RpIdentifier.RpForm1099Report562
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report562)

                Case cEnum.RpIdentifier.RpForm1099Report563
                    Return Form1099Report.IsPermitted(cEnum.RpIdentifier.RpForm1099Report563)

                Case cEnum.RpIdentifier.RpPayroll600
                    ' PayrollReport.HasPermission serves twenty identifiers: RpPayroll600, 601 and
                    ' 610 to 617, then 650, 651 and 660 to 667. PayrollReport, PayrollReport2 and
                    ' PayrollReportForm are three separate classes, so the class must be chosen by
                    ' identifier, not by name similarity.
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll600)

                Case cEnum.RpIdentifier.RpPayroll601
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll601)

                Case cEnum.RpIdentifier.RpPayroll610
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll610)

                Case cEnum.RpIdentifier.RpPayroll611
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll611)

                Case cEnum.RpIdentifier.RpPayroll612
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll612)

                Case cEnum.RpIdentifier.RpPayroll613
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll613)

                Case cEnum.RpIdentifier.RpPayroll614
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll614)

                Case cEnum.RpIdentifier.RpPayroll615
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll615)

                Case cEnum.RpIdentifier.RpPayroll616
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll616)

                Case cEnum.RpIdentifier.RpPayroll617
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll617)

                Case cEnum.RpIdentifier.RpPayroll650
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll650)

                Case cEnum.RpIdentifier.RpPayroll651
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll651)

                Case cEnum.RpIdentifier.RpPayroll660
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll660)

                Case cEnum.RpIdentifier.RpPayroll661
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll661)

                Case cEnum.RpIdentifier.RpPayroll662
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll662)

                Case cEnum.RpIdentifier.RpPayroll663
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll663)

                Case cEnum.RpIdentifier.RpPayroll664
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll664)

                Case cEnum.RpIdentifier.RpPayroll665
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll665)

                Case cEnum.RpIdentifier.RpPayroll666
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll666)

                Case cEnum.RpIdentifier.RpPayroll667
                    Return PayrollReport.HasPermission(cEnum.RpIdentifier.RpPayroll667)

                Case cEnum.RpIdentifier.RpCompanyList
                    Return CompanyListReport.HasPermission()

                Case cEnum.RpIdentifier.RpCompanyAddress
                    Return CompanyAddressReport.HasPermission()

                Case cEnum.RpIdentifier.RpEmployeeSetup
                    Return EmployeeSetupReport.HasPermission()

                Case cEnum.RpIdentifier.RpNotes1911
                    ' NotesReport.HasPermissionFor serves RpNotes1911, RpNotes1921 and
                    ' RpNotes1902. RpAbbreviations sits between them and goes to a different
                    ' class, which has no effect because each label is matched by value alone.
                    Return NotesReport.HasPermissionFor(cEnum.RpIdentifier.RpNotes1911)

                Case cEnum.RpIdentifier.RpAbbreviations
                    Return AbbreviationReport.HasRequiredPermission()

                Case cEnum.RpIdentifier.RpNotes1921
                    Return NotesReport.HasPermissionFor(cEnum.RpIdentifier.RpNotes1921)

                Case cEnum.RpIdentifier.RpNotes1902
                    Return NotesReport.HasPermissionFor(cEnum.RpIdentifier.RpNotes1902)

                Case cEnum.RpIdentifier.RpCompanySetup
                    Return CompanySetupReport.HasPermission()

                Case cEnum.RpIdentifier.RpInvoicing
                    ' RpInvoicing and RpRemoteBilling use members named for their own class,
                    ' HasInvoicingPermission and HasBillingPermission, rather than a shared name.
                    Return InvoicingReport.HasInvoicingPermission()

                Case cEnum.RpIdentifier.RpRemoteBilling
                    Return RemoteBillingReport.HasBillingPermission()

                Case cEnum.RpIdentifier.RpForm941Report
                    Return Form941Report.HasPermission()

                Case cEnum.RpIdentifier.RpReportForm400
                    ' ReportForm.IsPermitted serves fourteen identifiers: RpReportForm400 to 402,
                    ' 410 to 415, 450 and 460 to 463. For example, b = RpReportForm450 calls
                    ' IsPermitted(RpReportForm450). This class is separate from ReportForm2.
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm400)

                Case cEnum.RpIdentifier.RpReportForm401
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm401)

                Case cEnum.RpIdentifier.RpReportForm402
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm402)

                Case cEnum.RpIdentifier.RpReportForm410
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm410)

                Case cEnum.RpIdentifier.RpReportForm411
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm411)

                Case cEnum.RpIdentifier.RpReportForm412
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm412)

                Case cEnum.RpIdentifier.RpReportForm413
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm413)

                Case cEnum.RpIdentifier.RpReportForm414
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm414)

                Case cEnum.RpIdentifier.RpReportForm415
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm415)

                Case cEnum.RpIdentifier.RpReportForm450
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm450)

                Case cEnum.RpIdentifier.RpReportForm460
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm460)

                Case cEnum.RpIdentifier.RpReportForm461
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm461)

                Case cEnum.RpIdentifier.RpReportForm462
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm462)

                Case cEnum.RpIdentifier.RpReportForm463
                    Return ReportForm.IsPermitted(cEnum.RpIdentifier.RpReportForm463)

                Case cEnum.RpIdentifier.RpTimesheetDateList
                    ' The four timesheet identifiers each have their own class and a parameterless
                    ' HasPermission call.
                    Return TimesheetDateListReport.HasPermission()

                Case cEnum.RpIdentifier.RpTimesheetDaily
                    Return TimesheetDailyReport.HasPermission()

                Case cEnum.RpIdentifier.RpTimesheetDetail
                    Return TimesheetDetailReport.HasPermission()

                Case cEnum.RpIdentifier.RpTimesheetSummary
                    Return TimesheetSummaryReport.HasPermission()

                Case cEnum.RpIdentifier.RpCertifiedPayroll
                    Return CertifiedPayrollReport.HasPermission()

                Case cEnum.RpIdentifier.RpCompanyCompensation
                    Return CompanyCompensationReport.HasPermission()

                Case cEnum.RpIdentifier.RpIncomeList
                    ' The five list identifiers, RpIncomeList, RpDeductionList, RpDepositTypeList,
                    ' RpLeaveTypeList and RpForm1099List, each call HasAccess on their own class.
                    ' The neighbouring RpIncome and RpDeduction call HasPermission on different
                    ' classes.
                    Return IncomeListReport.HasAccess()

                Case cEnum.RpIdentifier.RpDeductionList
                    Return DeductionListReport.HasAccess()

                Case cEnum.RpIdentifier.RpDepositTypeList
                    Return DepositTypeListReport.HasAccess()

                Case cEnum.RpIdentifier.RpLeaveTypeList
                    Return LeaveTypeListReport.HasAccess()

                Case cEnum.RpIdentifier.RpForm1099List
                    Return Form1099ListReport.HasAccess()

                Case cEnum.RpIdentifier.RpIncome
                    Return IncomeReport.HasPermission()

                Case cEnum.RpIdentifier.RpDeduction
                    Return DeductionReport.HasPermission()

                Case cEnum.RpIdentifier.RpRecipientCompensation
                    Return RecipientCompensationReport.HasPermission()

                Case cEnum.RpIdentifier.RpRecipientTax
                    Return RecipientTaxReport.HasPermission()

                Case cEnum.RpIdentifier.RpForm1099
                    Return Form1099Report2.HasPermission()

                Case cEnum.RpIdentifier.RpPayrollRecord
                    Return PayrollRecordReport.HasPermission()

                Case cEnum.RpIdentifier.RpTaxDeposit
                    Return TaxDepositReport.HasPermission()

                Case cEnum.RpIdentifier.RpDirectDepositJournal
                    ' IsEnabled2, IsEnabled3, IsAlwaysEnabled and IsJournalEnabled are called
                    ' exactly like the permission-named members. Whatever they return is passed
                    ' back unchanged.
                    Return DirectDepositJournal.IsEnabled2()

                Case cEnum.RpIdentifier.RpProcessingLog
                    Return ProcessingLogReport.IsEnabled3()

                Case cEnum.RpIdentifier.RpTimesheetLog
                    Return TimesheetLogReport.HasTimesheetPermission()

                Case cEnum.RpIdentifier.RpExportLog
                    Return ExportLogReport.HasExportLogPermission()

                Case cEnum.RpIdentifier.RpPayrollWorksheet
                    Return PayrollWorksheet.HasPermission()

                Case cEnum.RpIdentifier.RpForm1099Worksheet
                    Return Form1099WorksheetReport.HasPermission()

                Case cEnum.RpIdentifier.RpForm1099FilingLog
                    Return Form1099FilingLogReport.IsAlwaysEnabled()

                Case cEnum.RpIdentifier.RpForm1099Journal
                    Return Form1099JournalReport.IsJournalEnabled()

                Case cEnum.RpIdentifier.RpLogOnSummary
                    ' RpLogOnSummary is the last listed identifier. Any identifier not matched by
                    ' this point leaves the Select Case without a Return.
                    Return LogOnSummaryReport.HasPermission()

            End Select
            ' Reached only when b matched no Case label. The answer is then True without any class
            ' being consulted. For example, an identifier added to the enumeration without a Case
            ' here is reported as True, not False, so a new identifier is checked only once it has
            ' its own Case above.
            Return True
        End Function

    End Class
End Namespace
