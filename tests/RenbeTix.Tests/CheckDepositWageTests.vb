Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' What 007 seeds, as 014 reads it: a check printed on a seeded check style carries its pay record's
' payee and amount; the seeded Form 941 deposit type has the lines the EFTPS batch breaks a deposit
' into; a state added through the program has the UI tax its wage list (the Texas C-3) reads, and
' the income tax a pay withholds; a new employee of that state takes both. A wage list's query
' (014's WageListReportBase.ComputeWageTotals) totals a period's pays by #date# and takes by TOP 1
' the rate with the most hours.
Public Class CheckDepositWageTests
    Inherits AcmeCompanyTests

    ''' <summary>The company's own checking account, given a bank, an account and the printer as its setup saves them.</summary>
    Private Shared Function CheckingAccount() As Integer
        Dim li_Id As Integer = CInt(Scalar("SELECT Id FROM aCkAct WHERE Title = 'Payroll Checking Account'"))
        Exec("UPDATE aCkAct SET BankACH = '071000013', Account = '123456789', PrinterName = 'PDF', IdCkStyle = 1 WHERE Id = ?", li_Id)
        Return li_Id
    End Function

    ''' <summary>A saved check of the employee for the hours worked, calculated as frmPyMod does it.</summary>
    Private Shared Function Pay(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date, ByVal ac_Hours As Decimal) As PayCheck
        Dim lo_Check As New PayCheck(ad_PayDate, ad_PayDate.AddDays(-6), ad_PayDate, ai_IdEm)
        CType(lo_Check.IncAL(0), PayrollIncome).Hours = ac_Hours
        lo_Check.Calculate(True)
        lo_Check.Save()
        Return lo_Check
    End Function

    <Fact>
    Public Sub ACheckOnASeededStyleCarriesThePayeeAndAmountOfItsPayRecord()
        Dim li_IdCkAct As Integer = CheckingAccount()
        Exec("UPDATE aCoInc SET Calculation = ?, Rate = 20 WHERE Anchor = ?", CInt(cEnum.IncCalculation.Hours), CInt(cEnum.IncAnchor.RegularWages))
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.IdCkAct = li_IdCkAct
        lo_Em.Save()
        Dim lo_Pay As PayCheck = Pay(LastId("aEm"), New Date(2009, 3, 13), 40D)

        ' The check as Print Checks builds it on the account's style (the seeded "No 876").
        Dim lo_Builder As New CheckXmlBuilder(New RenbeTix.Check.cCkAct(AppState.Company.Connection, li_IdCkAct), 1001)
        Dim lo_Type As New CheckXmlBuilder.CkType
        lo_Type.IdRecord = LastId("aPy")
        lo_Type.Family = cEnum.CkFamily.PyParent
        GetType(CheckXmlBuilder).GetMethod("BuildChecksXml", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Builder, _
            New Object() {New List(Of CheckXmlBuilder.CkType)(New CheckXmlBuilder.CkType() {lo_Type})})
        Dim lx_Check As XmlNode = ReportDocument(lo_Builder).SelectSingleNode("//Checks/Check")

        Assert.Equal("Ann Lee", lx_Check.SelectSingleNode("Data_" & CInt(cEnum.CkElement.CHECK_Payee)).InnerText)
        Assert.EndsWith(Format(lo_Pay.NetPay, "#,##0.00"), lx_Check.SelectSingleNode("Data_" & CInt(cEnum.CkElement.CHECK_AmountWithoutDollarSign)).InnerText)
        Assert.EndsWith("Cents", lx_Check.SelectSingleNode("Data_" & CInt(cEnum.CkElement.CHECK_AmountInWords) & "/Normal").InnerText)
    End Sub

    <Fact>
    Public Sub ASeededForm941DepositHasTheLinesTheEftpsBatchBreaksItInto()
        ' The deposit type given its checking account, as the Deposit Type List saves one.
        Exec("UPDATE aCoDpo SET IdCkAct = ?, CheckMemoUI = '', CheckMemoWH = '', DDBankACH = '', DDAccount = '', DDTransactionCode = 22, " & _
             "DDIdNumber = '', DDRelatedInfo = '', MsgFile = '' WHERE IdCkAct IS NULL", CheckingAccount())
        Dim lo_Deposit As New TaxDeposit(CInt(Scalar("SELECT Id FROM aCoDpo WHERE Anchor = ? AND TaxState = '**'", CInt(cEnum.DpoAnchor.Form941))))
        Dim lo_Anchors As New List(Of cEnum.DpoLineAnchor)
        For Each lo_Line As PaymentLine In lo_Deposit.LineAL
            lo_Anchors.Add(lo_Line.Anchor)
        Next

        Assert.Contains(cEnum.DpoLineAnchor.TaxFica, lo_Anchors)
        Assert.Contains(cEnum.DpoLineAnchor.TaxFederal, lo_Anchors)
        Assert.Contains(cEnum.DpoLineAnchor.TaxWithholding, lo_Anchors)
    End Sub

    ''' <summary>
    ''' An hourly employee (20.00 an hour) of the state, whose wages are subject to the state tax
    ''' given the percent rate, in the company's tax list and in his setup; returns his Id.
    ''' </summary>
    Private Shared Function HourlyEmployee(ByVal as_State As String, ByVal ai_IdCoDed As Integer, ByVal ac_Rate As Decimal) As Integer
        Exec("UPDATE aCoDed SET Calculation = ?, Rate0 = ?, Rate1 = ?, Rate2 = ?, Rate3 = ? WHERE Id = ?", CInt(cEnum.DedCalculation.Percent), ac_Rate, ac_Rate, ac_Rate, ac_Rate, ai_IdCoDed)
        Exec("INSERT INTO aCoInc (Status, ListPosition, Title, Abbreviation, Anchor, ReportCode, IdCoLv, Calculation, Rate, Basis, Flags) " & _
             "VALUES (?, 1, 'Regular', 'REG', 0, 0, 1, ?, 0, 0, ?)", CInt(cEnum.Status.Active), CInt(cEnum.IncCalculation.Hourly), New String("0"c, 70))
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Bob"
        lo_Em.Name.Last = "Ray"
        lo_Em.SSAN = "345-67-8901"
        lo_Em.Save()
        Dim li_IdEm As Integer = LastId("aEm")
        Exec("UPDATE aEm SET IdCkAct = ?, State = ?, Frequency = ? WHERE Id = ?", CheckingAccount(), as_State, CInt(cEnum.Frequency.Weekly), li_IdEm)
        Exec("INSERT INTO aEmInc (IdEm, IdCoInc, Calculation, Rate, Basis, Flags) VALUES (?, ?, ?, 20, 0, ?)", _
             li_IdEm, LastId("aCoInc"), CInt(cEnum.IncCalculation.Hourly), cGen.BitSet(New String("0"c, 70), ai_IdCoDed))
        Exec("INSERT INTO aEmDed (IdEm, IdCoDed, Calculation, Rate, Basis, MaritalStatus, ExemptionsA, ExemptionsB, Flags, UseCutoff, Cutoff) " & _
             "VALUES (?, ?, ?, ?, 0, 0, 0, 0, ?, 0, 0)", li_IdEm, ai_IdCoDed, CInt(cEnum.DedCalculation.Percent), ac_Rate, New String("0"c, 70))
        Return li_IdEm
    End Function

    <Fact>
    Public Sub TheTexasC3ShowsTheUiWagesAndTaxOfAStateAddedThroughTheProgram()
        Assert.True(AppState.Company.atz("TX"))
        ' The UI rate as Company Setup's state grid saves it; the 9000.00 wage base and the
        ' Employment & Training rate the C-3 prints come with the state.
        Dim li_IdUI As Integer = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.StateUI, "TX")
        Dim li_IdEm As Integer = HourlyEmployee("TX", li_IdUI, 2.7D)
        Pay(li_IdEm, New Date(2009, 2, 13), 40D)
        Pay(li_IdEm, New Date(2009, 3, 20), 30D)
        Pay(li_IdEm, New Date(2009, 4, 17), 10D)

        Dim lo_Report As New TxC3Report()
        GetType(ReportPrinterBase).GetMethod("SetDatesAndPrinter", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Report, _
            New Object() {New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009", New System.Drawing.Printing.PrinterSettings()})
        lo_Report.BuildXmlOutput()
        Dim lx_UI As XmlNode = ReportDocument(lo_Report).SelectSingleNode("//UIData")

        Assert.Equal("1400.00", lx_UI.SelectSingleNode("UI_SubjectWages").InnerText)
        Assert.Equal("1400.00", lx_UI.SelectSingleNode("UI_TaxableWages").InnerText)
        Assert.Equal("0.00", lx_UI.SelectSingleNode("UI_ExcessWages").InnerText)
        Assert.Equal("0.10", lx_UI.SelectSingleNode("UI_ETARate").InnerText)
        Assert.Equal(Format(CDec(Scalar("SELECT SUM(aPyDed.Amount) FROM aPyDed INNER JOIN aPy ON aPy.Id = aPyDed.IdPy WHERE IdCoDed = ? AND PayDate < ?", _
            li_IdUI, New Date(2009, 4, 1))), "0.00"), lx_UI.SelectSingleNode("UI_TaxDue").InnerText)
    End Sub

    <Fact>
    Public Sub AStateAddedThroughTheProgramWithholdsItsIncomeTaxFromNetPay()
        Assert.True(AppState.Company.atz("OH"))
        Dim li_IdEm As Integer = HourlyEmployee("OH", RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.State, "OH"), 2D)

        ' 40 hours at 20.00, less 2% OH income tax.
        Assert.Equal(784D, Pay(li_IdEm, New Date(2009, 2, 13), 40D).NetPay)
    End Sub

    <Fact>
    Public Sub ANewEmployeeOfAStateAddedThroughTheProgramTakesItsIncomeAndUiTaxes()
        Assert.True(AppState.Company.atz("CA"))
        ' As Employee Selection's Add makes one, with the company's state.
        Dim lo_Em As New Employee("1", 0, "CA")
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()

        For Each le_Anchor As cEnum.DedAnchor In New cEnum.DedAnchor() {cEnum.DedAnchor.State, cEnum.DedAnchor.StateUI}
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aEmDed WHERE IdEm = ? AND IdCoDed = ?", LastId("aEm"), RenbeTix.Deduction.FindIdByAnchor(le_Anchor, "CA"))))
        Next
    End Sub

    <Fact>
    Public Sub TheWageListTakesThePeriodsPaysByDateAndTheRateWithMostHoursByTop1()
        Dim li_IdCoDed As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoDed"))
        Dim li_IdCoInc As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoInc"))
        Dim ls_Flags As String = cGen.BitSet(New String("0"c, 70), li_IdCoDed)
        Exec("INSERT INTO aEm (Status, LastName) VALUES (1, 'Lee')")
        Dim li_IdEm As Integer = LastId("aEm")

        ' Hourly pays on the first and last day of March and the days either side of it.
        For Each lo_Pay As Object() In New Object()() {New Object() {New Date(2009, 2, 28), 60D, 25D}, _
                                                      New Object() {New Date(2009, 3, 1), 10D, 12D}, _
                                                      New Object() {New Date(2009, 3, 31), 30D, 15D}, _
                                                      New Object() {New Date(2009, 4, 1), 50D, 20D}}
            Exec("INSERT INTO aPy (IdEm, Status, PayDate, Weeks, Switches) VALUES (?, 1, ?, 1, '00')", li_IdEm, lo_Pay(0))
            Dim li_IdPy As Integer = LastId("aPy")
            Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Pot, Amount, Flags) VALUES (?, ?, 0, 0, ?)", li_IdPy, li_IdCoDed, New String("0"c, 70))
            Exec("INSERT INTO aPyInc (IdPy, IdCoInc, Calculation, Hours, Rate, Amount, Flags) VALUES (?, ?, 1, ?, ?, ?, ?)", _
                 li_IdPy, li_IdCoInc, lo_Pay(1), lo_Pay(2), CDec(lo_Pay(1)) * CDec(lo_Pay(2)), ls_Flags)
        Next

        ' A wage list report (no VT one exists; its state set to VT, whose branch runs the TOP 1
        ' query) for March: the employee's wage totals.
        Dim lo_Report As New MinnesotaUiReport()
        Dim lt_Base As Type = GetType(ReportPrinterBase)
        Dim lf As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        lt_Base.GetField("State2", lf).SetValue(lo_Report, "VT")
        lt_Base.GetField("DateStart2", lf).SetValue(lo_Report, New Date(2009, 3, 1))
        lt_Base.GetField("DateEnd2", lf).SetValue(lo_Report, New Date(2009, 3, 31))
        Dim lo_Totals As WageListReportBase.WageListDataType = CType(GetType(WageListReportBase).GetMethod("ComputeWageTotals", lf).Invoke(lo_Report, _
            New Object() {li_IdCoDed, li_IdEm, False, 0, 0, 0, 0}), WageListReportBase.WageListDataType)

        ' Only the two March pays (#date# range, both ends inside) ...
        Assert.Equal(40D, lo_Totals.Hours)
        Assert.Equal(570D, lo_Totals.TotalWages)
        ' ... and of their rates the one with the most hours (TOP 1 ... ORDER BY ... DESC).
        Assert.False(lo_Totals.IsSalary)
        Assert.Equal(15D, lo_Totals.Rate)
    End Sub

    <Fact>
    Public Sub CheckOptionsSaveWhenTheCompanyHasNoActiveCheckingAccount()
        ' Print Checks > Options... in a company whose checking accounts are all inactive, so the
        ' blank-check account list is empty; OK saves the options, the blank-check count last.
        Exec("UPDATE aCkAct SET Status = ?", CInt(cEnum.Status.Inactive))
        Using lo_Form As New frmCkOptionsChecks(cEnum.ProgramMode.Live, 0)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Invoke(lo_Form, "btnOK_Click", lo_Form, EventArgs.Empty)
        End Using
        Assert.Equal("1", AppState.Company.GetSetting("Checks", "Default Blank Count", ""))
    End Sub

    <Fact>
    Public Sub ADirectDepositBatchHeaderCutsALongCompanyNameToItsField()
        ' As clsPMain.Main hands them to the session: the processing log opens inside the main window.
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.SSAN = "234-56-7890"
        lo_Em.Save()
        Exec("INSERT INTO aPy (IdEm, Status, PayDate, Weeks, Switches, IdCkAct) VALUES (?, 1, ?, 1, '00', ?)", LastId("aEm"), New Date(2009, 3, 13), CheckingAccount())
        Exec("INSERT INTO aPyDD (IdPy, ListPosition, BankACH, Account, Amount, TransactionCode, IsProcessed) VALUES (?, 1, '071000013', '555123', 500, 22, 0)", LastId("aPy"))
        ' An originator as Direct Deposit Originators saves one; the company's discretionary data is left blank.
        Dim lo_Org As New clsDDOrg()
        lo_Org.OriginatorName = "Acme Tools"
        lo_Org.OriginatorACH = "071000013"
        lo_Org.DestinationName = "First Bank"
        lo_Org.DestinationACH = "071000013"
        lo_Org.DDFileSpec = Path.Combine(ms_Folder, "dd.ach")
        lo_Org.Save(AppState.Program.Connection)
        AppState.Company.Name = "Acme Tools Incorporated"

        ' Process Direct Deposit's Create File for the open company.
        Using lo_Form As New frmDDProcess(lo_Org.Id, cEnum.DDCoOption.SingleCompany)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Invoke(lo_Form, "OnCreateFileClick", Nothing, EventArgs.Empty)
        End Using
        clsCMain.ClearAllForms()

        ' The batch header's company name (16 columns) and, blank, its discretionary data (20 columns).
        Dim ls_Header As String = Array.Find(File.ReadAllLines(lo_Org.DDFileSpec), Function(ls) ls.StartsWith("5"))
        Assert.Equal("ACME TOOLS INCOR" & New String(" "c, 20), ls_Header.Substring(4, 36))
    End Sub

    <Fact>
    Public Sub ADepositSummaryThatCannotBeEmailedLeavesTheAccountsLastNumberAsItWas()
        ' The seeded Form 941 deposit type, with no e-mail address, paid from the checking account.
        Dim li_IdCkAct As Integer = CheckingAccount()
        Exec("UPDATE aCoDpo SET IdCkAct = ?, CheckMemoUI = '', CheckMemoWH = '', DDBankACH = '', DDAccount = '', DDTransactionCode = 22, " & _
             "DDIdNumber = '', DDRelatedInfo = '', MsgFile = '' WHERE IdCkAct IS NULL", li_IdCkAct)
        Exec("UPDATE aCkAct SET LastCheckNumber = 1000 WHERE Id = ?", li_IdCkAct)
        Dim lo_Deposit As New TaxDeposit(CInt(Scalar("SELECT Id FROM aCoDpo WHERE Anchor = ? AND TaxState = '**'", CInt(cEnum.DpoAnchor.Form941))))
        lo_Deposit.PaymentAmount = 100D
        lo_Deposit.Save()

        ' Email Summaries with numbers assigned: the send fails for want of an address.
        Dim lo_Type As New CheckXmlBuilder.CkType
        lo_Type.IdRecord = lo_Deposit.Id
        lo_Type.Family = cEnum.CkFamily.Deposit
        Dim lo_Emailer As New CheckEmailer(New RenbeTix.Check.cCkAct(AppState.Company.Connection, li_IdCkAct))
        Dim lo_Result As CheckEmailer.ResultType = CType(GetType(CheckEmailer).GetMethod("EmailCheck", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .Invoke(lo_Emailer, New Object() {lo_Type, True, True}), CheckEmailer.ResultType)

        Assert.Equal("Failed: No Payee Address", lo_Result.Status)
        Assert.Equal(1000, CInt(Scalar("SELECT LastCheckNumber FROM aCkAct WHERE Id = ?", li_IdCkAct)))
    End Sub
    <Fact>
    Public Sub TheNjWageListCountsEachIncomeLineOfAPayOnceForItsWeeks()
        Dim li_IdCoDed As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoDed"))
        Dim li_IdCoInc As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoInc"))
        Exec("INSERT INTO aEm (Status, LastName) VALUES (1, 'Lee')")
        Dim li_IdEm As Integer = LastId("aEm")
        ' One two-week pay of three 90.00 lines: 135.00 a week, under New Jersey's 143.00.
        Exec("INSERT INTO aPy (IdEm, Status, PayDate, Weeks, Switches) VALUES (?, 1, ?, 2, '00')", li_IdEm, New Date(2009, 3, 13))
        Dim li_IdPy As Integer = LastId("aPy")
        Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Pot, Amount, Flags) VALUES (?, ?, 0, 0, ?)", li_IdPy, li_IdCoDed, New String("0"c, 70))
        For li_Line As Integer = 1 To 3
            Exec("INSERT INTO aPyInc (IdPy, IdCoInc, Calculation, Hours, Rate, Amount, Flags) VALUES (?, ?, 0, 0, 0, 90, ?)", li_IdPy, li_IdCoInc, New String("0"c, 70))
        Next

        Dim lo_Report As New MinnesotaUiReport()
        Dim lt_Base As Type = GetType(ReportPrinterBase)
        Dim lf As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        lt_Base.GetField("State2", lf).SetValue(lo_Report, "NJ")
        lt_Base.GetField("DateStart2", lf).SetValue(lo_Report, New Date(2009, 3, 1))
        lt_Base.GetField("DateEnd2", lf).SetValue(lo_Report, New Date(2009, 3, 31))
        Dim lo_Totals As WageListReportBase.WageListDataType = CType(GetType(WageListReportBase).GetMethod("ComputeWageTotals", lf).Invoke(lo_Report, _
            New Object() {li_IdCoDed, li_IdEm, False, 0, 0, 0, 0}), WageListReportBase.WageListDataType)
        Assert.Equal(270D, lo_Totals.TotalWages)
        Assert.Equal(0D, lo_Totals.Weeks)
    End Sub
End Class
