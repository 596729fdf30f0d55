Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Imports Xunit

' 016_PrivaDex: the data API other programs call. Each test works on a common file (N09.cmn) and a
' company file that RenbeTix's own database code (007 cDbCommon.CreateJET, cDbCompany.CreateJet)
' makes in a temporary folder; PrivaDex finds that folder through the registry value
' HKLM\SOFTWARE\RenbeTix\2009 "JET Folder" (Mono keeps its own registry), restored afterwards.
Public Class PrivaDexTests
    Implements IDisposable

    ' Spelled as the program writes it (003 cProgram) and PrivaDex reads it: Mono caches a key's
    ' values under the name it was opened by, so another spelling would not see the change.
    Private Const RegKey As String = "SOFTWARE\\RenbeTix\\2009\\"
    Private ReadOnly ms_Folder As String
    Private ReadOnly mo_OldFolder As Object

    Public Sub New()
        ms_Folder = Path.Combine(Path.GetTempPath(), "PrivaDexTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ms_Folder)
        Dim lo_Key As RegistryKey = Registry.LocalMachine.CreateSubKey(RegKey)
        mo_OldFolder = lo_Key.GetValue("JET Folder")
        lo_Key.SetValue("JET Folder", ms_Folder)
        lo_Key.Flush()
        lo_Key.Close()
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
    End Sub

    ''' <summary>
    ''' Makes a company file through cDbCompany and lists it in aCompany, as the New Company form does.
    ''' </summary>
    Private Function NewCompany(ByVal as_Name As String) As String
        Dim ls_File As String = Path.Combine(ms_Folder, as_Name & ".D09")
        Assert.Equal(RenbeTix.Support.cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, "3.09.2.04", ls_File))
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & Path.Combine(ms_Folder, "N09.cmn"))
            lo_Cnn.Open()
            Dim lo_Cmd As New OleDbCommand("INSERT INTO aCompany (ListPosition, Status, Name, FileSpec, CoGUID) VALUES (1, ?, ?, ?, ?)", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@Status", 1)
            lo_Cmd.Parameters.AddWithValue("@Name", as_Name)
            lo_Cmd.Parameters.AddWithValue("@FileSpec", ls_File)
            lo_Cmd.Parameters.AddWithValue("@CoGUID", Guid.NewGuid.ToString)
            lo_Cmd.ExecuteNonQuery()
        End Using
        Return ls_File
    End Function

    <Fact>
    Public Sub AnEmployeeSavedThroughPrivaDexIsReadBackAfterReopening()
        NewCompany("Acme")
        Dim lo_Co As New PrivaDex.Company("Acme", True)
        Dim lo_Em As New PrivaDex.Employee()
        lo_Em.LastName = "Doe"
        lo_Em.FirstName = "Jane"
        lo_Em.SSAN = "123456789"
        Dim lo_Income As DataRow = PrivaDex.Company.GetIncomes(0).Tables("Income").Rows(0)
        lo_Em.EmIncomeList.Add(New PrivaDex.Employee.EmIncome(0, CStr(lo_Income("IncGUID"))))
        lo_Em.UpdateIncList()
        lo_Em.Save()
        Dim lo_Incomes As DataRowCollection = lo_Em.Incomes.Tables("Income").Rows
        lo_Co.Close()

        lo_Co = New PrivaDex.Company("Acme", True)
        Dim lo_Rows As DataRowCollection = PrivaDex.Employee.GetEmployees().Tables("Employee").Rows
        Assert.Equal(1, lo_Rows.Count)
        Dim lo_Back As New PrivaDex.Employee(CInt(lo_Rows(0)("Id")))
        Assert.Equal("Doe", lo_Back.LastName)
        Assert.Equal("Jane", lo_Back.FirstName)
        Assert.Equal(lo_Em.EmGUID, lo_Back.EmGUID)
        ' Its incomes (the one added above and the defaults a new employee gets) come back too.
        Dim lo_IncomesBack As DataRowCollection = lo_Back.Incomes.Tables("Income").Rows
        Assert.Equal(lo_Incomes.Count, lo_IncomesBack.Count)
        Assert.Contains(lo_IncomesBack.Cast(Of DataRow)(), Function(r) CStr(r("Title")) = CStr(lo_Income("Title")))
        lo_Co.Close()
    End Sub

    <Fact>
    Public Sub AClosedCompanyRefusesDataCallsWithCompanyNotOpen()
        NewCompany("Closed Co")
        Dim lo_Co As New PrivaDex.Company("Closed Co", True)
        Assert.True(lo_Co.IsOpen)
        lo_Co.Close()
        Assert.Throws(Of PrivaDex.CompanyNotOpenException)(Sub() PrivaDex.Employee.GetEmployees())
        Assert.Throws(Of PrivaDex.CompanyNotOpenException)(Sub() lo_Co.GetEmployeeCount())
        Assert.Throws(Of PrivaDex.CompanyCouldNotBeOpenedException)(Sub() lo_Co = New PrivaDex.Company("No Such Co", True))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim lo_Key As RegistryKey = Registry.LocalMachine.CreateSubKey(RegKey)
        If mo_OldFolder Is Nothing Then lo_Key.DeleteValue("JET Folder", False) Else lo_Key.SetValue("JET Folder", mo_OldFolder)
        lo_Key.Close()
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    <Fact>
    Public Sub ARateEditedOnACopiedEmployeeGoesToThatIncomeOnly()
        NewCompany("Copy Co")
        Dim lo_Co As New PrivaDex.Company("Copy Co", True)
        Dim lo_Em As New PrivaDex.Employee(0, 0)
        lo_Em.EmIncomeList(0).Rate = 8
        lo_Em.UpdateIncList()
        ' The unsaved incomes all have Id 0; the overtime income, not in the edit list, keeps its rate.
        Dim lo_Rows As DataRowCollection = lo_Em.Incomes.Tables("Income").Rows
        Assert.True(lo_Rows.Count > 1)
        Assert.Equal(1, lo_Rows.Cast(Of DataRow)().Count(Function(r) CDec(r("Rate")) = 8))
        lo_Co.Close()
    End Sub

    <Fact>
    Public Sub PayEmployeesReportsALeaveDateThatIsNoDateInTheRecordsRow()
        NewCompany("Leave Co")
        Dim lo_Co As New PrivaDex.Company("Leave Co", True)
        Dim lo_Em As New PrivaDex.Employee()
        lo_Em.LastName = "Doe"
        lo_Em.SSAN = "123456789"
        lo_Em.Save()
        Dim lo_Doc As New System.Xml.XmlDocument
        lo_Doc.LoadXml("<Payroll><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123456789</Employee_SSAN><Leave_Used>" & _
            "<Leave_Used_Abbreviation>VAC</Leave_Used_Abbreviation><Leave_Used_Amount>8</Leave_Used_Amount><Leave_Used_DateStarted>soon</Leave_Used_DateStarted></Leave_Used></Payroll_Record></Payroll>")
        Dim lo_Row As DataRow = PrivaDex.Payroll.PayEmployees(lo_Doc, #1/15/2009#, #1/1/2009#, #1/15/2009#, PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
        Assert.False(CBool(lo_Row("Paid")))
        Assert.Equal("ERROR: Invalid leave start date - VAC", CStr(lo_Row("Problem")))
        lo_Co.Close()
    End Sub

    ''' <summary>Opens a new company whose recipient Lund (SSN 222-33-4444) has a tax of 1.00 an hour (calculation 6) on both hourly compensations a new recipient gets.</summary>
    Private Function CompanyWithARecipientTaxedByTheHour(ByVal as_Name As String) As PrivaDex.Company
        Dim ls_File As String = NewCompany(as_Name)
        Dim lo_Co As New PrivaDex.Company(as_Name, True)
        Dim lo_Rc As New PrivaDex.Recipient(PrivaDex.ppxEnum.FormType.MISC)
        lo_Rc.LastName = "Lund"
        lo_Rc.SSAN = "222334444"
        lo_Rc.Save()
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_File)
            lo_Cnn.Open()
            Dim lo_Cmd As New OleDbCommand("INSERT INTO aRcTax (IdCoTax, IdRc, Calculation, Rate, Basis, MaritalStatus, ExemptionsA, ExemptionsB, UseCutoff, CarryForward, Cutoff) " & _
                "SELECT MIN(Id), ?, 6, 1, 0, 0, 0, 0, 1, 0, -1 FROM aCoTax", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@IdRc", lo_Rc.Id)
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd = New OleDbCommand("UPDATE aRcCmp SET Flags = ? WHERE IdRc = ?", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@Flags", New String("F"c, 70))
            lo_Cmd.Parameters.AddWithValue("@IdRc", lo_Rc.Id)
            lo_Cmd.ExecuteNonQuery()
        End Using
        Return lo_Co
    End Function

    <Fact>
    Public Sub PayRecipientsCountsEachHourOnceForATaxOnHours()
        Dim lo_Co As PrivaDex.Company = CompanyWithARecipientTaxedByTheHour("Hours Co")
        Dim lo_Doc As New System.Xml.XmlDocument
        lo_Doc.LoadXml("<PayrollData><MetaData><Version>1.0</Version></MetaData><Form1099_Record><Recipient_SSAN>222-33-4444</Recipient_SSAN>" & _
            "<Compensation_Hourly><Compensation_Abbreviation>Rg Cmp</Compensation_Abbreviation><Compensation_Hours>10</Compensation_Hours><Compensation_Rate>20</Compensation_Rate></Compensation_Hourly>" & _
            "<Compensation_Hourly><Compensation_Abbreviation>OT Cmp</Compensation_Abbreviation><Compensation_Hours>5</Compensation_Hours><Compensation_Rate>30</Compensation_Rate></Compensation_Hourly></Form1099_Record></PayrollData>")
        Dim lo_Row As DataRow = PrivaDex.Payroll.PayRecipients(lo_Doc, #3/20/2009#, #3/14/2009#, #3/20/2009#, PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)
        Assert.Equal("None", CStr(lo_Row("Problem")))
        ' Gross 350.00 less 15 hours at 1.00.
        Assert.Equal(335D, CDec(lo_Row("Net")))
        lo_Co.Close()
    End Sub

    <Fact>
    Public Sub PayEmployeesGivesAConnecticutStatus5EmployeeAt16120AYearThreeQuartersCredit()
        Dim ls_File As String = NewCompany("CT Co")
        Dim lo_Co As New PrivaDex.Company("CT Co", True)
        Dim lo_State As New PrivaDex.CoState()
        lo_State.Status = RenbeTix.Support.cEnum.Status.Active
        lo_State.Abbreviation = "CT"
        lo_State.Save()
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_File)
            lo_Cnn.Open()
            ' Connecticut withholding (calculation 2) as company setup stores it; Salary counts toward it.
            Dim li_IdCoDed As Integer = CInt(New OleDbCommand("SELECT MAX(Id) FROM aCoDed", lo_Cnn).ExecuteScalar) + 1
            Dim ls_DedGUID As String = Guid.NewGuid.ToString
            Dim lo_Cmd As New OleDbCommand("INSERT INTO aCoDed (Id, Status, ListPosition, Title, Abbreviation, Anchor, TaxDed, Payer, TaxState, IsLocalTax, ReportCode, " & _
                "Calculation, Rate0, Rate1, Rate2, Rate3, Basis, Wagebase, IdHook, IsPaired, Flags, DedGUID) VALUES (?, 1, 99, 'CT Tax', 'CT Tax', 0, ?, ?, 'CT', 0, 0, 2, 0, 0, 0, 0, 0, -1, 0, 0, ?, ?)", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@Id", li_IdCoDed)
            lo_Cmd.Parameters.AddWithValue("@TaxDed", CInt(RenbeTix.Support.cEnum.TaxDed.Tax))
            lo_Cmd.Parameters.AddWithValue("@Payer", CInt(RenbeTix.Support.cEnum.DedPayer.Employee))
            lo_Cmd.Parameters.AddWithValue("@Flags", New String("0"c, 70))
            lo_Cmd.Parameters.AddWithValue("@DedGUID", ls_DedGUID)
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd = New OleDbCommand("UPDATE aCoInc SET Flags = ? WHERE Abbreviation = 'Salary'", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@Flags", RenbeTix.Support.cGen.BitSet(New String("0"c, 70), li_IdCoDed))
            lo_Cmd.ExecuteNonQuery()

            Dim lo_Em As New PrivaDex.Employee()
            lo_Em.LastName = "Doe"
            lo_Em.SSAN = "123456789"
            Dim lo_Income As DataRow = PrivaDex.Company.GetIncomes(0).Tables("Income").Select("Abbreviation = 'Salary'")(0)
            lo_Em.EmIncomeList.Add(New PrivaDex.Employee.EmIncome(0, CStr(lo_Income("IncGUID"))))
            lo_Em.UpdateIncList()
            lo_Em.EmDeductionList.Add(New PrivaDex.Employee.EmDeduction(0, ls_DedGUID))
            lo_Em.UpdateDedList()
            lo_Em.Save()
            ' Filing status 5 is kept on the employee's tax line, as the employee screen stores it.
            lo_Cmd = New OleDbCommand("UPDATE aEmDed SET MaritalStatus = 5 WHERE IdCoDed = ?", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@IdCoDed", li_IdCoDed)
            Assert.Equal(1, lo_Cmd.ExecuteNonQuery())

            Dim lo_Doc As New System.Xml.XmlDocument
            lo_Doc.LoadXml("<Payroll><MetaData><Version>1.0</Version></MetaData><Payroll_Record><Employee_SSAN>123456789</Employee_SSAN>" & _
                "<Income_Amount><Income_Abbreviation>Salary</Income_Abbreviation><Income_Amount>310</Income_Amount></Income_Amount></Payroll_Record></Payroll>")
            Assert.True(CBool(PrivaDex.Payroll.PayEmployees(lo_Doc, #3/13/2009#, #3/7/2009#, #3/13/2009#, PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
            ' 310 a week is 16120 a year: 3120 over the 13000 exemption at 3% is 93.60, less the 0.75
            ' credit, leaves 23.40 a year, 0.45 a week.
            lo_Cmd = New OleDbCommand("SELECT Amount FROM aPyDed WHERE IdCoDed = ?", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("@IdCoDed", li_IdCoDed)
            Assert.Equal(0.45D, CDec(lo_Cmd.ExecuteScalar))
        End Using
        lo_Co.Close()
    End Sub

    <Fact>
    Public Sub AForm1099SummaryOnACompanyWithNoTaxItemsListsItsPayments()
        Dim ls_File As String = NewCompany("No Tax Co")
        ' A company that keeps no 1099 tax items at all (aCoTax has no rows).
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_File)
            lo_Cnn.Open()
            Dim lo_Cmd As New OleDbCommand("DELETE FROM aCoTax", lo_Cnn)
            lo_Cmd.ExecuteNonQuery()
        End Using
        Dim lo_Co As New PrivaDex.Company("No Tax Co", True)
        Dim lo_Rc As New PrivaDex.Recipient(PrivaDex.ppxEnum.FormType.MISC)
        lo_Rc.LastName = "Lund"
        lo_Rc.SSAN = "222334444"
        lo_Rc.Save()
        Dim lo_Doc As New System.Xml.XmlDocument
        lo_Doc.LoadXml("<PayrollData><MetaData><Version>1.0</Version></MetaData><Form1099_Record><Recipient_SSAN>222334444</Recipient_SSAN><Compensation_Hourly>" & _
            "<Compensation_Abbreviation>Rg Cmp</Compensation_Abbreviation><Compensation_Hours>20</Compensation_Hours><Compensation_Rate>40.00</Compensation_Rate></Compensation_Hourly></Form1099_Record></PayrollData>")
        Assert.True(CBool(PrivaDex.Payroll.PayRecipients(lo_Doc, #3/20/2009#, #3/14/2009#, #3/20/2009#, PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
        Dim lo_Rows As DataRowCollection = PrivaDex.Report.Summary(#1/1/2009#, #12/31/2009#, False, False, False, True).Tables("Summary").Rows
        Assert.Contains(lo_Rows.Cast(Of DataRow)(), Function(r) CStr(r("Abbreviation")) = "Rg Cmp" AndAlso CDec(r("Debit")) = 800)
        lo_Co.Close()
    End Sub

    <Fact>
    Public Sub AForm1099DetailGivesEveryRowOfAPaymentWithATaxItsReportingType()
        Dim lo_Co As PrivaDex.Company = CompanyWithARecipientTaxedByTheHour("Detail Co")
        Dim lo_Doc As New System.Xml.XmlDocument
        lo_Doc.LoadXml("<PayrollData><MetaData><Version>1.0</Version></MetaData><Form1099_Record><Recipient_SSAN>222334444</Recipient_SSAN><Compensation_Hourly>" & _
            "<Compensation_Abbreviation>Rg Cmp</Compensation_Abbreviation><Compensation_Hours>10</Compensation_Hours><Compensation_Rate>20</Compensation_Rate></Compensation_Hourly></Form1099_Record></PayrollData>")
        Assert.True(CBool(PrivaDex.Payroll.PayRecipients(lo_Doc, #3/20/2009#, #3/14/2009#, #3/20/2009#, PrivaDex.ppxEnum.ExistingRecordOption.Skip).Tables("Result").Rows(0)("Paid")))
        ' The compensation of 200.00, the net pay of 190.00 and the tax of 10.00, in that order.
        Dim lo_Rows As DataRowCollection = PrivaDex.Report.Detail(#1/1/2009#, #12/31/2009#, False, False, False, True).Tables("Detail").Rows
        Assert.Equal(New Object() {CInt(PrivaDex.ppxEnum.ReportingType.Compensation), CInt(PrivaDex.ppxEnum.ReportingType.NetPay), CInt(PrivaDex.ppxEnum.ReportingType.TaxDeduction_1099)}, _
            lo_Rows.Cast(Of DataRow)().Select(Function(r) r("Type")).ToArray())
        Assert.Equal(10D, CDec(lo_Rows(2)("Credit")))
        lo_Co.Close()
    End Sub

End Class
