Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) import, export and backup: an XML payroll import writes its pay records
' (ImportController -> clsIm_Payroll), the generic GL summary export writes one line per item for
' known pay records (clsEx_GenericGLS_Summary), and a .B09 backup (clsUtilities.BackupCompany)
' restored through frmUtRestore's OK path gives back the same company data.
' Needs N09P to build, ProjectReferences to 014_RenbeTix/src/App.vbproj and 007's RenbeTixDatabase.vbproj,
' and <Assembly: InternalsVisibleTo("RenbeTix.Tests")> in N09P (AppState, ExportProfile and OpenCompany are
' Friend), as 015_N09S/src/My/AssemblyInfo.vb has it.
Public Class ImportExportTests
    Inherits AcmeCompanyTests

    ''' <summary>
    ''' Company "Acme" (AcmeCompanyTests), registered in aCompany and opened the way Restore opens one;
    ''' one employee (SSAN 123-45-6789) and one income item "Salary".
    ''' </summary>
    Public Sub New()
        ' The employee is paid weekly, in the department 007 makes, from one check account.
        Exec("INSERT INTO aCkAct (Status, Title, ListPosition, LastCheckNumber) VALUES (" & CInt(cEnum.Status.Active) & ", 'Checking', 1, 1000)")
        Exec("INSERT INTO aEm (Status, ListPosition, FirstName, MiddleName, LastName, Prefix, Suffix, SSAN, EmNumber, Frequency, Switches, IdDp, IdCkAct, PayByJob) " & _
             "VALUES (" & CInt(cEnum.Status.Active) & ", 1, 'Ann', '', 'Lee', '', '', '123-45-6789', '1', " & CInt(cEnum.Frequency.Weekly) & ", '111', " & _
             "(SELECT MAX(Id) FROM aDp), (SELECT MAX(Id) FROM aCkAct), 0)")
        ' A flat-amount income (calculation Other), in the company's list and the employee's setup.
        Dim ls_Flags As String = New String("0"c, 70)
        Exec("INSERT INTO aCoInc (Status, RecordType, ListPosition, Title, Abbreviation, Anchor, ReportCode, IdCoLv, Flags, Calculation, Rate, Basis) VALUES (" & _
             CInt(cEnum.Status.Active) & ", " & CInt(cEnum.RecordType.Normal) & ", 1, 'Salary', 'Salary', 0, 0, 1, '" & ls_Flags & "', " & _
             CInt(cEnum.IncCalculation.calcOther) & ", 0, 0)")
        Exec("INSERT INTO aEmInc (IdCoInc, IdEm, Flags, Calculation, Rate, Basis) SELECT aCoInc.Id, aEm.Id, '" & ls_Flags & "', " & _
             CInt(cEnum.IncCalculation.calcOther) & ", 0, 0 FROM aCoInc, aEm WHERE aCoInc.Id = (SELECT MAX(Id) FROM aCoInc)")
    End Sub

    Private Function PayDate() As Date
        Return New Date(CInt(AppState.Program.Year), 3, 13)
    End Function

    Private Sub ImportOnePayRecord(ByVal an_Amount As Decimal)
        Dim ls_Xml As String = Path.Combine(ms_Folder, "Payroll.xml")
        File.WriteAllText(ls_Xml, _
            "<?xml version=""1.0""?><Payroll><MetaData><Version>1.0</Version></MetaData>" & _
            "<Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
            "<Income_NonHourly><Income_Abbreviation>Salary</Income_Abbreviation><Income_Amount>" & an_Amount.ToString(Globalization.CultureInfo.InvariantCulture) & "</Income_Amount></Income_NonHourly>" & _
            "</Payroll_Record></Payroll>")
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportPayroll)
        lo_Im.PyImport(ls_Xml, PayDate, PayDate.AddDays(-13), PayDate)
    End Sub

    <Fact>
    Public Sub XmlPayrollImportWritesThePayRecord()
        ImportOnePayRecord(1500D)

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aPy WHERE IdEm = (SELECT Id FROM aEm WHERE SSAN = '123-45-6789')")))
        Assert.Equal(1500D, CDec(Scalar("SELECT SUM(Amount) FROM aPyInc")))
    End Sub

    <Fact>
    Public Sub XmlPayrollImportSkipsAnUnknownEmployee()
        Dim ls_Xml As String = Path.Combine(ms_Folder, "Unknown.xml")
        File.WriteAllText(ls_Xml, _
            "<?xml version=""1.0""?><Payroll><MetaData><Version>1.0</Version></MetaData>" & _
            "<Payroll_Record><Employee_SSAN>987-65-4321</Employee_SSAN></Payroll_Record>" & _
            "<Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN><Income_NonHourly><Income_Abbreviation>Salary</Income_Abbreviation>" & _
            "<Income_Amount>100</Income_Amount></Income_NonHourly></Payroll_Record></Payroll>")
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportPayroll)
        lo_Im.PyImport(ls_Xml, PayDate, PayDate.AddDays(-13), PayDate)

        ' Only the known employee's record is written.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aPy")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aPy WHERE IdEm = (SELECT Id FROM aEm WHERE SSAN = '123-45-6789')")))
    End Sub

    <Fact>
    Public Sub GeneralLedgerSummaryWritesOneLinePerItemForThePayDate()
        ImportOnePayRecord(1500D)
        Dim ls_Out As String = Path.Combine(ms_Folder, "GLS.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.GenericGLS_Summary)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Include Payroll", "1")

        clsEx_GenericGLS_Summary.ExportSummary(lo_Profile, PayDate, PayDate)

        Dim la_Lines() As String = File.ReadAllLines(ls_Out)
        ' Account, date, debit, credit, title: the income line is a 1500.00 debit on the pay date.
        Assert.Contains("""" & Format(PayDate, "MM/dd/yy") & """,""1500.00"","""",""Salary""", la_Lines(0))
    End Sub

    <Fact>
    Public Sub GeneralLedgerSummaryListsEachMissingForm1099AccountOnce()
        ' A recipient paid only a non-monetary compensation, with no accounts typed.
        Exec("UPDATE aCoCmp SET ReportCode = 1024 WHERE Title = 'Other Income'")
        Exec("INSERT INTO aPa (FormType, Status, PayDate, GrossPay, NetPay, Switches) VALUES (?, ?, ?, 150, 0, '00')", _
             CInt(cEnum.Form1099Type.MISC), CInt(cEnum.PaStatus.Stored), PayDate)
        Exec("INSERT INTO aPaCmp (IdPa, IdCoCmp, Calculation, NonMonetary, Amount, Flags) SELECT ?, Id, 0, 1, 150, '0' FROM aCoCmp WHERE Title = 'Other Income'", LastId("aPa"))
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.GenericGLS_Summary)
        lo_Profile.WriteSetting("Export File", Path.Combine(ms_Folder, "GLS.csv"))
        lo_Profile.WriteSetting("Include Payroll", "0")
        lo_Profile.WriteSetting("Include Form 1099", "1")

        clsEx_GenericGLS_Summary.ExportSummary(lo_Profile, PayDate, PayDate)

        ' The Export Log's list: the compensation's debit, the net pay and the non-monetary credit.
        Assert.Equal(New String() {"Other Income Debit", "Net Pay Credit", "Other Income Credit"}, _
            lo_Profile.MissingAccountAL.Cast(Of clsExMissingAccount)().Select(Function(lo_M) lo_M.Description & " " & lo_M.Type).ToArray())
    End Sub

    <Fact>
    Public Sub ExportSelectionListsTheTitledFormatsAndOkOpensAndSavesTheChosenOne()
        Dim lo_Sel As New ExportSelectionForm
        ' N09P's main window, the MDI parent, is not shown here, so each form's Load is called as Show would.
        GetType(ExportSelectionForm).GetMethod("ExportSelectionForm_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_Sel, New Object() {Nothing, EventArgs.Empty})
        ' Every entry is a format under its own GetTitle title.
        For Each lo_Item As cListItem In lo_Sel.ExportList.Items
            Assert.NotEqual("", lo_Sel.ExportList.GetItemText(lo_Item))
            Assert.Equal(ExportProfile.GetTitle(CType(lo_Item.Id, cEnum.ExIdentifier)), lo_Sel.ExportList.GetItemText(lo_Item))
        Next
        lo_Sel.ExportList.SelectedIndex = lo_Sel.ExportList.FindStringExact("QuickBooks")

        GetType(ExportSelectionForm).GetMethod("btnOK_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_Sel, New Object() {Nothing, EventArgs.Empty})

        Assert.Equal(CStr(CInt(cEnum.ExIdentifier.QuickBooks)), AppState.Company.GetSetting("Export", "Last Export Type", "0"))
        Dim lo_File As frmExFile = AppState.MainForm.MdiChildren.OfType(Of frmExFile)().Single()
        GetType(frmExFile).GetMethod("frmExFile_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_File, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal(" Export to QuickBooks", lo_File.Text)
        lo_File.Close()
        lo_Sel.Dispose()
    End Sub

    <Fact>
    Public Sub PeachtreeTaxDepositLineCarriesTheAccountTypedForItInSetup()
        ' A Form 941 deposit of 90.00, all on its first line, paid on the pay date.
        Dim lo_Deposit As New TaxDeposit(CInt(Scalar("SELECT Id FROM aCoDpo WHERE Anchor = ? AND TaxState = '**'", CInt(cEnum.DpoAnchor.Form941))))
        lo_Deposit.DateOfPayment = PayDate : lo_Deposit.QuarterApply = 1 : lo_Deposit.MonthApply = 3
        lo_Deposit.PaymentAmount = 90D : lo_Deposit.ApplyAmount = 90D : lo_Deposit.LineAL(0).Amount = 90D
        lo_Deposit.Save()
        Dim li_IdLine As Integer = lo_Deposit.LineAL(0).IdCoDpoLine
        ' Setup's Tax Deposit accounts, every row typed and saved as frmExAccounts saves them.
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.PeachTree)
        lo_Profile.LoadCategoryAccounts(cEnum.ExCategory.DpoTax, cEnum.ExModifier.Detail)
        For Each lo_Account As clsExAccount In lo_Profile.DpoTaxAL
            lo_Account.Account = "T" & lo_Account.IdItem
        Next
        lo_Profile.SaveAccounts()
        Dim ls_Out As String = Path.Combine(ms_Folder, "Peachtree.csv")
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Include Payroll", "0")
        lo_Profile.WriteSetting("Include Tax Deposits", "1")

        clsEX_Peachtree.ExportJournal(lo_Profile, PayDate, PayDate)

        ' Date, deposit, reference, line count, account, line title, debit: the line's own account.
        Assert.Contains(",T" & li_IdLine & "," & CStr(Scalar("SELECT Title FROM aCoDpoLine WHERE Id = ?", li_IdLine)) & ",90.00,", File.ReadAllLines(ls_Out)(0))
        Assert.Empty(lo_Profile.MissingAccountAL)
    End Sub

    <Fact>
    Public Sub MoneyManagerWritesTheCompanyPaidDeductionUnderTheAccountTypedForItInSetup()
        PayBobRay(20D)
        ' Setup's payroll accounts, every row typed; the tax-deposit grid is opened before OK saves them.
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.MoneyManager)
        lo_Profile.LoadCategoryAccounts(cEnum.ExCategory.Py, cEnum.ExModifier.Detail)
        For Each lo_Account As clsExAccount In lo_Profile.PyAL
            lo_Account.Account = "M" & lo_Account.IdItem
        Next
        lo_Profile.LoadCategoryAccounts(cEnum.ExCategory.DpoTax, cEnum.ExModifier.Detail)
        lo_Profile.SaveAccounts()
        Dim ls_Out As String = Path.Combine(ms_Folder, "MoneyManager.txt")
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", CStr(Scalar("SELECT IdCkAct FROM aPy")))

        clsEx_MoneyManager.ExportPayroll(lo_Profile, PayDate, PayDate)

        ' Category, title, amount: the company's 6.2% of 500.00 under the account typed for it.
        Assert.Contains("SM" & CStr(Scalar("SELECT Id FROM aCoDed WHERE Title = 'Social Security - Company'")) & vbLf & _
            "ESocial Security - Company" & vbLf & "$31.00", File.ReadAllText(ls_Out).Replace(vbCr, ""))
        Assert.Empty(lo_Profile.MissingAccountAL)
    End Sub

    <Fact>
    Public Sub BackupThenRestoreGivesBackTheSameCompanyFile()
        AppState.Company.Close(False)
        Dim ls_Backup As String = Path.Combine(ms_Folder, "Acme.B09")

        Assert.True(clsUtilities.BackupCompany("Acme", ms_CoFile, ls_Backup, False, False, False, 0, New ProgressBar, False))
        File.Delete(ms_CoFile)

        ' Restore: the form reads the company name and file from the backup's Backup.xml, then its OK
        ' button unzips the company file back to that name. Its closing messages are dismissed.
        Dim lo_Restore As New frmUtRestore(ls_Backup)
        ' Its MDI parent, N09P's main window, is not shown here, so its Load is called as Show would.
        GetType(frmUtRestore).GetMethod("frmUtRestore_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_Restore, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal("Acme", lo_Restore.txtCoName.Text)
        Assert.Equal(ms_CoFile, lo_Restore.txtCoFile.Text)
        Dim lo_Timer As New Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Form As Form In Application.OpenForms
                                          If lo_Form IsNot lo_Restore AndAlso lo_Form.Modal Then lo_Form.Close() : Exit For
                                      Next
                                  End Sub
        lo_Timer.Start()
        GetType(frmUtRestore).GetMethod("btnOK_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_Restore, New Object() {Nothing, EventArgs.Empty})
        lo_Timer.Stop()

        ' The OK path reopens the restored file (and stamps its settings), so its rows are compared.
        Assert.Equal(ms_CoFile, AppState.Company.Database)
        Assert.Equal("123-45-6789", CStr(Scalar("SELECT SSAN FROM aEm WHERE LastName = 'Lee'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aEmInc")))
    End Sub

    <Fact>
    Public Sub UniversalExportWritesAWithheldTaxInTheCreditColumn()
        PayBobRay(20D)
        Dim ls_Out As String = Path.Combine(ms_Folder, "Universal.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("Include Payroll", "True")

        clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)

        ' Job code, account, date, debit, credit, item: the employee's 6.2% of 500.00 is a 31.00 credit.
        Assert.Contains("""" & Format(PayDate, "MM/dd/yyyy") & ""","""",""31.00"",""Social Security - Employee""", File.ReadAllText(ls_Out))
    End Sub

    <Fact>
    Public Sub UniversalExportCreditsANonMonetaryCompensationUnderTheAccountTypedForItsSetupRow()
        ' A recipient paid a non-monetary 150.00 "Other Income" (the compensation's non-monetary box ticked).
        Exec("UPDATE aCoCmp SET ReportCode = ? WHERE Title = 'Other Income'", CInt(cEnum.ReportCode.NonMonetary))
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.MISC)
        lo_Rc.Name.Last = "Hall"
        lo_Rc.Save()
        Dim lo_Payment As New PayRecord(PayDate, PayDate.AddDays(-6), PayDate, lo_Rc.Id)
        lo_Payment.Components.Cast(Of PayrollItem)().Single(Function(lo_C) lo_C.Title = "Other Income").Amount = 150D
        lo_Payment.CalculateTotals(False)
        lo_Payment.Save()
        ' Setup's Form 1099 account list offers the item's credit row; an account typed for it is saved as frmExAccountSetupFinal_CaltaNor saves it.
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        Dim lo_List As New frmExAccountSetup_CaltaNor(lo_Profile, cEnum.ExCategory.Company, cEnum.ExModifier.DepartmentCode, Point.Empty, New ArrayList)
        GetType(frmExAccountSetup_CaltaNor).GetMethod("frmExAccountSetup_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_List, New Object() {Nothing, EventArgs.Empty})
        Dim lo_Row As ListViewItem = lo_List.AccountsList.Items.Cast(Of ListViewItem)().Single(Function(lo_I) lo_I.SubItems(3).Text = "Other Income" AndAlso lo_I.SubItems(4).Text = "Credit")
        Dim lo_Account As New clsExAccount(cEnum.ExIdentifier.Expand, cEnum.ExCategory.Company, CType(CInt(lo_Row.SubItems(1).Text), cEnum.ExFamily), CInt(lo_Row.SubItems(2).Text), "", 1, 1, 1, 1)
        lo_Account.Account = "NM"
        lo_Account.Save()
        lo_List.Dispose()
        Dim ls_Out As String = Path.Combine(ms_Folder, "Universal.csv")
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("Include Payroll", "0")
        lo_Profile.WriteSetting("Include Form 1099", "1")

        clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)

        ' Job code, account, date, debit, credit, item: the 150.00 credit under the account typed for it.
        Assert.Contains("""NM"",""" & Format(PayDate, "MM/dd/yyyy") & ""","""",""150.00"",""Other Income""", File.ReadAllText(ls_Out))
    End Sub

    ' A Universal Export payroll layout of item, hours and rate columns, written for the pay date.
    Private Function UniversalHoursAndRateLines() As String()
        Dim ls_Out As String = Path.Combine(ms_Folder, "Universal.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("Header CounterPy", "2")
        lo_Profile.WriteSetting("Header ItemPy0", CInt(cEnum.ppExpandExport.ppExpandExportCheckTitle) & ":0")
        lo_Profile.WriteSetting("Header ItemPy1", CInt(cEnum.ppExpandExport.ppExpandExportHours) & ":0")
        lo_Profile.WriteSetting("Header ItemPy2", CInt(cEnum.ppExpandExport.ppExpandExportHoursWeights) & ":0")
        clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)
        Return File.ReadAllLines(ls_Out)
    End Function

    <Fact>
    Public Sub UniversalExportWritesTheHoursOfAnIncomeMadeInactiveSinceItWasPaid()
        PayBobRay(20D)
        Exec("UPDATE aCoInc SET Status = ? WHERE Anchor = ?", CInt(cEnum.Status.Inactive), CInt(cEnum.IncAnchor.RegularWages))

        ' One field per column: the 25 hours stand before the 20.00 rate.
        Assert.Contains("""Regular Hourly Wages"",""25.00"",""20.00""", UniversalHoursAndRateLines())
    End Sub

    <Fact>
    Public Sub UniversalExportGivesEachJobOfACheckItsOwnRate()
        ' Bob's check paid by job: 10 hours at 12.00 on one job, 15 hours at 16.00 on another.
        PayBobRay(20D)
        Exec("UPDATE aPy SET PayByJob = 1")
        For Each la_Job As Decimal() In New Decimal()() {New Decimal() {10D, 12D}, New Decimal() {15D, 16D}}
            Dim lo_Job As New PayrollJob With {.PayrollId = CInt(Scalar("SELECT Id FROM aPy")), .Dimension1Id = 1, .Dimension2Id = 1, .Dimension3Id = 1}
            Dim lo_Inc As New PayrollJobIncrement(CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages))))
            lo_Inc.Hours = la_Job(0) : lo_Inc.Rate = la_Job(1)
            lo_Job.JbIncAL.Add(lo_Inc)
            lo_Job.CalculateTotals()
            lo_Job.Save()
        Next

        Dim la_Lines() As String = UniversalHoursAndRateLines()
        Assert.Contains("""Regular Hourly Wages"",""10.00"",""12.00""", la_Lines)
        Assert.Contains("""Regular Hourly Wages"",""15.00"",""16.00""", la_Lines)
    End Sub

    <Fact>
    Public Sub UniversalExportGivesEachJobOfAForm1099PaymentItsOwnHoursAndRate()
        ' Hall's "Other Income", an hourly compensation, paid by job: 2 hours at 30.00 and 3 hours at 40.00.
        Exec("UPDATE aCoCmp SET Calculation = ? WHERE Title = 'Other Income'", CInt(cEnum.CmpCalculation.Hourly))
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.MISC)
        lo_Rc.Name.Last = "Hall"
        lo_Rc.Save()
        Dim lo_Payment As New PayRecord(PayDate, PayDate.AddDays(-6), PayDate, lo_Rc.Id)
        lo_Payment.Components.Cast(Of PayrollItem)().Single(Function(lo_C) lo_C.Title = "Other Income").Amount = 180D
        lo_Payment.CalculateTotals(False)
        lo_Payment.Save()
        Exec("UPDATE aPa SET PayByJob = 1")
        For Each la_Job As Decimal() In New Decimal()() {New Decimal() {2D, 30D}, New Decimal() {3D, 40D}}
            Exec("INSERT INTO aPaJb (IdPa, IdJ1, IdJ2, IdJ3) VALUES (?, 1, 1, 1)", lo_Payment.Id)
            Exec("INSERT INTO aPaJbCmp (IdPaJb, IdCoCmp, Calculation, Hours, Rate, Amount) SELECT ?, Id, Calculation, ?, ?, ? FROM aCoCmp WHERE Title = 'Other Income'", _
                 LastId("aPaJb"), la_Job(0), la_Job(1), la_Job(0) * la_Job(1))
        Next
        Dim ls_Out As String = Path.Combine(ms_Folder, "Universal.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("Include Payroll", "0")
        lo_Profile.WriteSetting("Include Form 1099", "1")
        lo_Profile.WriteSetting("Header CounterPa", "2")
        lo_Profile.WriteSetting("Header ItemPa0", CInt(cEnum.ppExpandExport.ppExpandExportCheckTitle) & ":0")
        lo_Profile.WriteSetting("Header ItemPa1", CInt(cEnum.ppExpandExport.ppExpandExportHours) & ":0")
        lo_Profile.WriteSetting("Header ItemPa2", CInt(cEnum.ppExpandExport.ppExpandExportHoursWeights) & ":0")

        clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)

        Dim la_Lines() As String = File.ReadAllLines(ls_Out)
        Assert.Contains("""Other Income"",""2.00"",""30.00""", la_Lines)
        Assert.Contains("""Other Income"",""3.00"",""40.00""", la_Lines)
    End Sub

    <Fact>
    Public Sub UniversalExportCostingDeductionsToOneJobWritesTheRateAmountOfACalculation15Deduction()
        ' Bob's 500.00 check; its Social Security deductions are calculation 15, at 10% for the quarter: 50.00 each, not the 31.00 stored.
        PayBobRay(20D)
        Dim li_Employee As Integer = CInt(Scalar("SELECT Id FROM aCoDed WHERE Title = 'Social Security - Employee'"))
        Dim li_Company As Integer = CInt(Scalar("SELECT Id FROM aCoDed WHERE Title = 'Social Security - Company'"))
        Exec("UPDATE aPyDed SET Calculation = 15 WHERE IdCoDed IN (?, ?)", li_Employee, li_Company)
        Exec("UPDATE aCoDed SET Rate0 = 10, Rate1 = 10, Rate2 = 10, Rate3 = 10 WHERE Id IN (?, ?)", li_Employee, li_Company)
        ' Deductions costed by job, the employee's withholding and the company's fringe each assigned to one job.
        Dim ls_Out As String = Path.Combine(ms_Folder, "Universal.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("No Allocation DeductionsPy", "1")
        lo_Profile.WriteSetting("AssignOnePy", "3,1:" & CInt(cEnum.ExFamily.Additive) & "," & li_Employee & ":" & CInt(cEnum.ExFamily.Fringe) & "," & li_Company & ":")

        clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)

        ' Job code, account, date, debit, credit, item: the company's fringe debit and the employee's credit, as the spread rows and totals take them.
        Dim ls_File As String = File.ReadAllText(ls_Out)
        Dim ls_Date As String = """" & Format(PayDate, "MM/dd/yyyy") & ""","
        Assert.Contains(ls_Date & """50.00"","""",""Social Security - Company""", ls_File)
        Assert.Contains(ls_Date & """"",""50.00"",""Social Security - Employee""", ls_File)
    End Sub

    <Fact>
    Public Sub UniversalExportSumsAForm1099PaymentByTheRecipientsDepartmentThenJobClass()
        ' Hall, in the department 007 makes, paid 150.00 "Other Income".
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.MISC)
        lo_Rc.Name.Last = "Hall"
        lo_Rc.Save()
        Exec("UPDATE aRc SET IdDp = (SELECT MAX(Id) FROM aDp)")
        Dim lo_Payment As New PayRecord(PayDate, PayDate.AddDays(-6), PayDate, lo_Rc.Id)
        lo_Payment.Components.Cast(Of PayrollItem)().Single(Function(lo_C) lo_C.Title = "Other Income").Amount = 150D
        lo_Payment.CalculateTotals(False)
        lo_Payment.Save()
        ' Universal Export's breakouts: Department first, then Job Class.
        Dim li_Position As Integer = 0
        For Each le_Breakout As cEnum.Breakout In New cEnum.Breakout() {cEnum.Breakout.Department, cEnum.Breakout.JobClass}
            Dim lo_Breakout As New clsRpBreakout(cEnum.BreakoutFamily.Job, cEnum.RpIdentifier.ExportBreakouts, le_Breakout)
            li_Position += 1
            lo_Breakout.ListPosition = li_Position
            lo_Breakout.Save()
        Next
        ' The Form 1099 items are summed, "Other Income" broken down by the breakouts.
        Dim ls_Out As String = Path.Combine(ms_Folder, "Universal.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("Include Payroll", "0")
        lo_Profile.WriteSetting("Include Form 1099", "1")
        lo_Profile.WriteSetting("Sort ItemsPa", CStr(CInt(cEnum.ppExpandExport.Summary)))
        lo_Profile.WriteSetting("OneJobPa", CInt(cEnum.ExFamily.RcPayment) & "," & CInt(Scalar("SELECT Id FROM aCoCmp WHERE Title = 'Other Income'")) & ":")

        clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)

        ' The 150.00 debit summed for Hall's department and job class.
        Assert.Contains("""" & Format(PayDate, "MM/dd/yyyy") & """,""150.00"","""",""Other Income""", File.ReadAllText(ls_Out))
    End Sub

    <Fact>
    Public Sub CustomExportDebitsACompanyPaidDeductionAndNetPayUnderTheirOwnSetupRows()
        ' An employee paid 25 hours at 10.48: the company's Medicare, 1.45% of 262.00, is 3.80 on the pay record.
        Dim lo_Check As PayCheck = PayBobRay(10.48D)
        ' Setup's payroll accounts, each row typed with its family and item, saved as frmExAccounts saves them.
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Custom)
        lo_Profile.LoadCategoryAccounts(cEnum.ExCategory.Py, cEnum.ExModifier.Detail)
        For Each lo_Account As clsExAccount In lo_Profile.PyAL
            lo_Account.Account = CInt(lo_Account.Family) & "-" & lo_Account.IdItem
        Next
        lo_Profile.SaveAccounts()
        Dim ls_Out As String = Path.Combine(ms_Folder, "Custom.csv")
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")

        clsEx_Custom.ExportCheckRegister(lo_Profile, PayDate, PayDate)

        ' Account, date, debit, credit, title: the company-paid (2) and Net Pay (3) rows' accounts.
        Dim ls_Date As String = """" & Format(PayDate, "MM/dd/yyyy") & ""","
        Dim ls_File As String = File.ReadAllText(ls_Out)
        Assert.Contains("""2-" & CStr(Scalar("SELECT Id FROM aCoDed WHERE Title = 'Medicare - Company'")) & """," & ls_Date & """3.80"","""",""Medicare - Company""", ls_File)
        Assert.Contains("""3-1""," & ls_Date & """"",""" & Format(lo_Check.NetPay, "0.00") & """,""Net Pay""", ls_File)
    End Sub
    ' An employee saved as Setup saves one, paid 25 hours at the given rate and calculated as frmPyMod does it.
    Private Function PayBobRay(ad_Rate As Decimal) As PayCheck
        Exec("UPDATE aCoInc SET Calculation = ?, Rate = ? WHERE Anchor = ?", CInt(cEnum.IncCalculation.Hours), ad_Rate, CInt(cEnum.IncAnchor.RegularWages))
        Dim lo_Em As New Employee("2", 0, "")
        lo_Em.Name.First = "Bob"
        lo_Em.Name.Last = "Ray"
        lo_Em.Save()
        Dim lo_Check As New PayCheck(PayDate, PayDate.AddDays(-6), PayDate, LastId("aEm"))
        CType(lo_Check.IncAL(0), PayrollIncome).Hours = 25D
        lo_Check.Calculate(True)
        lo_Check.Save()
        Return lo_Check
    End Function

    <Fact>
    Public Sub TimesheetImportSavesAJobEntryPaidByAmount()
        Dim ls_Xml As String = Path.Combine(ms_Folder, "Timesheet.xml")
        File.WriteAllText(ls_Xml, _
            "<?xml version=""1.0""?><Timesheet><MetaData><Version>1.0</Version></MetaData>" & _
            "<Timesheet_Record><Employee_SSAN>123-45-6789</Employee_SSAN><Timesheet_Job><Date>2009-03-09</Date>" & _
            "<Job><JobCode_Abbreviation>&lt;None&gt;</JobCode_Abbreviation><Income_NonHourly><Income_Abbreviation>Salary</Income_Abbreviation>" & _
            "<Income_Amount>100</Income_Amount></Income_NonHourly></Job></Timesheet_Job></Timesheet_Record></Timesheet>")
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportTimesheet)
        lo_Im.TmImport(ls_Xml)

        ' The job entry keeps its amount in Hours, as the other amount entries do.
        Assert.Equal(100D, CDec(Scalar("SELECT SUM(Hours) FROM aTm WHERE IdEm = (SELECT Id FROM aEm WHERE SSAN = '123-45-6789')")))
    End Sub

    <Fact>
    Public Sub StandardLegacyImportPaysTheHoursOfEachNewRecordOnce()
        Dim lo_Em As New Employee("2", 0, "")
        lo_Em.Name.Last = "Ray"
        lo_Em.SSAN = "234-56-7890"
        lo_Em.Save()
        ' Active, SSAN, regular hours and rate; overtime, department, job and pad left blank.
        Dim ls_Dat As String = Path.Combine(ms_Folder, "Payroll.dat")
        Dim ls_Text As String = ""
        For Each ls_Rec As String In New String() {"P20", "A16", "A24"}
            ls_Text &= ls_Rec.Substring(0, 1) & "234-56-7890" & ls_Rec.Substring(1).PadRight(10) & "10".PadRight(10) & New String(" "c, 62) & vbCrLf
        Next
        File.WriteAllText(ls_Dat, ls_Text)
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportPayDataStandard)
        lo_Im.PyImport(ls_Dat, PayDate, PayDate.AddDays(-6), PayDate)

        ' The record an earlier import processed is not paid again; the two new ones add up.
        Assert.Equal(40D, CDec(Scalar("SELECT SUM(aPyInc.Hours) FROM aPyInc INNER JOIN aCoInc ON aCoInc.Id = aPyInc.IdCoInc WHERE aCoInc.Anchor = ?", CInt(cEnum.IncAnchor.RegularWages))))
    End Sub

    <Fact>
    Public Sub AdvancedLegacyImportAddsTheAmountsOfAnIncomeInSeveralRecords()
        ' Ann's setup gives "Salary" 1000 a check: the first record's amount replaces it, the next adds.
        Exec("UPDATE aEmInc SET Basis = 1000")
        Dim ls_Dat As String = Path.Combine(ms_Folder, "PayrollAdv.dat")
        Dim ls_Text As String = ""
        For Each ls_Amount As String In New String() {"300", "400"}
            ls_Text &= "A123-45-6789" & "Salary".PadRight(8) & ls_Amount.PadRight(10) & New String(" "c, 10 + 7 * 28 + 18) & vbCrLf
        Next
        File.WriteAllText(ls_Dat, ls_Text)
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportPayDataAdvanced)
        lo_Im.PyImport(ls_Dat, PayDate, PayDate.AddDays(-6), PayDate)

        Assert.Equal(700D, CDec(Scalar("SELECT SUM(Amount) FROM aPyInc")))
    End Sub

    <Fact>
    Public Sub CustomExportNumbersACheckDrawnOnAnInactiveAccount()
        ' A check drawn on a checking account since made inactive, whose Id is above the active one's.
        PayBobRay(20D)
        Exec("INSERT INTO aCkAct (Status, Title, ListPosition, LastCheckNumber) VALUES (?, 'Old Checking', 2, 0)", CInt(cEnum.Status.Inactive))
        Exec("UPDATE aPy SET IdCkAct = ?", LastId("aCkAct"))
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Custom)
        Dim ls_Out As String = Path.Combine(ms_Folder, "Custom.csv")
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        lo_Profile.WriteSetting("Check Number Option", "New")
        lo_Profile.WriteSetting("Next Check Number: " & LastId("aCkAct"), "5001")

        clsEx_Custom.ExportCheckRegister(lo_Profile, PayDate, PayDate)

        ' The check takes that account's next number, on the check and in its rows.
        Assert.Equal(5001, CInt(Scalar("SELECT CheckNumber FROM aPy")))
        Assert.Contains("""Net Pay"",""5001""", File.ReadAllText(ls_Out))
    End Sub

    <Fact>
    Public Sub ExportsThatNumberTheChecksSaveTheNextNumberForTheNextRun()
        PayBobRay(20D)
        Dim ls_Key As String = "Next Check Number: " & CStr(Scalar("SELECT IdCkAct FROM aPy"))
        ' Custom, C-Store Books and Universal Export, each told to number the check from 5001.
        For Each le_Id As cEnum.ExIdentifier In New cEnum.ExIdentifier() {cEnum.ExIdentifier.Custom, cEnum.ExIdentifier.CaltaNorSolutions, cEnum.ExIdentifier.Expand}
            Dim lo_Profile As New ExportProfile(le_Id)
            lo_Profile.WriteSetting("Export File", Path.Combine(ms_Folder, "Numbered" & CInt(le_Id) & ".csv"))
            lo_Profile.WriteSetting("Checking Account", "0")
            lo_Profile.WriteSetting("Include All Items", "1")
            lo_Profile.WriteSetting("Check Number Option", "New")
            lo_Profile.WriteSetting(ls_Key, "5001")
            Select Case le_Id
                Case cEnum.ExIdentifier.Custom : clsEx_Custom.ExportCheckRegister(lo_Profile, PayDate, PayDate)
                Case cEnum.ExIdentifier.CaltaNorSolutions : clsEx_CaltaNorSolutions.ExportPeriod(lo_Profile, PayDate, PayDate)
                Case Else : clsEx_Expand.ExportData(lo_Profile, PayDate, PayDate)
            End Select

            ' The check took 5001, so the next run starts at 5002.
            Assert.Equal(5001, CInt(Scalar("SELECT CheckNumber FROM aPy")))
            Assert.Equal("5002", New ExportProfile(le_Id).ReadSetting(ls_Key, "0"))
        Next
    End Sub
    <Fact>
    Public Sub CustomExportFindsThePayDateUnderADayFirstDateFormat()
        PayBobRay(20D)
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Custom)
        Dim ls_Out As String = Path.Combine(ms_Folder, "Custom.csv")
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Checking Account", "0")
        ' A user in the UK exports 13 March to 1 April: the check of 13 March is in that range.
        Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            clsEx_Custom.ExportCheckRegister(lo_Profile, PayDate, New Date(PayDate.Year, 4, 1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
        End Try

        Assert.Contains("""Net Pay""", File.ReadAllText(ls_Out))
    End Sub

    <Fact>
    Public Sub FixedWidthSetupGivesAPositionTypedAfterABlankColumnToThatColumnsItem()
        ' A Universal Export layout with its second column left blank: Pay Date first, Net Pay third.
        Dim lo_Header As New Panel
        For li_Col As Integer = 0 To 2
            lo_Header.Controls.Add(New RenbeTix.Controls.DropBox With {.ColNumber = li_Col})
        Next
        Dim lo_NetPay As New clsRpItem With {.Title = "Net Pay", .ColNumber = 2, .Id = 10, .Status = cEnum.Status.Active}
        Dim lo_Items As New ArrayList
        lo_Items.Add(New clsRpItem With {.Title = "Pay Date", .ColNumber = 0, .Id = 0, .Status = cEnum.Status.Active})
        lo_Items.Add(lo_NetPay)
        Using lo_Form As New frmExFixedWidth_Expand(New ExportProfile(cEnum.ExIdentifier.Expand), cEnum.ExCategory.Payroll, lo_Header)
            lo_Form.RpItemAL = lo_Items
            lo_Form.GetHeaderWidth()
            ' Net Pay fills the grid's second row; its position is typed there.
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grd"), RenbeTix.Controls.Grid)
            lo_Grid.Row(1).Cell(2).Text = "21"
            Invoke(lo_Form, "ColTextChanged", 1, 2)
        End Using

        Assert.Equal(21, lo_NetPay.Id)
    End Sub

    <Fact>
    Public Sub FileFormatSetupKeepsTheFormTypeColumnOfASavedForm1099Layout()
        ' The Universal Export's Form 1099 layout: one column, the recipient's form type.
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.Expand)
        lo_Profile.WriteSetting("Header CounterPa", "0")
        lo_Profile.WriteSetting("Header ItemPa0", CInt(cEnum.ppExpandExport.FormType) & ":0")
        ' The layout is opened and saved unchanged with OK.
        Using lo_Form As New frmExFileFormat_Expand(cEnum.ExCategory.Form1099, lo_Profile, Point.Empty)
            Invoke(lo_Form, "OnFormLoad", Nothing, EventArgs.Empty)
            Invoke(lo_Form, "OnOkClicked", Nothing, EventArgs.Empty)
        End Using

        Assert.Equal(CInt(cEnum.ppExpandExport.FormType) & ":0", lo_Profile.ReadSetting("Header ItemPa0", ""))
    End Sub

    <Fact>
    Public Sub LegacyRecipientLimitedExportHeadsEachColumnOfItsRows()
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.MISC)
        lo_Rc.Name.Last = "Hall"
        lo_Rc.Save()
        Dim ls_Out As String = Path.Combine(ms_Folder, "Recipient.Dat")
        AppState.Company.SaveSetting("LegacyExportRcLtd", "File Spec", ls_Out)
        AppState.Company.SaveSetting("LegacyExportRcLtd", "Include Heading", "True")
        AppState.Program.ProgramMode = cEnum.ProgramMode.Recipient
        ' Form 1099 mode's Legacy Exports > Recipient Limited, the listed recipient selected, Create.
        Using lo_Form As New frmEx_LegacyEmData(cEnum.MenuItem.m_Rc1099LegExpLim)
            Invoke(lo_Form, "frmEx_LegacyEmData_Load", Nothing, EventArgs.Empty)
            Assert.True(CBool(Invoke(lo_Form, "CreateRcFile")))
        End Using

        ' The heading names as many columns as the recipient's row holds.
        Dim la_Lines() As String = File.ReadAllLines(ls_Out)
        Assert.Equal(la_Lines(1).Split(","c).Length, la_Lines(0).Split(","c).Length)
    End Sub

    <Fact>
    Public Sub ExportSetupReportBreaksOutByJobClassWhenJobClassTitlesAreChosen()
        ' Export Job 7 is "Job Class Titles" in the export setup's title list.
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.doi)
        lo_Profile.WriteSetting("Export Job", "7")
        lo_Profile.WriteSetting("Include Payroll", "0")
        lo_Profile.WriteSetting("Include Tax Deposits", "0")
        lo_Profile.WriteSetting("Include Deduction Payments", "0")
        lo_Profile.WriteSetting("Include Form 1099", "0")
        Dim lo_Report As New ExportReport(cEnum.ExIdentifier.doi)

        lo_Report.Run()

        Assert.Equal("Job Class", ReportDocument(lo_Report).SelectSingleNode("//ReportData/Breakout/Break").InnerText)
    End Sub

    <Fact>
    Public Sub AnAccountFoundWithoutItsDepartmentKeepsItWhenSaved()
        Dim lo_Account As New clsExAccount(cEnum.ExIdentifier.Expand, cEnum.ExCategory.Company, cEnum.ExFamily.Income, 7, "", 2, 3, 4, 5)
        lo_Account.Save()
        lo_Account = New clsExAccount(cEnum.ExIdentifier.Expand, cEnum.ExCategory.Company, cEnum.ExFamily.Income, 7, "")
        lo_Account.Account = "B"
        lo_Account.Save()

        Assert.Equal(2, CInt(Scalar("SELECT IdDp FROM aExAccount WHERE Account = 'B'")))
    End Sub
End Class
