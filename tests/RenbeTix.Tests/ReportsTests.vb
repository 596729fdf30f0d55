Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) reports: a check's net pay worked out by PayCheck from its gross, taxes and
' deductions; the Pay Date Totals report summing the checks PayCheck saved; the Payroll Details
' report printing only the pays of its period of the employees picked in its selector; the California DE 6
' taking its UI amounts from the quarter's pay records; a check withholding the employee's Medicare
' after Company Setup saved its Federal tab; the General Ledger's debits equalling its credits; the
' 94x e-file submission log drawing the service's answer through the layout the printer picks for it
' (009 cPlMC_Efile94xLog).
' Needs N09P to build, a ProjectReference to 014_RenbeTix/src/App.vbproj and
' <InternalsVisibleTo Include="RenbeTix.Tests" /> in it (PayCheck, PayrollTotalsReport,
' CaliforniaDe6Report and AppState are Friend; the report document is Protected and read by
' reflection).
Public Class ReportsTests
    Inherits AcmeCompanyTests

    ''' <summary>A company deduction with no flags, withheld from every employee; returns its Id.</summary>
    Private Shared Function AddCoDed(ByVal as_Title As String, ByVal ae_Anchor As cEnum.DedAnchor, ByVal ae_TaxDed As cEnum.TaxDed, _
                                     ByVal ae_Calc As cEnum.DedCalculation, ByVal ac_Rate As Decimal, ByVal as_State As String) As Integer
        ' aCoDed's Id is not an IDENTITY: the next one is given.
        Dim li_Id As Integer = CInt(New OleDbCommand("SELECT COUNT(*) FROM aCoDed", AppState.Company.Connection).ExecuteScalar())
        If li_Id > 0 Then li_Id = LastId("aCoDed")
        Exec("INSERT INTO aCoDed (Id, Status, ListPosition, Title, Abbreviation, Anchor, TaxDed, Payer, TaxState, IsLocalTax, ReportCode, " & _
             "Calculation, Rate0, Rate1, Rate2, Rate3, Basis, Wagebase, IdHook, IsPaired, Flags, IdCoDpoLine) " & _
             "VALUES (?, ?, 1, ?, ?, ?, ?, ?, ?, 0, 0, ?, ?, ?, ?, ?, 0, -1, 0, 0, ?, NULL)", _
             li_Id + 1, CInt(cEnum.Status.Active), as_Title, as_Title.Substring(0, 3), CInt(ae_Anchor), CInt(ae_TaxDed), CInt(cEnum.DedPayer.Employee), as_State, _
             CInt(ae_Calc), ac_Rate, ac_Rate, ac_Rate, ac_Rate, New String("0"c, 70))
        Return LastId("aCoDed")
    End Function

    ''' <summary>
    ''' An hourly employee paid 20.00 an hour, with a 5% state tax on his wages and a fixed 50.00
    ''' deduction; returns his Id.
    ''' </summary>
    Private Shared Function AddHourlyEmployee() As Integer
        ' The employee's department (the one 007 makes) and a check account.
        Exec("INSERT INTO aCkAct (Status, Title, ListPosition, LastCheckNumber) VALUES (?, 'Checking', 1, 1000)", CInt(cEnum.Status.Active))
        Exec("INSERT INTO aEm (Status, ListPosition, FirstName, MiddleName, LastName, Prefix, Suffix, SSAN, EmNumber, Frequency, Switches, IdDp, IdCkAct, PayByJob) " & _
             "VALUES (?, 1, 'Ann', '', 'Lee', '', '', '123-45-6789', '1', ?, '111', ?, ?, 0)", _
             CInt(cEnum.Status.Active), CInt(cEnum.Frequency.Weekly), LastId("aDp"), LastId("aCkAct"))
        Dim li_IdEm As Integer = LastId("aEm")
        Dim li_IdTax As Integer = AddCoDed("State Tax", cEnum.DedAnchor.UserDefined, cEnum.TaxDed.Tax, cEnum.DedCalculation.Percent, 5D, "CA")
        Dim li_IdDed As Integer = AddCoDed("Union Dues", cEnum.DedAnchor.UserDefined, cEnum.TaxDed.Deduction, cEnum.DedCalculation.Fixed, 0D, "**")

        ' The income's flags put its amount into the tax's pot (bit IdCoDed), not the dues'.
        Exec("INSERT INTO aCoInc (Status, ListPosition, Title, Abbreviation, Anchor, ReportCode, IdCoLv, Calculation, Rate, Basis, Flags) " & _
             "VALUES (?, 1, 'Regular', 'REG', 0, 0, 1, ?, 0, 0, ?)", CInt(cEnum.Status.Active), CInt(cEnum.IncCalculation.Hourly), New String("0"c, 70))
        Exec("INSERT INTO aEmInc (IdEm, IdCoInc, Calculation, Rate, Basis, Flags) VALUES (?, ?, ?, 20, 0, ?)", _
             li_IdEm, LastId("aCoInc"), CInt(cEnum.IncCalculation.Hourly), cGen.BitSet(New String("0"c, 70), li_IdTax))
        For Each lo_Ded As Object() In New Object()() {New Object() {li_IdTax, 5D, 0D}, New Object() {li_IdDed, 0D, 50D}}
            Exec("INSERT INTO aEmDed (IdEm, IdCoDed, Calculation, Rate, Basis, MaritalStatus, ExemptionsA, ExemptionsB, Flags, UseCutoff, Cutoff) " & _
                 "VALUES (?, ?, ?, ?, ?, 0, 0, 0, ?, 0, 0)", _
                 li_IdEm, lo_Ded(0), If(CInt(lo_Ded(0)) = li_IdTax, CInt(cEnum.DedCalculation.Percent), CInt(cEnum.DedCalculation.Fixed)), lo_Ded(1), lo_Ded(2), New String("0"c, 70))
        Next
        Return li_IdEm
    End Function

    ''' <summary>A new check for the employee with the hours worked, calculated as frmPyMod does it.</summary>
    Private Shared Function NewCheck(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date, ByVal ac_Hours As Decimal) As PayCheck
        Dim lo_Check As New PayCheck(ad_PayDate, ad_PayDate.AddDays(-6), ad_PayDate, ai_IdEm)
        CType(lo_Check.IncAL(0), PayrollIncome).Hours = ac_Hours
        lo_Check.Calculate(True)
        Return lo_Check
    End Function

    Private Shared Sub SetDates(ByVal ao_Report As Object, ByVal ad_Start As Date, ByVal ad_End As Date, ByVal as_Period As String)
        GetType(ReportPrinterBase).GetMethod("SetDatesAndPrinter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ao_Report, _
            New Object() {ad_Start, ad_End, as_Period, New System.Drawing.Printing.PrinterSettings()})
    End Sub

    <Fact>
    Public Sub ACheckNetPayIsGrossLessItsTaxesAndDeductions()
        Dim lo_Check As PayCheck = NewCheck(AddHourlyEmployee(), New Date(2009, 3, 13), 40D)

        ' 40 hours at 20.00; 5% state tax on the 800.00 pot; 50.00 dues.
        Assert.Equal(800D, lo_Check.GrossPay)
        Dim lc_Withheld As Decimal = 0
        For Each lo_Ded As Deduction2 In lo_Check.DeductionItems
            lc_Withheld += lo_Ded.Amount
        Next
        Assert.Equal(90D, lc_Withheld)
        Assert.Equal(710D, lo_Check.NetPay)
    End Sub

    <Fact>
    Public Sub ThePayDateTotalsReportSumsTheSavedChecksOfThePeriod()
        Dim li_IdEm As Integer = AddHourlyEmployee()
        NewCheck(li_IdEm, New Date(2009, 3, 6), 40D).Save()
        NewCheck(li_IdEm, New Date(2009, 3, 13), 30D).Save()
        ' A check after the period stays out of the totals.
        NewCheck(li_IdEm, New Date(2009, 4, 3), 10D).Save()

        Dim lo_Report As New PayrollTotalsReport()
        SetDates(lo_Report, New Date(2009, 3, 1), New Date(2009, 3, 31), "March 2009")
        lo_Report.BuildReportXml7()
        Dim lx_Doc As XmlDocument = ReportDocument(lo_Report)

        Assert.Equal("1400.00", lx_Doc.SelectSingleNode("//Section[Type='Income']/Total").InnerText)
        Assert.Equal("70.00", lx_Doc.SelectSingleNode("//Section[Type='Tax']/Total").InnerText)
        Assert.Equal("100.00", lx_Doc.SelectSingleNode("//Section[Type='Deduction']/Total").InnerText)
        Assert.Equal("2", lx_Doc.SelectSingleNode("//Section[Type='Summary']/Item[Title='Checks']/Amount").InnerText)
        Assert.Equal("1230.00", lx_Doc.SelectSingleNode("//Section[Type='Summary']/Item[Title='Net Pay']/Amount").InnerText)
    End Sub

    <Fact>
    Public Sub ThePayrollDetailsOfAQuarterShowOnlyTheSelectedEmployeesPaysOfThatQuarter()
        ' Saved by the program's own Employee, so the row holds every column the report reads.
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        ' Ann's May pay is recorded before her March one.
        For Each ld_PayDate As Date In New Date() {New Date(2009, 5, 8), New Date(2009, 3, 13)}
            Exec("INSERT INTO aPy (IdEm, IdDp, IdCkAct, IdUser, PayByJob, PayByTime, Status, PayDate, CheckNumber, Cleared, GrossPay, DDAmount, NetPay, BeginDate, EndDate, Weeks, Switches, Frequency) " & _
                 "VALUES (?, 1, 1, 1, 0, 0, ?, ?, 0, 0, 500, 0, 500, ?, ?, 1, '00', ?)", _
                 LastId("aEm"), CInt(cEnum.PayStatusType.Paid), ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate, CInt(cEnum.Frequency.Weekly))
        Next

        ' Reports > Pay Date > Details for the first quarter: the report's employee selector, Ann
        ' selected, Display; its windows open inside the main one, as clsPMain.Main sets the session.
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack
        Dim lo_Report As New PayrollDetailsReport()
        SetDates(lo_Report, New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009")
        Invoke(lo_Report, "ShowEmSelector")
        Dim lo_Sel As frmRxEmSel = CType(Field(lo_Report, "EmSelect"), frmRxEmSel)
        ' The main window is not shown here, so its child's Load is raised as Show raises it.
        Invoke(lo_Sel, "frmRxEmSel_Load", lo_Sel, EventArgs.Empty)
        Assert.Equal(1, lo_Sel.lst.SelectedItems.Count)
        Invoke(lo_Sel, "btnDisplay_Click", lo_Sel, EventArgs.Empty)

        Dim lo_PayDates As New List(Of String)
        For Each lx_Date As XmlNode In ReportDocument(lo_Report).SelectNodes("//PayrollRecord/PayDate")
            lo_PayDates.Add(lx_Date.InnerText)
        Next
        clsCMain.ClearAllForms()
        Assert.Equal(New String() {"03/13/2009"}, lo_PayDates.ToArray())
    End Sub

    <Fact>
    Public Sub TheCaliforniaDe6TakesItsUiWagesAndTaxFromTheQuartersPayRecords()
        Dim li_IdUI As Integer = AddCoDed("CA Unemployment", cEnum.DedAnchor.StateUI, cEnum.TaxDed.Tax, cEnum.DedCalculation.Percent, 3.4D, "CA")
        ' Saved by the program's own Employee, so the row holds every column the report reads.
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.SSAN = "234-56-7890"
        lo_Em.EmNumber = "1"
        lo_Em.Save()
        Dim li_IdEm As Integer = LastId("aEm")
        ' Two pays in the first quarter, one in the second.
        For Each lo_Pay As Object() In New Object()() {New Object() {New Date(2009, 2, 6), 1000D, 34D}, _
                                                      New Object() {New Date(2009, 3, 6), 234.56D, 7.98D}, _
                                                      New Object() {New Date(2009, 4, 3), 500D, 17D}}
            Exec("INSERT INTO aPy (IdEm, Status, PayDate, BeginDate, EndDate, GrossPay, NetPay, Switches, Frequency) VALUES (?, ?, ?, ?, ?, ?, ?, '00', ?)", _
                 li_IdEm, CInt(cEnum.Status.Active), lo_Pay(0), CDate(lo_Pay(0)).AddDays(-6), lo_Pay(0), lo_Pay(1), lo_Pay(1), CInt(cEnum.Frequency.Weekly))
            Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, Switches, Flags) VALUES (?, ?, 0, ?, 0, 3.4, 0, ?, '0', ?)", _
                 LastId("aPy"), li_IdUI, lo_Pay(1), lo_Pay(2), New String("0"c, 70))
        Next

        Dim lo_Report As New CaliforniaDe6Report()
        SetDates(lo_Report, New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009")
        lo_Report.BuildReport()
        Dim lx_Doc As XmlDocument = ReportDocument(lo_Report)

        Assert.Equal("1234.56", lx_Doc.SelectSingleNode("//UIData/UI_TaxableWages").InnerText)
        Assert.Equal("41.98", lx_Doc.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
    End Sub

    <Fact>
    Public Sub AfterCompanySetupAPayRunWithholdsTheEmployeesMedicare()
        ' Company Setup's Federal tab saved with its withholding option, the one every company type
        ' but a corporation is given.
        Using lo_Form As New frmCoMod()
            Invoke(lo_Form, "LoadFederal")
            CType(Field(lo_Form, "rdoFederalEmPays"), System.Windows.Forms.RadioButton).Checked = True
            Invoke(lo_Form, "SaveFederalSettings")
        End Using

        ' An employee paid 800.00 whose one tax is the employee's Medicare (1.45%).
        Dim li_IdEm As Integer = AddHourlyEmployee()
        Dim li_IdMedEe As Integer = Deduction.FindIdByAnchor(cEnum.DedAnchor.MedEe, "**")
        Exec("DELETE FROM aEmDed WHERE IdEm = ?", li_IdEm)
        Exec("INSERT INTO aEmDed (IdEm, IdCoDed, Calculation, Rate, Basis, MaritalStatus, ExemptionsA, ExemptionsB, Flags, UseCutoff, Cutoff) " & _
             "VALUES (?, ?, ?, 1.45, 0, 0, 0, 0, ?, 0, 0)", li_IdEm, li_IdMedEe, CInt(cEnum.DedCalculation.Percent), New String("0"c, 70))
        Exec("UPDATE aEmInc SET Flags = ? WHERE IdEm = ?", cGen.BitSet(New String("0"c, 70), li_IdMedEe), li_IdEm)

        Assert.Equal(788.4D, NewCheck(li_IdEm, New Date(2009, 3, 13), 40D).NetPay)
    End Sub

    <Fact>
    Public Sub TheGeneralLedgersDebitsEqualItsCredits()
        ' A check of 800.00 less 90.00 withheld, and a company-paid tax of 2% on the same wages.
        Dim li_IdEm As Integer = AddHourlyEmployee()
        Dim li_IdCo As Integer = AddCoDed("Company Tax", cEnum.DedAnchor.UserDefined, cEnum.TaxDed.Tax, cEnum.DedCalculation.Percent, 2D, "**")
        Exec("UPDATE aCoDed SET Payer = ? WHERE Id = ?", CInt(cEnum.DedPayer.Company), li_IdCo)
        Exec("INSERT INTO aEmDed (IdEm, IdCoDed, Calculation, Rate, Basis, MaritalStatus, ExemptionsA, ExemptionsB, Flags, UseCutoff, Cutoff) " & _
             "VALUES (?, ?, ?, 2, 0, 0, 0, 0, ?, 0, 0)", li_IdEm, li_IdCo, CInt(cEnum.DedCalculation.Percent), New String("0"c, 70))
        Exec("UPDATE aEmInc SET Flags = ? WHERE IdEm = ?", cGen.BitSet(CStr(Scalar("SELECT Flags FROM aEmInc WHERE IdEm = ?", li_IdEm)), li_IdCo), li_IdEm)
        NewCheck(li_IdEm, New Date(2009, 3, 13), 40D).Save()
        ' The ledger takes the deductions that have a deposit line, as the deduction list gives each.
        Exec("UPDATE aCoDed SET IdCoDpoLine = ? WHERE IdCoDpoLine IS NULL", CInt(Scalar("SELECT MIN(Id) FROM aCoDpoLine")))

        Dim lo_Report As New GeneralLedgerReport()
        SetDates(lo_Report, New Date(2009, 3, 1), New Date(2009, 3, 31), "March 2009")
        lo_Report.BuildReportData()
        Dim lx_Total As XmlNode = ReportDocument(lo_Report).SelectSingleNode("//Item[@Type='Total']")

        ' Wages 800.00 and the company's 16.00 against net pay 710.00 and every deduction, 106.00.
        Assert.Equal("816.00", lx_Total.SelectSingleNode("Debit").InnerText)
        Assert.Equal("816.00", lx_Total.SelectSingleNode("Credit").InnerText)
    End Sub

    ''' <summary>Page 1 of a report document drawn by the e-file submission log's layout, as PNG bytes.</summary>
    Private Shared Function DrawnEfileLog(ByVal ax_Report As XmlElement) As Byte()
        Using lo_Bitmap As New System.Drawing.Bitmap(850, 1100), lo_Graphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(lo_Bitmap), lo_Png As New MemoryStream()
            Dim lu_Args As New RenbeTix.Print.cPrBase.PrArgsType
            lu_Args.Graphics = lo_Graphics
            lu_Args.RpXML = ax_Report
            lu_Args.Page = 1
            lu_Args.IsDisplayed = True
            Call New RenbeTix.Print.cPlMC_Efile94xLog(lu_Args).Print()
            lo_Bitmap.Save(lo_Png, System.Drawing.Imaging.ImageFormat.Png)
            Return lo_Png.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub TheEfileSubmissionLogDrawsTheServicesAnswer()
        Dim lo_Answer As New XmlDocument()
        lo_Answer.LoadXml("<Submission><Results>Accepted</Results><CompanyName>Acme</CompanyName><Status>Ready</Status></Submission>")
        Dim lo_Log As New EfileSubmissionLog(lo_Answer.DocumentElement)
        Invoke(lo_Log, "BuildReportData")
        Dim lx_Report As XmlElement = ReportDocument(lo_Log).DocumentElement

        ' The same log drawn again once the answer's status is another: the page changes with it.
        Dim lb_Accepted() As Byte = DrawnEfileLog(lx_Report)
        lx_Report.SelectSingleNode("//Results").InnerText = "Rejected"
        Assert.NotEqual(lb_Accepted, DrawnEfileLog(lx_Report))
    End Sub


    <Fact>
    Public Sub AReportsFileOptionsSavedTwiceAreOneRow()
        ' frmRxToFile saves the options on each of its actions; the totals report has no row of its own at first.
        Dim lo_File As New RenbeTix.cRpFile(cEnum.RpIdentifier.PD_Totals)
        lo_File.Save()
        lo_File.Save()
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aRpFile WHERE RpIdentifier = ?", CInt(cEnum.RpIdentifier.PD_Totals))))
    End Sub

    <Fact>
    Public Sub TheRetirementPlanSetupSavesWithNoBaseDeductionToPick()
        ' Acme has no deduction flagged as a retirement base, so the base list has nothing selected.
        Using lo_Form As New frmRxTX_Retirement_Setup()
            Invoke(lo_Form, "frmRxTX_Retirement_Setup_Load", lo_Form, EventArgs.Empty)
            lo_Form.txtRpTitle.Text = "Plan Summary"
            Invoke(lo_Form, "btnOK_Click", lo_Form, EventArgs.Empty)
        End Using
        Assert.Equal("Plan Summary", ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_Retirement_Setup, "Title", ""))
    End Sub

    <Fact>
    Public Sub TheLeaveSummarySelectionOpensWithNoLeaveLayouts()
        Exec("UPDATE aCoLv SET Status = ?", CInt(cEnum.Status.Deleted))
        Using lo_Form As New frmRxLV_SummarySel()
            Invoke(lo_Form, "frmRxLV_SummarySel_Load", lo_Form, EventArgs.Empty)
            Assert.Equal(0, lo_Form.lst.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TheSupplementalSetupListsAnHourlyCompensationWithAShortAbbreviation()
        Exec("UPDATE aCoCmp SET Abbreviation = 'OT', Calculation = 1 WHERE Id = ?", CInt(Scalar("SELECT MIN(Id) FROM aCoCmp WHERE Status = ?", CInt(cEnum.Status.Active))))
        Using lo_Form As New frmRxDP_Department_Setup_1099_Supp(cEnum.RpIdentifier.Supplemental0)
            Invoke(lo_Form, "frmRxDP_Department_Setup_1099_Supp_Load", lo_Form, EventArgs.Empty)
            Assert.Contains("Hrs: OT", lo_Form.lstCmp.Items.Cast(Of clsRpItem)().Select(Function(ao_Item) ao_Item.Abbreviation))
        End Using
    End Sub

    <Fact>
    Public Sub ADoubleClickOnTheEmptyStateReportListRunsNothing()
        ' Acme has no states, so Tax > State Tax Reports lists no report; a double-click on the list runs Run.
        AppState.Session.FormStack = AppState.FormStack
        Using lo_Form As New frmRpTX_StateSel()
            Invoke(lo_Form, "Form_Load", lo_Form, EventArgs.Empty)
            Assert.Equal(0, lo_Form.ReportList.Items.Count)
            Invoke(lo_Form, "Run", lo_Form, EventArgs.Empty)
        End Using
    End Sub

    <Fact>
    Public Sub ALeaveTypePlacedInTheLeaveBalancesSetupIsSavedAndShownOnReopen()
        ' A company whose leave balances report has no columns yet.
        Exec("DELETE FROM aRpItem WHERE RpIdentifier = ?", CInt(cEnum.RpIdentifier.LV_Balances))
        Dim li_IdLv As Integer
        Using lo_Form As New frmRxLV_Balances_Setup()
            Invoke(lo_Form, "Frm_Load", lo_Form, EventArgs.Empty)
            ' The first leave type dropped on the first column, as lst_MouseDown hands it over.
            Dim lo_Item As clsRpItem = CType(lo_Form.lstLv.Items(0), clsRpItem)
            li_IdLv = lo_Item.IdItem
            lo_Item.Index = 1
            Invoke(lo_Form, "drp_DragDrop", lo_Form.drp01, New System.Windows.Forms.DragEventArgs( _
                New System.Windows.Forms.DataObject("RpItemFormat", lo_Item), 0, 0, 0, System.Windows.Forms.DragDropEffects.Copy, System.Windows.Forms.DragDropEffects.Copy))
            Invoke(lo_Form, "Btn_OK_Click", lo_Form, EventArgs.Empty)
        End Using
        Assert.Equal(li_IdLv, CInt(Scalar("SELECT IdItem FROM aRpItem WHERE RpIdentifier = ? AND ColNumber = 1", CInt(cEnum.RpIdentifier.LV_Balances))))

        Using lo_Form As New frmRxLV_Balances_Setup()
            Invoke(lo_Form, "Frm_Load", lo_Form, EventArgs.Empty)
            Assert.Equal(li_IdLv, lo_Form.drp01.RpItem.IdItem)
        End Using
    End Sub

    <Fact>
    Public Sub TextDroppedOnASummarySetupCellLeavesTheCellsItem()
        Using lo_Form As New frmRxSM_Summary_Setup(cEnum.RpIdentifier.Summary_Income)
            Invoke(lo_Form, "frmRxSMSumSetup_Load", lo_Form, EventArgs.Empty)
            Dim lo_Item As clsRpItem = lo_Form.drp00.RpItem
            ' Text dragged in from another program onto the first cell.
            Invoke(lo_Form, "Dropbox_DDrop", lo_Form.drp00, New System.Windows.Forms.DragEventArgs( _
                New System.Windows.Forms.DataObject(System.Windows.Forms.DataFormats.Text, "Wages"), 0, 0, 0, System.Windows.Forms.DragDropEffects.Copy, System.Windows.Forms.DragDropEffects.Copy))
            Assert.Same(lo_Item, lo_Form.drp00.RpItem)
            Assert.Equal(cEnum.Status.Active, lo_Item.Status)
        End Using
    End Sub

    <Fact>
    Public Sub AnEmployeeSetupWithIncomesOverTwoPagesAndALeaveButNoDirectDepositEnds()
        ' Incomes enough to run past the first continuation page, one leave, no direct deposit.
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim li_IdEm As Integer = LastId("aEm")
        For li_I As Integer = 1 To 150
            Exec("INSERT INTO aEmInc (IdEm, IdCoInc, Calculation, Rate, Basis, Flags) VALUES (?, ?, ?, 20, 0, ?)", _
                 li_IdEm, LastId("aCoInc"), CInt(cEnum.IncCalculation.Hourly), New String("0"c, 70))
        Next
        Exec("INSERT INTO aEmLv (IdCoLv, IdEm, Status, UseOrLoseAdjustment, BeginningBalance, Rate, MaxBalance, MaxCarryOver, AccrueDate) " & _
             "VALUES (?, ?, 1, 0, 0, 0, -1, -1, ?)", LastId("aCoLv"), li_IdEm, #1/1/1753#)
        Dim lo_Report As New EmployeeSetupReport()
        Dim lo_Build As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() lo_Report.LoadEmployeeReport(li_IdEm))
        Assert.True(lo_Build.Wait(60000), "the report keeps adding pages")
        Assert.Equal(150, ReportDocument(lo_Report).SelectNodes("//Incomes/Income").Count)
        Assert.Equal(1, ReportDocument(lo_Report).SelectNodes("//Leaves/*").Count)
    End Sub

    <Fact>
    Public Sub UnderADayFirstCultureLeaveEarnedBeforeTheDateCountsInTheBalance()
        ' 3 April 2009 is 03/04/2009 in en-GB; the leave earned on 20 March is before it.
        Exec("INSERT INTO aEm (Status, LastName, Frequency) VALUES (1, 'Lee', ?)", CInt(cEnum.Frequency.Weekly))
        Dim li_IdEm As Integer = LastId("aEm")
        Dim li_IdLv As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoLv"))
        Exec("INSERT INTO aPy (IdEm, Status, PayDate, Weeks, Switches) VALUES (?, 1, ?, 1, '00')", li_IdEm, New Date(2009, 3, 20))
        Exec("INSERT INTO aPyLv (IdPy, IdCoLv, UseEarn, Amount) VALUES (?, ?, 1, 4)", LastId("aPy"), li_IdLv)
        Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Assert.Equal(4D, New LeaveBalance(li_IdLv, li_IdEm, New Date(2009, 4, 3)).TotalEarned)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
        End Try
    End Sub

    <Fact>
    Public Sub TheLeaveBalancesOnlyWithLeaveAndNoLeaveColumnsListsNoEmployee()
        Exec("DELETE FROM aRpItem WHERE RpIdentifier = ?", CInt(cEnum.RpIdentifier.LV_Balances))
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.LV_Balances, "Include Only with Leave", "1")
        Assert.Empty(CType(Invoke(New LeaveBalancesReport(), "GetEmployeeIds"), List(Of Integer)))
    End Sub

    <Fact>
    Public Sub ACertifiedPayrollWithDailyOvertimeAndNoSavedCutoffShowsTheHoursPastEightAsOvertime()
        ' Timesheet Type 1 set to overtime by the day; its daily cutoff was never saved.
        Exec("INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES ('Timesheet', 'Type-1 Overtime Option', ?)", CStr(CInt(TGeneral.ppTmOTOption.Daily)))
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Exec("INSERT INTO aPy (IdEm, IdDp, IdCkAct, IdUser, PayByJob, PayByTime, Status, PayDate, CheckNumber, Cleared, GrossPay, DDAmount, NetPay, BeginDate, EndDate, Weeks, Switches, Frequency) " & _
             "VALUES (?, 1, 1, 1, 0, 1, ?, ?, 0, 0, 0, 0, 0, ?, ?, 1, '00', ?)", _
             lo_Em.Id, CInt(cEnum.PayStatusType.Paid), New Date(2009, 3, 13), New Date(2009, 3, 7), New Date(2009, 3, 13), CInt(cEnum.Frequency.Weekly))
        ' Ten hours on Monday 03/09/2009, entered in timesheet mode A.
        Dim lo_Te As New TimeEntry(lo_Em.Id, TGeneral.ppTmMode.A_Mode)
        lo_Te.IdPy = LastId("aPy")
        lo_Te.PunchIn = New Date(2009, 3, 9, 8, 0, 0)
        lo_Te.PunchOut = New Date(2009, 3, 9, 18, 0, 0)
        lo_Te.Hours = 10D
        lo_Te.Save()

        Dim lo_Project As New cCertifiedProject()
        lo_Project.WeekEnding = New Date(2009, 3, 13)
        Dim lo_Report As New CertifiedPayrollReport()
        Invoke(lo_Report, "ExecuteLocal", lo_Project, New List(Of cListItem) From {New cListItem("Lee", lo_Em.Id, LastId("aPy"))})

        ' Monday is day 2 of the week that begins on Saturday 03/07: 8 straight hours and 2 overtime.
        Dim lo_Line As Object = CType(Field(lo_Report, "tData"), System.Collections.IList)(0)
        Assert.Equal(8D, CType(lo_Line.GetType().GetField("SHours").GetValue(lo_Line), Decimal())(2))
        Assert.Equal(2D, CType(lo_Line.GetType().GetField("OHours").GetValue(lo_Line), Decimal())(2))
    End Sub

    <Fact>
    Public Sub APayeeListSortedByACustomFieldIsBuilt()
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Cole"
        lo_Rc.Save()
        ' Reports > 1099 > Address List with its sort set to the payees' first custom field (family 10).
        Dim lo_Report As New Form1099Report(cEnum.RpIdentifier.RpMN1099_AddressList)
        Assert.Equal(1, lo_Report.QueryRows(True, True, False, 0, 10).Count)
    End Sub

    <Fact>
    Public Sub The941SickPayAdjustmentTakesTheMedicareOnSickPayNotSubjectToSocialSecurity()
        ' A first-quarter third-party sick pay of 1,000.00 with the employee's Medicare at 1.45%;
        ' none of it is subject to social security (the employee is past its wage base).
        Dim li_IdMed As Integer = AddCoDed("Medicare", cEnum.DedAnchor.FICA_Med, cEnum.TaxDed.Tax, cEnum.DedCalculation.Percent, 1.45D, "**")
        Exec("INSERT INTO aCoInc (Status, ListPosition, Title, Abbreviation, Anchor, ReportCode, IdCoLv, Calculation, Rate, Basis, Flags) " & _
             "VALUES (?, 1, 'Sick Pay', 'SCK', 0, ?, 1, ?, 0, 0, ?)", CInt(cEnum.Status.Active), CInt(cEnum.ReportCode.Item941SickPay), CInt(cEnum.IncCalculation.Hourly), New String("0"c, 70))
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Exec("INSERT INTO aPy (IdEm, Status, PayDate, BeginDate, EndDate, GrossPay, NetPay, Switches, Frequency) VALUES (?, ?, ?, ?, ?, 1000, 985.50, '00', ?)", _
             LastId("aEm"), CInt(cEnum.Status.Active), New Date(2009, 3, 13), New Date(2009, 3, 7), New Date(2009, 3, 13), CInt(cEnum.Frequency.Weekly))
        Exec("INSERT INTO aPyInc (IdPy, IdCoInc, Calculation, Hours, Rate, Basis, Amount, Flags) VALUES (?, ?, 0, 0, 0, 0, 1000, ?)", LastId("aPy"), LastId("aCoInc"), New String("0"c, 70))
        Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, Switches, Flags) VALUES (?, ?, 0, 1000, 0, 1.45, 0, 14.50, '0', ?)", _
             LastId("aPy"), li_IdMed, New String("0"c, 70))

        Dim lo_Report As New Form941Report2()
        SetDates(lo_Report, New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009")
        lo_Report.CalculateTotals()
        lo_Report.BuildXmlDocument()
        Assert.Equal("-14.50", ReportDocument(lo_Report).SelectSingleNode("//SickPayAdjustment").InnerText)
    End Sub

    <Fact>
    Public Sub AChecksYearToDateStopsAtItsOwnPayDate()
        Dim li_IdEm As Integer = AddHourlyEmployee()
        Dim lo_Early As PayCheck = NewCheck(li_IdEm, New Date(2009, 3, 6), 40D)
        lo_Early.Save()
        ' A later check is made after it; its pay date must not become the early check's cutoff.
        NewCheck(li_IdEm, New Date(2009, 3, 13), 30D).Save()
        lo_Early.LoadYearToDate()
        Assert.Equal(800D, CType(lo_Early.IncYTDAL(0), PayItem).Amount)
    End Sub
    <Fact>
    Public Sub TheOregonOqMonthlyWithholdingTakesOnlyThePaysOfTheReportsYear()
        Dim li_IdOr As Integer = AddCoDed("OR Withholding", cEnum.DedAnchor.OR_ORFF_PFMLMSRate_GA_150_303, cEnum.TaxDed.Tax, cEnum.DedCalculation.Percent, 0D, "OR")
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        ' A January pay in the report's year and one a year before.
        For Each ld_PayDate As Date In New Date() {New Date(2009, 1, 9), New Date(2008, 1, 11)}
            Exec("INSERT INTO aPy (IdEm, Status, PayDate, BeginDate, EndDate, GrossPay, NetPay, Switches, Frequency) VALUES (?, ?, ?, ?, ?, 1000, 1000, '00', ?)", _
                 LastId("aEm"), CInt(cEnum.PyStatus.Complete), ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate, CInt(cEnum.Frequency.Weekly))
            Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, Switches, Flags) VALUES (?, ?, 0, 1000, 0, 0, 0, 25, '0', ?)", _
                 LastId("aPy"), li_IdOr, New String("0"c, 70))
        Next

        Dim lo_Report As New OregonCombinedPayrollTaxReport()
        SetDates(lo_Report, New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009")
        lo_Report.BuildReportXml23()
        Assert.Equal("25.00", ReportDocument(lo_Report).SelectSingleNode("//UI_WithholdingSummary/Month1").InnerText)
    End Sub

    <Fact>
    Public Sub TheWageFileJournalPassesOverALeadingBlankLine()
        ' A blank first line, then an F record: the journal still lists the F record.
        Dim ls_File As String = Path.GetTempFileName()
        File.WriteAllText(ls_File, vbCrLf & "F".PadRight(40) & vbCrLf)
        Dim lo_Source As New XmlDocument()
        lo_Source.LoadXml("<R><Title>W-2</Title><ReportPeriod><Display>2009</Display></ReportPeriod></R>")
        Dim lo_Report As New WageFileImporter()
        lo_Report.LoadDocument(lo_Source, ls_File)
        lo_Report.ImportFile(ls_File)
        File.Delete(ls_File)
        Dim lo_Data As XmlElement = CType(Field(lo_Report, "_reportDataElement"), XmlElement)
        Assert.Equal(1, lo_Data.SelectNodes("*/Record").Count)
    End Sub
    <Fact>
    Public Sub APayeeSummaryWithATerminationDateColumnIsBuiltAndEndsInItsTotalRow()
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Cole"
        lo_Rc.Save()
        Exec("INSERT INTO aPa (IdRc, Status, PayDate, NetPay) VALUES (?, 1, ?, 100)", LastId("aRc"), New Date(2009, 3, 13))
        Dim lo_Report As New ReportForm2(cEnum.RpIdentifier.SM1099_Overview)
        lo_Report._rpItems = New ArrayList From {New clsRpItem(cEnum.RpIdentifier.SM1099_Overview, cEnum.RpItemFamily.Label, cEnum.PayrollDefinitions.aRc.DateTerminated)}
        SetDates(lo_Report, New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009")
        lo_Report.WriteReportXml()
        Assert.Equal("Total", ReportDocument(lo_Report).SelectSingleNode("//Page[last()]/Row[last()]/@Type").Value)
    End Sub

    <Fact>
    Public Sub ThePayrollSummaryByEmployeeTotalsTaxesAndDeductionsEachInTheirOwnColumn()
        ' A check of 800.00 with 40.00 state tax and 50.00 union dues.
        Dim li_IdEm As Integer = AddHourlyEmployee()
        NewCheck(li_IdEm, New Date(2009, 3, 13), 40D).Save()
        Dim lo_Report As New PayrollReportForm(cEnum.RpIdentifier.TipsPayrollSummary)
        lo_Report._rpItems = New ArrayList
        For Each le_Item As cEnum.RpPredefinedItem In New cEnum.RpPredefinedItem() {cEnum.RpPredefinedItem.TotalTaxes, cEnum.RpPredefinedItem.TotalDeductions, cEnum.RpPredefinedItem.TotalTaxesAndDeductions}
            Dim lo_Item As New clsRpItem(cEnum.RpIdentifier.TipsPayrollSummary, cEnum.RpItemFamily.Predefined, le_Item)
            lo_Item.ColNumber = lo_Report._rpItems.Count + 1
            lo_Report._rpItems.Add(lo_Item)
        Next
        SetDates(lo_Report, New Date(2009, 3, 1), New Date(2009, 3, 31), "March 2009")
        lo_Report.BuildReportXml(li_IdEm)

        Dim lo_Amounts As New List(Of String)
        For Each lx_Item As XmlNode In ReportDocument(lo_Report).SelectNodes("//Row[@Type='Data'][1]/Item")
            lo_Amounts.Add(lx_Item.InnerText)
        Next
        Assert.Equal(New String() {"40.00", "50.00", "90.00"}, lo_Amounts.ToArray())
    End Sub

    <Fact>
    Public Sub AWageFileJournalPassesOverABlankLineButFailsOnARecordTooShortForItsLayout()
        ' The Illinois (S), fixed-width (Y), RE/RS/RST (RS), year-end edit list (S), EFW2 (S), A/B/E/S/T/F (S)
        ' and E/S summary (S) journals: a record cut short passes its error on, so no partial journal is shown; a
        ' blank line is still passed over.
        Dim lo_Source As New XmlDocument()
        lo_Source.LoadXml("<R><Title>UI</Title><ReportPeriod><Display>1st Quarter 2009</Display></ReportPeriod></R>")
        Dim ls_File As String = Path.GetTempFileName()
        Try
            For Each lo_Case As Object() In New Object()() {New Object() {New ExtendedWageImporter(), "S", "ParseFile"}, New Object() {New FixedWidthReport(), "Y", "ReadFixedWidthRecords"},
                                                            New Object() {New ReRecordImporter(), "RS", "ParseFile"}, New Object() {New WageFileImporter(), "S", "ImportFile"},
                                                            New Object() {New Efw2ReportBuilder(), "S", "ProcessFile"}, New Object() {New MixedRecordExporter(), "S", "ReadRecords"},
                                                            New Object() {New SummaryRecordExporter(), "S", "ReadRecords"}}
                Dim lo_Report As MagneticMediaJournalReport = CType(lo_Case(0), MagneticMediaJournalReport)
                Dim ls_Parse As String = CStr(lo_Case(2))
                lo_Report.LoadDocument(lo_Source, ls_File)
                File.WriteAllText(ls_File, vbCrLf)
                Invoke(lo_Report, ls_Parse, ls_File)
                File.WriteAllText(ls_File, CStr(lo_Case(1)) & vbCrLf)
                Dim lo_Error As TargetInvocationException = Assert.Throws(Of TargetInvocationException)(Sub() Invoke(lo_Report, ls_Parse, ls_File))
                Assert.IsType(Of ArgumentOutOfRangeException)(lo_Error.InnerException)
            Next
        Finally
            File.Delete(ls_File)
        End Try
    End Sub

    ' The caption of the message box that ao_Action shows, answered OK; Nothing if it shows none.
    Private Shared Function CaptionOfTheMessageShownBy(ByVal ao_Action As Action) As String
        Dim ls_Message As String = Nothing
        Dim lo_Timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Open As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                          If lo_Open.Modal Then ls_Message = lo_Open.Text : lo_Open.DialogResult = System.Windows.Forms.DialogResult.OK : Exit For
                                      Next
                                  End Sub
        lo_Timer.Start()
        Try
            ao_Action()
        Finally
            lo_Timer.Stop()
        End Try
        Return ls_Message
    End Function

    ' A transmittal form ready to read its media file: its report begun, its source document and its
    ' report data and page elements set in the fields that the form names them by.
    Private Shared Function TransmittalReading(ByVal at_Form As Type, ByVal ax_Source As XmlDocument, ByVal as_Source As String, ByVal as_Data As String, ByVal as_Page As String) As Object
        Dim le_Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim lo_Form As Object = Activator.CreateInstance(at_Form, True)
        GetType(ReportPrinterBase).GetMethod("BuildReportXml", le_Flags).Invoke(lo_Form, Nothing)
        at_Form.GetField(as_Source, le_Flags).SetValue(lo_Form, ax_Source)
        at_Form.GetField(as_Data, le_Flags).SetValue(lo_Form, ReportDocument(lo_Form).CreateElement("ReportData"))
        at_Form.GetField(as_Page, le_Flags).SetValue(lo_Form, ReportDocument(lo_Form).CreateElement("Page1"))
        Return lo_Form
    End Function

    <Fact>
    Public Sub TheGeorgiaAndDcTransmittalsWarnThatAnEmployerRecordTooShortToReadLeavesEmployersOffTheForm()
        ' An employer record (N for Georgia, E for the District of Columbia) that ends before its fields.
        For Each lt_Report As Type In New Type() {GetType(GeorgiaMagneticMediaReport), GetType(DcMagneticMediaReport)}
            Dim ls_File As String = Path.GetTempFileName()
            File.WriteAllLines(ls_File, New String() {If(lt_Report Is GetType(GeorgiaMagneticMediaReport), "N12345", "E12345")})
            Try
                Dim lx_Input As New XmlDocument()
                lx_Input.LoadXml("<Report/>")
                Dim lo_Report As Object = TransmittalReading(lt_Report, lx_Input, "_inputDocument", "_reportDataElement", "_currentPageElement")
                Assert.Equal("Magnetic Media File", CaptionOfTheMessageShownBy(Sub() lt_Report.GetMethod("BuildEmployerPages", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Report, New Object() {ls_File})))
            Finally
                File.Delete(ls_File)
            End Try
        Next
    End Sub

    <Fact>
    Public Sub TheMontanaAndNorthDakotaTransmittalsWarnThatAnEmployerRecordTooShortToReadLeavesEmployersOffTheForm()
        ' An E record that ends before the employer's name (columns 24-73).
        Dim ls_File As String = Path.GetTempFileName()
        File.WriteAllLines(ls_File, New String() {"E12345"})
        Dim lx_Source As New XmlDocument()
        lx_Source.LoadXml("<Report><ReportPeriod><DateDue>2009-04-30</DateDue><DateEnd>2009-03-31</DateEnd></ReportPeriod>" &
            "<UIData><UI_Rate/><UI_AFRate/><UI_CombinedRate/><UI_Wagebase/><UI_Credit/><UI_PaymentEnclosed/></UIData>" &
            "<Company><StateAccountUI/><FEIN/></Company></Report>")
        Try
            For Each lt_Form As Type In New Type() {GetType(MontanaMagneticMediaForm), GetType(NorthDakotaMagneticMediaForm)}
                Dim lo_Form As Object = TransmittalReading(lt_Form, lx_Source, "SourceDocument", "ReportDataElement", "PageElement")
                Dim le_Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                ' North Dakota takes the quarter and the year from the period text.
                If lt_Form Is GetType(NorthDakotaMagneticMediaForm) Then lt_Form.GetField("ReportDisplay", le_Flags).SetValue(lo_Form, "1st Quarter 2009")
                Assert.Equal("Magnetic Media File", CaptionOfTheMessageShownBy(Sub() lt_Form.GetMethod("AppendEmployerPages", le_Flags).Invoke(lo_Form, New Object() {ls_File})))
            Next
        Finally
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub TheNorthCarolinaAndVirginiaTransmittalsWarnThatAMediaFileTheyCannotReadLeavesEmployersOffTheForm()
        ' North Carolina: an N record that ends before its seven-character account. Virginia: an RE
        ' record that ends before its federal ID, an RE record with no record after it, and a file
        ' that is not there.
        Dim lx_Source As New XmlDocument()
        lx_Source.LoadXml("<Report><Media>Diskette</Media><ReportPeriod><Quarter>1</Quarter><Year>2009</Year></ReportPeriod></Report>")
        Dim ls_File As String = Path.GetTempFileName()
        Try
            File.WriteAllLines(ls_File, New String() {"N12"})
            Dim lo_Nc As NorthCarolinaMagneticMediaForm = CType(TransmittalReading(GetType(NorthCarolinaMagneticMediaForm), lx_Source, "SourceDocument", "ReportDataElement", "PageElement"), NorthCarolinaMagneticMediaForm)
            Assert.Equal("Magnetic Media File", CaptionOfTheMessageShownBy(Sub() lo_Nc.AppendAccountPages(ls_File)))

            For Each ls_Lines As String() In New String()() {New String() {"RE12345"}, New String() {"RE".PadRight(20, "1"c)}, Nothing}
                If ls_Lines Is Nothing Then File.Delete(ls_File) Else File.WriteAllLines(ls_File, ls_Lines)
                Dim lo_Va As VirginiaMagneticMediaReport = CType(TransmittalReading(GetType(VirginiaMagneticMediaReport), lx_Source, "SourceDocument", "ReportDataElement", "CurrentPage6"), VirginiaMagneticMediaReport)
                lo_Va.ReportPeriod = "1st Quarter 2009"
                Assert.Equal("Magnetic Media File", CaptionOfTheMessageShownBy(Sub() lo_Va.BuildSubmissionData(ls_File)))
            Next
        Finally
            File.Delete(ls_File)
        End Try
    End Sub

    <Fact>
    Public Sub TheInvoicingReportEndsInAGrandTotalOfNoInvoicesAndFailsOnAnInvoiceItCannotRead()
        ' With no invoices the grand total, 0, still stands on page 1.
        Dim lo_Report As New InvoicingReport()
        lo_Report.BuildInvoiceReport()
        Assert.Equal("0", ReportDocument(lo_Report).SelectSingleNode("//ReportData/Page[@Number='1']/GrandTotal").InnerText)
        Assert.Equal(1, CInt(Field(lo_Report, "LastPage2")))
        ' An invoice with a null suffix stops the report, instead of a report without it, the invoices
        ' after it and the grand total.
        Exec("INSERT INTO aIn (Status, ExternalNote, InvoiceNumber, Suffix, InvoiceDate, InvoicePeriod, Total) VALUES (1, '', '1001', NULL, ?, 'March 2009', 100)", New Date(2009, 3, 31))
        Assert.Throws(Of InvalidCastException)(Sub() Call New InvoicingReport().BuildInvoiceReport())
    End Sub

    <Fact>
    Public Sub AReportLayoutThatFallsBackOnAnUnreadableDefaultLayoutFailsToLoad()
        ' The local withholding report has no layout of its own, so it takes the payroll (Identifier 1)
        ' layout, whose body font size is null: the load fails instead of leaving the layout with no
        ' fonts and zero margins.
        Exec("UPDATE aRpLayout SET BodyFontSize = NULL WHERE Identifier = 1")
        Assert.ThrowsAny(Of InvalidCastException)(Function() New cRxLayout(cEnum.RpIdentifier.PayLocalWithholdingTax, "**", 0))
    End Sub
End Class
