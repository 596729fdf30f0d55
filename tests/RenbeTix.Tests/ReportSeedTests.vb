Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' The report layouts and default settings 007 seeds in a new company file, as 014's reports read
' them: the summary overview, the department overview and the address list; the employee labels
' and the payroll worksheet. Needs N09P (App.vbproj reference, InternalsVisibleTo) like
' ReportsTests; the report document is Protected and read by reflection.
Public Class ReportSeedTests
    Inherits AcmeCompanyTests

    Private ReadOnly mi_IdEm As Integer

    ''' <summary>A company made by 007 and opened as the program opens it, with one employee.</summary>
    Public Sub New()
        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.SSAN = "234-56-7890"
        lo_Em.Save()
        mi_IdEm = CInt(Scalar("SELECT MAX(Id) FROM aEm"))
        Exec("UPDATE aEm SET Street1 = '1 Oak St', City = 'Fresno', State = 'CA', PostalCode = '93701' WHERE Id = ?", mi_IdEm)
    End Sub

    Private Shared Function Doc(ByVal ao_Report As Object) As XmlDocument
        Return CType(GetType(ReportPrinterBase).GetField("Document", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ao_Report), XmlDocument)
    End Function

    Private Shared Function Text(ByVal ax_Doc As XmlDocument, ByVal as_XPath As String) As String
        Return ax_Doc.SelectSingleNode(as_XPath).InnerText
    End Function

    <Fact>
    Public Sub TheSeededReportsPrintTheirTitleColumnsAndAmounts()
        ' One pay in the first quarter: 1000.00 of regular wages (the seeded income), net 742.50.
        Exec("INSERT INTO aPy (IdEm, IdDp, IdCkAct, IdUser, PayByJob, PayByTime, Status, PayDate, BeginDate, EndDate, CheckNumber, Cleared, " & _
             "GrossPay, DDAmount, NetPay, Weeks, Switches, Frequency) VALUES (?, ?, ?, 1, 0, 0, 1, ?, ?, ?, 101, 0, 1000, 0, 742.5, 1, '00', ?)", _
             mi_IdEm, Scalar("SELECT MIN(Id) FROM aDp"), Scalar("SELECT MIN(Id) FROM aCkAct"), _
             New Date(2009, 2, 6), New Date(2009, 1, 31), New Date(2009, 2, 6), CInt(cEnum.Frequency.Weekly))
        Exec("INSERT INTO aPyInc (IdPy, IdCoInc, Calculation, NonMonetary, Hours, Rate, Basis, Amount, Flags) VALUES (?, ?, ?, 0, 40, 25, 0, 1000, ?)", _
             Scalar("SELECT MAX(Id) FROM aPy"), Scalar("SELECT Id FROM aCoInc WHERE Anchor = 1"), CInt(cEnum.IncCalculation.Hourly), New String("0"c, 70))
        ' 100.00 of the federal income tax the new company has (MakeDefaultDed).
        Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, MaritalStatus, ExemptionsA, ExemptionsB, Switches, Flags) " & _
             "VALUES (?, ?, 1, 1000, 0, 0, 0, 100, 0, 0, 0, '0', ?)", Scalar("SELECT MAX(Id) FROM aPy"), Deduction.FindIdByAnchor(cEnum.DedAnchor.TaxFed, "**"), New String("0"c, 70))
        Dim lo_Dates() As Object = {New Date(2009, 1, 1), New Date(2009, 3, 31), "1st Quarter 2009", New System.Drawing.Printing.PrinterSettings()}
        Dim lo_SetDates As MethodInfo = GetType(ReportPrinterBase).GetMethod("SetDatesAndPrinter", BindingFlags.Instance Or BindingFlags.NonPublic)

        ' Summary > Overview: its default settings (two lines a row) and its layout.
        Dim lo_Summary As New PayrollReport2(cEnum.RpIdentifier.RpSM_Overview)
        lo_SetDates.Invoke(lo_Summary, lo_Dates)
        lo_Summary.BuildReportXml10()
        Dim lx_Doc As XmlDocument = Doc(lo_Summary)
        Assert.Equal("Summary Report - Overview", Text(lx_Doc, "/Report/Title"))
        Assert.Equal("2", Text(lx_Doc, "//LinesPerRow"))
        Assert.Equal("Tot Inc", Text(lx_Doc, "//Heading/Item[@Line='0'][@Column='1']"))
        Assert.Equal("Lee, Ann ", Text(lx_Doc, "//Row[@Type='Data']/Item[@Line='0'][@Column='0']"))
        Assert.Equal("1000.00", Text(lx_Doc, "//Row[@Type='Total']/Item[@Line='0'][@Column='1']"))
        Assert.Equal("Fed Tax", Text(lx_Doc, "//Heading/Item[@Line='0'][@Column='2']"))
        Assert.Equal("100.00", Text(lx_Doc, "//Row[@Type='Total']/Item[@Line='0'][@Column='2']"))
        Assert.Equal("742.50", Text(lx_Doc, "//Row[@Type='Total']/Item[@Line='0'][@Column='6']"))

        ' Department > Department: broken out by department.
        Dim lo_Dept As New PayrollReport(cEnum.RpIdentifier.RpDP_Department)
        lo_SetDates.Invoke(lo_Dept, lo_Dates)
        lo_Dept.BuildReportXml2()
        lx_Doc = Doc(lo_Dept)
        Assert.Equal("Department", Text(lx_Doc, "//Breakout/Type"))
        Assert.Equal("1000.00", Text(lx_Doc, "//Breakout/Item[@Line='0'][@Column='2']"))

        ' Management > Address List.
        Dim lo_List As New EmployeeRosterReport(cEnum.RpIdentifier.RpMN_AddressList)
        lo_List.BuildReportXml3()
        lx_Doc = Doc(lo_List)
        Assert.Equal("Address List", Text(lx_Doc, "/Report/Title"))
        Assert.Equal("Fresno", Text(lx_Doc, "//Row/Item[@Column='2']"))
    End Sub

    <Fact>
    Public Sub TheSeededLabelsAndWorksheetPrintTheEmployeesNameAddressAndRate()
        Dim lo_Names As New List(Of cListItem) From {New cListItem("Lee, Ann", mi_IdEm)}

        ' Activities > Print Labels: name, then the address lines.
        Dim lo_Labels As New EmployeeLabelReport()
        GetType(EmployeeLabelReport).GetMethod("BuildLabels", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Labels, New Object() {lo_Names})
        Dim lo_Lines As XmlNodeList = Doc(lo_Labels).SelectNodes("//Label/Line")
        Assert.Equal("Lee, Ann", lo_Lines(0).InnerText.Trim)
        Assert.Equal("1 Oak St", lo_Lines(1).InnerText)

        ' Activities > Print Worksheets: the regular wage rate, then two blank columns.
        Exec("INSERT INTO aEmInc (IdEm, IdCoInc, Calculation, Rate, Basis, Flags) VALUES (?, ?, ?, 25, 25, ?)", _
             mi_IdEm, Scalar("SELECT Id FROM aCoInc WHERE Anchor = 1"), CInt(cEnum.IncCalculation.Hourly), New String("0"c, 70))
        Dim lo_Sheet As New PayrollWorksheet()
        lo_Sheet.FillWorksheetPages(lo_Names)
        Dim lx_Doc As XmlDocument = Doc(lo_Sheet)
        Assert.Equal("4", lx_Doc.SelectSingleNode("//Heading").Attributes("Count").Value)
        Assert.Equal("Rg Wages", lx_Doc.SelectSingleNode("//Heading/Column").Attributes("Head1").Value)
        Assert.Equal("25.00", Text(lx_Doc, "//Page/Line/Col"))
    End Sub

End Class
