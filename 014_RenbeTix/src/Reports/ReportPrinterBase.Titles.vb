' Turns a report identifier into the title text for that report by handing the call to a title
' method on a report-specific class, and reads a per-report label setting. ResolveTitle is one
' Select Case over RpIdentifier: most branches call a parameterless getter, while some groups pass
' reportId through so that one shared lookup can serve several identifiers. A few branches also
' forward the optional number or text argument, and an identifier with no branch falls to a
' literal fallback string. Neither method keeps state or needs other calls first, so each call
' stands alone.
Imports System.Drawing.Printing
Imports System.Management

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cConstant


Imports N09_Cm
Imports N09_Cn
Imports N09_Db

Namespace Reports
Partial Friend MustInherit Class ReportPrinterBase

    ''' <summary>
    ''' Sets the result by assigning to the function name rather than with Return. The Select Case
    ''' assigns in exactly one branch and then falls through to End Function, so that assignment is
    ''' the value returned. number and text default to 0 and "", and most branches ignore them. For
    ''' example, ResolveTitle(RpIdentifier.SokoNyushukoMeisai, 5, "x") still returns
    ''' GeneralLedgerReport.GetReportTitle(), because 5 and "x" are never read on that path.
    ''' </summary>
    Public Overloads Shared Function ResolveTitle(ByVal reportId As RpIdentifier, Optional ByVal number As Integer = 0, Optional ByVal text As String = "") As String

        ' VB runs only the first Case that matches. If two RpIdentifier members ever share the
        ' same underlying value, the later Case becomes unreachable and silently yields the
        ' earlier branch's title. Check the enum values, not just the names, when adding a branch.
        Select Case reportId


            ' The title getter's name varies from class to class (GetTitle, GetReportTitle,
            ' GetFormTitle, GetReportName and others). A new branch must call whatever the target
            ' class actually exposes rather than follow a single pattern.
            Case RpIdentifier.SokoKeijyoJiuch : ResolveTitle = PayDateListReport.GetTitle()
            Case RpIdentifier.SokoKeijyoNaiyu : ResolveTitle = PayrollTotalsReport.GetTitle()
            Case RpIdentifier.SokoNyushukoIchiran : ResolveTitle = DepositRequirementReport.GetReportTitle()
            Case RpIdentifier.SokoNyushukoMeisai : ResolveTitle = GeneralLedgerReport.GetReportTitle()
            Case RpIdentifier.SokoKeijyoNouhin : ResolveTitle = GeneralLedgerReport2.GetReportTitle()
            ' Twenty-three identifiers in this method go to ReportFileExporter.LookUpTitle.
            ' Passing reportId is the only thing that separates their titles, so replacing it with
            ' a fixed value would give them all the same text.
            Case RpIdentifier.SokoZaikoIchiran : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.SokoMotochoIchiran : ResolveTitle = PayrollDetailsReport.GetTitle()
            Case RpIdentifier.SokoTouYamaIchiran : ResolveTitle = PayrollRecordsReport.GetTitle()
            Case RpIdentifier.SokoKarikanjyoIchiran : ResolveTitle = RegisterReport.GetReportTitle()
            Case RpIdentifier.SokoKurikoshiIchiran : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.SokoNounyuuList : ResolveTitle = PayDateReport.GetTitle()
            Case RpIdentifier.SokoSyukkaList : ResolveTitle = Form1099TotalsReport.GetReportTitle()
            Case RpIdentifier.SokoZaikoSasiList : ResolveTitle = DepositRequirementReport2.GetReportTitle()
            Case RpIdentifier.SokoHikiatekanrendenpyo : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.SokoGenzaikoHyo : ResolveTitle = Form1099DetailsReport.GetReportTitle()
            Case RpIdentifier.SokoLogAnalyze : ResolveTitle = Form1099RecordsReport.GetTitle()

            ' These identifiers alternate between two shared lookups that both take reportId:
            ' TaxStatusReport.ReportTitleText for three identifiers and
            ' LiabilityReport.GetReportTitle5 for six. The N1800List group further down reuses the
            ' same pair, so a change inside either lookup affects both blocks.
            Case RpIdentifier.TanaoroshiShitu : ResolveTitle = TaxStatusReport.ReportTitleText(reportId)
            Case RpIdentifier.TanaoroshiZaiko : ResolveTitle = LiabilityReport.GetReportTitle5(reportId)
            Case RpIdentifier.TanaFusokuIchiran : ResolveTitle = LiabilityReport.GetReportTitle5(reportId)
            Case RpIdentifier.TanaoroshiZaikoJiuch : ResolveTitle = TaxStatusReport.ReportTitleText(reportId)
            Case RpIdentifier.TanaoroshiZaikoMeisai : ResolveTitle = LiabilityReport.GetReportTitle5(reportId)
            Case RpIdentifier.TanaFusokuMeisaiIchiran : ResolveTitle = LiabilityReport.GetReportTitle5(reportId)

            ' Each identifier here maps to its own class and calls it without arguments. Retitling
            ' one of these reports means changing only that class's getter, and the other
            ' identifiers are not affected.
            Case RpIdentifier.Jinji4AChotatsusha : ResolveTitle = Form940Report2.GetFormTitle()
            Case RpIdentifier.Jinji4ASyuseki : ResolveTitle = FutaWageListReport.GetReportTitle()
            Case RpIdentifier.Jinji4AKaikinYoteibo : ResolveTitle = FutaExemptReport.GetTitle()
            Case RpIdentifier.Jinji4BNenryou : ResolveTitle = Form941Report2.GetReportTitle()
            Case RpIdentifier.Jinji5ATaishokusha : ResolveTitle = Form943Report.GetFormTitle()
            Case RpIdentifier.Jinji5BBakyu : ResolveTitle = Form944Report.GetReportTitle()
            Case RpIdentifier.JinjiMeibo : ResolveTitle = ScheduleHForm.GetReportName()
            Case RpIdentifier.Jinji5BKyugetsu : ResolveTitle = Form945Report.GetTitle()

            ' Four consecutive identifiers share TaxFormsReport.GetFormTitle, which receives
            ' reportId so that it can return a different title for each of them.
            Case RpIdentifier.DenpyoList : ResolveTitle = TaxFormsReport.GetFormTitle(reportId)
            Case RpIdentifier.DenpyoKeiyohinIchiran : ResolveTitle = TaxFormsReport.GetFormTitle(reportId)
            Case RpIdentifier.DenpyoHinmei : ResolveTitle = TaxFormsReport.GetFormTitle(reportId)
            Case RpIdentifier.DenpyoJuchu : ResolveTitle = TaxFormsReport.GetFormTitle(reportId)
            ' This run mixes one-to-one getters with two more LookUpTitle(reportId) branches.
            ' Which lookup applies depends on the individual Case, not on the block the identifier
            ' sits in.
            Case RpIdentifier.JunitFunanushi : ResolveTitle = SocialSecurityRecapReport.GetTitle()
            Case RpIdentifier.JunitZaiko : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.JunitShitei : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.KanbanSasiTsumitomeIchiran : ResolveTitle = ExcessTipsReport.GetTitle()

            ' The longest stretch of one-identifier-to-one-class branches starts here. None of
            ' these getters receives reportId, number or text, so nothing from this call's
            ' arguments can influence their result.
            Case RpIdentifier.ShiwakeIchiran : ResolveTitle = AlaskaQuarterlyReport.GetTitle()
            Case RpIdentifier.ShiwakeKamoku : ResolveTitle = AlabamaQuarterlyReport.GetTitle()
            Case RpIdentifier.ShiwakeDaicho : ResolveTitle = ArkansasQuarterlyReport.GetTitle()
            Case RpIdentifier.GeneralLedger : ResolveTitle = ArizonaUiReport.GetTitle()
            Case RpIdentifier.GenkinshuBalance : ResolveTitle = CaliforniaDe6Report.GetTitle()
            Case RpIdentifier.KeihiShiwakeIchiran : ResolveTitle = CaliforniaDe7Report.GetTitle()
            Case RpIdentifier.KeihiShiwakeKamoku : ResolveTitle = CaDe88DepositReport.GetReportTitle()
            Case RpIdentifier.KaikeiNenkanHikaku : ResolveTitle = ColoradoUitr1Report.GetReportTitle()
            Case RpIdentifier.KohyoKari : ResolveTitle = CtUc2Report.GetFormTitle()
            Case RpIdentifier.KohyoKashi : ResolveTitle = CtWithholdingReport.GetFormTitle()
            Case RpIdentifier.ShisanSeisan : ResolveTitle = DcUc30Report.GetTitle()
            Case RpIdentifier.NenjiKeiyohin : ResolveTitle = DeUc8Report.GetTitle()
            Case RpIdentifier.ShougoJiuchiIchiran : ResolveTitle = FlUct6Report.GetTitle()
            Case RpIdentifier.ShisanNyushutsuIchiran : ResolveTitle = GaDol4NPartIReport.GetTitle()
            Case RpIdentifier.ShisanNyushutsuKamoku : ResolveTitle = GaDol4NPartIIReport.GetTitle()
            Case RpIdentifier.UriagoukeList : ResolveTitle = HiUcB6Report.GetTitle()
            Case RpIdentifier.ShiharaiYoteiKurikoshiList : ResolveTitle = IaEmployerContributionReport.GetFormTitle()
            Case RpIdentifier.ShiharaiYoteiIchiran : ResolveTitle = IdUnemploymentTaxReport.GetFormTitle()
            ' These getters carry class-specific names such as GetIllinoisUi340Title or
            ' GetMnReportTitle instead of the shared GetTitle form. Renaming a getter in its class
            ' means updating the matching branch here, or the file no longer compiles.
            Case RpIdentifier.AzukarikinKaishu : ResolveTitle = IllinoisUi340Report.GetIllinoisUi340Title()
            Case RpIdentifier.RuikeiUriage : ResolveTitle = IndianaUc1Report.GetIndianaUc1Title()
            Case RpIdentifier.Tekiyo : ResolveTitle = IndianaUc5Report.GetIndianaUc5Title()
            Case RpIdentifier.ShiharaiUriBetsu : ResolveTitle = KansasCns100Report.GetKansasCns100Title()
            Case RpIdentifier.ShotokuShukei : ResolveTitle = KyUi3WageDetailReport.GetReportTitle()
            Case RpIdentifier.ChouhyuKanri : ResolveTitle = LaEs4WageTaxReport.GetReportTitle()
            Case RpIdentifier.ShiharaiIchiran : ResolveTitle = MaEmployerContributionReport.GetTitle()
            Case RpIdentifier.ShiharaiKarikanjyou : ResolveTitle = MaWageReport.GetTitle()
            Case RpIdentifier.Shiharai : ResolveTitle = MaHealthInsuranceReport.GetReportTitle()
            Case RpIdentifier.ShiharaiYoteiOsame : ResolveTitle = MarylandOuiReport.GetTitle()
            Case RpIdentifier.ShiharaiShotokuShukei : ResolveTitle = MdWithholdingReconciliation.GetTitle()
            Case RpIdentifier.UriagoukeUriBetsu : ResolveTitle = MaineForm941C1Report.GetTitle()
            Case RpIdentifier.UriageSeikyuIchiran : ResolveTitle = MichiganUiaReport.GetMiReportTitle()
            Case RpIdentifier.SeikyushoIchiran : ResolveTitle = MinnesotaUiReport.GetMnReportTitle()
            Case RpIdentifier.TantoushaBetsuUriageKaishuYoteiIchiran : ResolveTitle = MissouriModesReport.GetMoReportTitle()
            Case RpIdentifier.KaikakeZandakaIchiran : ResolveTitle = MsUi2Report.GetMsUi2Title()
            Case RpIdentifier.KoutsuuhiSeisan : ResolveTitle = MtUi5Report.GetMtUi5Title()
            Case RpIdentifier.TourokuTorihikisakiMeibo : ResolveTitle = NcUi101Report.GetNcUi101Title()
            Case RpIdentifier.UriageShotokuShukei : ResolveTitle = NorthDakotaWageReport.GetReportTitle()
            Case RpIdentifier.MitsumoriIchiran : ResolveTitle = NebraskaUiReport.GetReportTitle()
            Case RpIdentifier.SeikyukoTorihikisaki : ResolveTitle = NewHampshireWageReport.GetReportTitle()
            Case RpIdentifier.ShukkinHei : ResolveTitle = NjQuarterlyReport.GetNjReportTitle()
            Case RpIdentifier.CashVoucher : ResolveTitle = NjWageReport.GetWrReportTitle()
            Case RpIdentifier.UriDaichou : ResolveTitle = NmWageContributionReport.GetNmReportTitle()
            Case RpIdentifier.Kuridaichou : ResolveTitle = NevadaWageDetailReport.GetReportTitle()
            Case RpIdentifier.Kaikake : ResolveTitle = NewYorkCombinedReturn.GetReportTitle()
            Case RpIdentifier.KaikakeTourokuMeibo : ResolveTitle = OhioContributionReport.GetReportTitle()
            Case RpIdentifier.UriKakeDaichou : ResolveTitle = OhioWageReport.GetReportTitle()
            Case RpIdentifier.TouzaiUriageKakeYoteiIchiran : ResolveTitle = OklahomaOesReport.GetReportTitle()
            Case RpIdentifier.UriageSeikyuction : ResolveTitle = OregonCombinedPayrollTaxReport.GetReportTitle()
            Case RpIdentifier.UriageShukeiSochihin : ResolveTitle = PaUc2EmployerReport.GetReportTitle()
            Case RpIdentifier.TourokuMeibo : ResolveTitle = PaUc2FacsimileWageReport.GetReportTitle()
            Case RpIdentifier.KanbanMei : ResolveTitle = PaUc2PrintOnFormWageReport.GetReportTitle()
            Case RpIdentifier.KessanSyoruiHakkouShiji : ResolveTitle = RiTx17QuarterlyReport.GetReportTitle()

            ' Only these three identifiers, plus the three Kyouiku_ ones further down, forward the
            ' caller's text argument. Calling ResolveTitle(RpIdentifier.Denpyo_Kuni) without text
            ' passes "" to TaxStateOne.GetTitle, so callers that need a specific title must supply
            ' the text themselves.
            Case RpIdentifier.Denpyo_Kuni : ResolveTitle = TaxStateOne.GetTitle(text)
            Case RpIdentifier.Denpyo_Gyo : ResolveTitle = UnemploymentWageListReport.AppendTitle(text)
            Case RpIdentifier.KeihiDenpyo : ResolveTitle = StateWithholdingReport2.TitleFor(text)

            ' Parameterless one-to-one branches resume here, so number and text are ignored again
            ' for this block.
            Case RpIdentifier.Kurikoshi : ResolveTitle = ScUce120Report.GetTitle()
            Case RpIdentifier.KanjoKamoku : ResolveTitle = SdUid21Report.GetTitle()
            Case RpIdentifier.KanjoKeihi : ResolveTitle = TnLb0456Report.GetTitle()
            Case RpIdentifier.ReikinKeigen : ResolveTitle = TxC3Report.GetReportTitle()
            Case RpIdentifier.funshoKaisyuLIST : ResolveTitle = UtUi3Report.GetReportTitle()
            Case RpIdentifier.TorihikisakiKari : ResolveTitle = VaFc20Report.GetReportTitle()
            Case RpIdentifier.TorihikisakiKashi : ResolveTitle = VtQuarterlyWageReport.GetVtReportTitle()
            Case RpIdentifier.ToukioroshiList : ResolveTitle = WaWageDetailReport.GetWaReportTitle()
            Case RpIdentifier.ZeiShiwakeJuchuIchiran : ResolveTitle = WaIifReport.GetReportTitle()
            Case RpIdentifier.ZeiShiwakeListSyouhin : ResolveTitle = WisconsinUcReport.GetReportTitle()
            Case RpIdentifier.OurikeUriagedaicholist : ResolveTitle = WestVirginiaUcReport.GetReportTitle()

            ' DaichoPrintList ignores number, but the three identifiers after it forward it. For
            ' example, ResolveTitle(RpIdentifier.DaichoKingakuhiPrintList, 3) returns
            ' LocalWithholdingReport.BuildTitle(3), while omitting number passes 0 to it.
            Case RpIdentifier.DaichoPrintList : ResolveTitle = CombinedLocalTaxReport.GetReportTitle()
            Case RpIdentifier.DaichoKingakuhiPrintList : ResolveTitle = LocalWithholdingReport.BuildTitle(number)
            Case RpIdentifier.DaichoSuryouhiPrintList : ResolveTitle = LocalTaxByEmployeeReport.GetTitle(number)
            Case RpIdentifier.DaichoTanaosiKingakuhiPrintList : ResolveTitle = LocalTaxByEmployeeAddressReport.GetTitle(number)

            ' These three identifiers, along with the fifteen contiguous ones below, all go to the
            ' same ReportFileExporter.LookUpTitle(reportId) call. Moving an identifier out of this
            ' run changes where its title comes from.
            Case RpIdentifier.Tumitsumebi : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.Tumitsumebidenpyo : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.Hatyusyohinbetu : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)

            ' Fifteen contiguous identifiers resolve through the shared lookup. Each one depends
            ' entirely on LookUpTitle knowing its reportId.
            Case RpIdentifier.UriageNenkan : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.NyushukoNenkan : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.NyushukoGessho : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.NyushukoNenkanMen : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.NyushukoGesshoMen : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.KessanChousei : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.UriageNenkanMen : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.KessanChouseiMen : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.UriageGessho : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.UriageGesshoMen : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.NyushukoShukei : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.NyushukoShukeiMen : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.UriageShukeiNenkan : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.UriageShukeiGessho : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)
            Case RpIdentifier.KessanChouseiGessho : ResolveTitle = ReportFileExporter.LookUpTitle(reportId)

            ' This block reuses the TaxStatusReport/LiabilityReport pair from the earlier block
            ' for three of its four identifiers. N1806List instead has its own parameterless
            ' getter.
            Case RpIdentifier.N1800List : ResolveTitle = TaxStatusReport.ReportTitleText(reportId)
            Case RpIdentifier.N1802List : ResolveTitle = LiabilityReport.GetReportTitle5(reportId)
            Case RpIdentifier.N1804List : ResolveTitle = LiabilityReport.GetReportTitle5(reportId)
            Case RpIdentifier.N1806List : ResolveTitle = RetirementReport.GetTitle()

            ' MstMaker is the only identifier in this block that forwards number.
            ' ResolveTitle(RpIdentifier.MstMaker) therefore calls
            ' LeaveSummaryReport.BuildTitle(0).
            Case RpIdentifier.MstMaker : ResolveTitle = LeaveSummaryReport.BuildTitle(number)
            Case RpIdentifier.MstHinnmei : ResolveTitle = LeaveBalancesReport.GetTitle()
            Case RpIdentifier.MstHinnmeiK : ResolveTitle = LeaveDetailsReport.GetReportName()
            Case RpIdentifier.MstTokuisaki : ResolveTitle = EducationTrainingReport.GetReportName()
            ' Eleven identifiers share EmployeeRosterReport.GetTitle. The distinction
            ' between them survives only because reportId is passed through.
            Case RpIdentifier.MstTantoushaTokuisaki : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiJ : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiG : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisaki : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiJ : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiG : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriZaikoTokuisaki : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriZaikoTokuisakiJ : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriZaikoTokuisakiG : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriZaikoTokuisakiTJ : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriZaikoTokuisakiTG : ResolveTitle = EmployeeRosterReport.GetTitle(reportId)

            ' Seven identifiers share Form1099Report.GetTitle and pass reportId through, the same
            ' pattern used for the EmployeeRosterReport and PayrollReport groups on either side.
            Case RpIdentifier.MstTantoushaTokuisakiBetsuJ : ResolveTitle = Form1099Report.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuG : ResolveTitle = Form1099Report.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuTG : ResolveTitle = Form1099Report.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuK : ResolveTitle = Form1099Report.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuKJ : ResolveTitle = Form1099Report.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuKG : ResolveTitle = Form1099Report.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuKTJ : ResolveTitle = Form1099Report.GetTitle(reportId)

            ' Twenty identifiers share PayrollReport.GetTitle. Moving one of them to
            ' another group changes which lookup supplies its title.
            Case RpIdentifier.MstTantousha : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaTG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaBuka : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaBukaJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaBukaG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaBukaTJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaBukaTG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiTougou : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiTougouJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiTougouG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiTougouTJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiTougouTG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiBuka : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiBukaJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiBukaG : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiBukaTJ : ResolveTitle = PayrollReport.GetTitle(reportId)
            Case RpIdentifier.MstTantoushaMitsumoriTokuisakiBukaTG : ResolveTitle = PayrollReport.GetTitle(reportId)

            ' One-to-one branches again, except that some identifiers in this block are routed
            ' through lookups that take reportId.
            Case RpIdentifier.MstSiirekaku : ResolveTitle = CompanyListReport.GetTitle()
            Case RpIdentifier.MstSiharaisakiG : ResolveTitle = AbbreviationReport.GetReportName()
            Case RpIdentifier.MstSiharaisakiTesuryou : ResolveTitle = CompanyAddressReport.GetTitle()
            ' NotesReport.GetReportTitleFor serves three identifiers. These are interleaved with
            ' separate parameterless getters for their neighbours, so adjacent identifiers in this
            ' block do not share a title source.
            Case RpIdentifier.MstSyouhinuriagekeiTanka : ResolveTitle = NotesReport.GetReportTitleFor(reportId)
            Case RpIdentifier.MstTantoushaSiiresaki : ResolveTitle = EmployeeSetupReport.GetTitle()
            Case RpIdentifier.MstTantoushaSiiresakiJ : ResolveTitle = NotesReport.GetReportTitleFor(reportId)
            Case RpIdentifier.MstTantoushaTokuisakiBetsuSiiresaki : ResolveTitle = RecipientSetupForm.GetTitle()
            Case RpIdentifier.MstTantoushaTokuisakiBetsuSiiresakiJ : ResolveTitle = NotesReport.GetReportTitleFor(reportId)
            ' The value returned by GetReportTitle is indexed with reportId, and the element found
            ' is converted to String with CStr. The line below uses the same pattern with
            ' InvoicingReport, and they are the only two branches that index and convert a return
            ' value.
            Case RpIdentifier.MstShiharaisaki : ResolveTitle = CStr(CompanySetupReport.GetReportTitle()(reportId))
            Case RpIdentifier.MstShiharaisakiHS : ResolveTitle = CStr(InvoicingReport.GetReportTitle()(reportId))

            ' Two unrelated one-to-one branches sit between the indexed lookups above and the
            ' text-forwarding group below.
            Case RpIdentifier.GyoumuJoukyou : ResolveTitle = RemoteBillingReport.GetReportTitle()
            Case RpIdentifier.GaikaRate : ResolveTitle = Form941Report.GetTitle()

            ' This second text-forwarding group hands the caller's text to a BuildTitle method on
            ' each class. With text omitted, each class receives "".
            Case RpIdentifier.Kyouiku_SyozaichiTuuchisyo : ResolveTitle = StateUnemploymentReport.BuildTitle(text)
            Case RpIdentifier.Kyouiku_Seikyuusyo : ResolveTitle = StateWageListReport.BuildTitle(text)
            Case RpIdentifier.Kyouiku_SeikyuusyoGoudou : ResolveTitle = StateWithholdingReport.BuildTitle(text)

            ' Fourteen consecutive identifiers share ReportForm.GetReportTitle2. Their distinct
            ' titles depend on reportId reaching that method unchanged.
            Case RpIdentifier.KanbanHatyuu_Kuni : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanHatyuu_Gyo : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanHatyuu_Tantousha : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanSasiCsv : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanSasiCsv_Matabaro : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanSasiCsv_MetaroListEx : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanSasiCsv_EkuseRuLude : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanSasiCsv_Kuni : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanSasiCsv_Gyo : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.KanbanHatyuu_Syouhinbetu : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.HatyuusyoHakkou : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.HatyuusyoSaihattou : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.HatyuusyoTorikeshi : ResolveTitle = ReportForm.GetReportTitle2(reportId)
            Case RpIdentifier.HatyuusyoIchiran : ResolveTitle = ReportForm.GetReportTitle2(reportId)

            ' Each of the four Tanund_ identifiers maps to its own timesheet report class with no
            ' arguments.
            Case RpIdentifier.Tanund_TanaosiHyou : ResolveTitle = TimesheetDateListReport.GetReportTitle()
            Case RpIdentifier.Tanund_ZaikoHyou : ResolveTitle = TimesheetDailyReport.GetReportTitle()
            Case RpIdentifier.Tanund_TanaVer2HyouROMODOSHI : ResolveTitle = TimesheetDetailReport.GetTitle()
            Case RpIdentifier.Tanund_TanaVer2HyouNyuuryoku : ResolveTitle = TimesheetSummaryReport.GetReportTitle()

            ' Every branch from here to the fallback calls a parameterless getter on a class of
            ' its own, so number and text are ignored for all of them.
            Case RpIdentifier.Anzen_TankaIchiran : ResolveTitle = CertifiedPayrollReport.GetReportTitle()
            Case RpIdentifier.KaikeiCSV : ResolveTitle = CompanyCompensationReport.GetTitle()
            Case RpIdentifier.KaikeiCSV_EE : ResolveTitle = IncomeListReport.GetTitle()
            Case RpIdentifier.KaikeiCSV_EXED : ResolveTitle = DeductionListReport.GetTitle()
            Case RpIdentifier.KaikeiCSV_Mikan : ResolveTitle = DepositTypeListReport.GetTitle()
            Case RpIdentifier.KaikeiCSV_SMBCmicro100up : ResolveTitle = LeaveTypeListReport.GetTitle()
            Case RpIdentifier.KaikeiCSV_Kani : ResolveTitle = Form1099ListReport.GetTitle()
            Case RpIdentifier.Smbc_voucher_class : ResolveTitle = IncomeReport.GetReportTitle()
            Case RpIdentifier.SmbcTourokuJyouhou : ResolveTitle = DeductionReport.GetReportTitle()
            Case RpIdentifier.SmbcTougouBankCSV : ResolveTitle = RecipientCompensationReport.GetTitle()
            Case RpIdentifier.TougouBankCSV : ResolveTitle = RecipientTaxReport.GetTitle()
            Case RpIdentifier.F_GinkoSeikyuuMeisai_Ippan : ResolveTitle = Form1099Report2.GetReportTitle()
            Case RpIdentifier.F_GinkoSeikyuuMeisai_Seijyou : ResolveTitle = PayrollRecordReport.GetTitle()

            Case RpIdentifier.JinjiCSV10R : ResolveTitle = TaxDepositReport.GetTitle()
            Case RpIdentifier.JinjiCSVZM : ResolveTitle = DirectDepositJournal.GetTitle()
            ' The string comes from ProcessingLogReport.GetCode rather than a method named as a
            ' title getter, and it is returned as is.
            Case RpIdentifier.JinjiCSVSmbc : ResolveTitle = ProcessingLogReport.GetCode()
            Case RpIdentifier.JinjiCSVSynergy : ResolveTitle = TimesheetLogReport.GetLogTitle()
            Case RpIdentifier.JinjiCSVKoujinNinzuu : ResolveTitle = ExportLogReport.GetExportLogTitle()
            Case RpIdentifier.JinjiCSVsikinkanri : ResolveTitle = PayrollWorksheet.GetTitle()
            Case RpIdentifier.JinjiNengaHikakuhyo : ResolveTitle = Form1099WorksheetReport.GetTitle()

            Case RpIdentifier.Uriagekeijyou_RibbonCSV : ResolveTitle = StackPrintJob.GetTitle()
            ' ReportRunDialog.GetDefaultStackName supplies this title, so its return value is what
            ' callers receive for this identifier.
            Case RpIdentifier.Uriagekeijyou_KeiriCSV : ResolveTitle = ReportRunDialog.GetDefaultStackName()
            Case RpIdentifier.UriageCSVKeiriTF : ResolveTitle = Form1099FilingLogReport.GetTitle()
            Case RpIdentifier.UriageCSVRibbonTF : ResolveTitle = Form1099JournalReport.GetJournalTitle()
            Case RpIdentifier.Tajigyousyodanwoshiharaisakiirai : ResolveTitle = LogOnSummaryReport.GetTitle()

            ' Any identifier not listed above, including a new enum member with no branch yet,
            ' gets the literal "Unknown". A caller cannot tell this fallback apart from a report
            ' whose real title is that same text.
            Case Else : ResolveTitle = "Unknown"


        End Select
    End Function

    ''' <summary>
    ''' Works independently of ResolveTitle. It never falls back to the title, so the label depends
    ''' only on the stored setting for this report.
    ''' </summary>
    Public Shared Function ResolveLabel(ByVal reportId As RpIdentifier) As String
        ' Reads the "Button" setting for this identifier, passing "" as the third argument. The
        ' local's type is inferred from ReadDefaultSetting's return type.
        Dim label = ReadDefaultSetting(reportId, "Button", "")

        ' Hands back the value read above, with no further checking or substitution.
        Return label
    End Function

End Class
End Namespace
