' Builds the Massachusetts 1700-HI health insurance contribution form as a single-page XML
' document with no wage-list pages. BuildReport runs a payroll addup and adds the company, period,
' UI and employee-count sections. It then adds an Adjustments section and an HIData section whose
' amounts come from the addup entry for the MA pre-tax health insurance deduction. Those amounts
' stay "0" when the average employee count is under six, while the rate is filled either way.
' CalculateTotals then applies the saved credit and future-employees settings, and runs again
' after each confirmed setup dialog.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class MaHealthInsuranceReport
    Inherits WageListReportBase

    Private Shared TitleText As String = "MA Form 1700-HI Health Insurance Quarterly Contribution Report"
    Private Shared PermissionRequired As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.pDesignerOnly
    Private Shared HelpKey As String = "RpTX_MA_Form1700HI"

    Public Sub New()
        MyBase.New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpTX_MA_1700HI
        ReportTitle = TitleText
        State2 = "MA"
        HelpTopic = HelpKey
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(PermissionRequired)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Flexible
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.PayrollsLatest
        IsSorted = False
        IsBusy = True
        IsFiltered = True

        ApplyPrinterSettings(True, False, "**", 0)
    End Sub
    Public Shared Function GetReportTitle() As String
        GetReportTitle = TitleText
    End Function
    Public Shared Function HasPermission() As Boolean
        HasPermission = AppState.Session.Permissions.Checked(PermissionRequired)
    End Function
    Public Shared Function GetReportId() As String
        GetReportId = HelpKey
    End Function
    Public Sub ShowSetup()
        If PromptDates("") = System.Windows.Forms.DialogResult.OK Then
            Dim SetupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            SetupForm.ShowDialog()
            SetupForm.Dispose()
        End If
    End Sub
    Private Sub bf_Display_ClickSetup() Handles bf_Display.ClickSetup
        Dim SetupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        ' Only an OK result recomputes totals and redraws the display.
        If SetupForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            CalculateTotals()
            ShowDisplayWindow(False)
        End If
        SetupForm.Dispose()
    End Sub
    Public Sub ExecuteReport()
        ' Without the layout permission the report is reset rather than rebuilt; a cancelled date
        ' prompt pops this form off the session form stack.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        ElseIf PromptDates("") = System.Windows.Forms.DialogResult.OK Then
            BuildReport()
            ShowDisplayWindow(True)
        Else
            AppState.Session.FormStack.Pop()
        End If
    End Sub
    Public Sub ExecuteReportWithPrinter(ByVal DateStart As Date, ByVal DateEnd As Date, ByVal PrinterName As String, ByVal Settings As Printing.PrinterSettings, ByVal IsDisplay As Boolean)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            ' Dates and printer are applied only on a rebuild; IsDisplay picks SaveReport over
            ' PrintReport.
            SetDatesAndPrinter(DateStart, DateEnd, PrinterName, Settings)
            BuildReport()
        End If
        If IsDisplay Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub
    Public Sub BuildReport()
        ' The wait cursor covers the two payroll addups and the XML build that follow.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AddOutputTypes(True, True, False)
        AppendCompanyElement()

        AddReportPeriod()
        AddUiData()
        AddEmployeeCounts()

        '...address the Employee Count ceiling anomoly
        'EmployeeCount/Average
        Dim Average As Decimal
        ' The employee-count Total divided by 3 is written with two decimals; a Total of 15 gives
        ' 5.00 and a Total of 18 gives 6.00.
        Average = _
         CDec(Document.SelectSingleNode("//EmployeeCount/Total").InnerText) / 3
        Dim ee As System.Xml.XmlElement
        ee = Document.CreateElement("Average")
        ee.InnerText = Format(Average, "0.00")
        Document.SelectSingleNode("//EmployeeCount").AppendChild(ee)

        'Adjustments
        Dim adj As System.Xml.XmlElement
        adj = Document.CreateElement("Adjustments")
        ' Default answer; CalculateTotals replaces it with the Future Employees setting.
        ee = Document.CreateElement("FutureEmployees")
        ee.InnerText = "Yes"
        adj.AppendChild(ee)
        Document.DocumentElement.AppendChild(adj)

        Dim DedId As Integer
        Dim acct As AddupCalculator.PyAddupType
        '...faux the MA-HI Account:
        DedId = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.MA_PreTax_HealthIns, "MA")
        acct = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        Dim msxml As System.Xml.XmlElement
        ' Every HIData field starts as "0" so CalculateTotals and the later lookups find it even
        ' when the average check skips the real values.
        msxml = Document.CreateElement("HIData")

        ee = Document.CreateElement("SubjectWages")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        ee = Document.CreateElement("Wagebase")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        ee = Document.CreateElement("ExcessWages")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        ee = Document.CreateElement("TaxableWages")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        ee = Document.CreateElement("Rate")
        ' The rate is written whatever the average, with at least two and at most six decimals.
        ee.InnerText = Format(acct.DedData(DedId).Rate, "0.00####")
        msxml.AppendChild(ee)

        ee = Document.CreateElement("TaxDue")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        ee = Document.CreateElement("Credit")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        ee = Document.CreateElement("Payment")
        ee.InnerText = "0"
        msxml.AppendChild(ee)

        Document.DocumentElement.AppendChild(msxml)

        ' Example: an Average of 5.00 jumps to the bottom and leaves wages and TaxDue at "0",
        ' while 6.00 or more fills them in.
        If Average < (6) Then
            GoTo skip_to_bottom
        End If

        ' Amounts are rounded to cents and then written as whole numbers by the "#####0" pattern,
        ' so 1234.56 appears as 1235.
        Document.SelectSingleNode("//HIData/SubjectWages").InnerText = _
         Format(RenbeTix.Support.cGen.Round(acct.DedData(DedId).Subject, 2), "#####0")

        Document.SelectSingleNode("//HIData/Wagebase").InnerText = _
         Format(RenbeTix.Support.cGen.Round(acct.DedData(DedId).Wagebase, 2), "#####0")

        ' Excess wages are the subject wages minus Pot, and Pot is also written as the taxable
        ' wages.
        Document.SelectSingleNode("//HIData/ExcessWages").InnerText = _
         Format(RenbeTix.Support.cGen.Round(acct.DedData(DedId).Subject - acct.DedData(DedId).Pot, 2), "#####0")

        Document.SelectSingleNode("//HIData/TaxableWages").InnerText = _
         Format(RenbeTix.Support.cGen.Round(acct.DedData(DedId).Pot, 2), "#####0")

        Document.SelectSingleNode("//HIData/TaxDue").InnerText = _
         Format(RenbeTix.Support.cGen.Round(acct.DedData(DedId).Amount, 2), "#####0")
        '...rate assigned above

skip_to_bottom:
        ' No wage-list pages are written, so the last page is fixed at 1.
        LastPage2 = 1
        CalculateTotals()
    End Sub
    Public Sub CalculateTotals()
        ' Reads only HIData/TaxDue and overwrites Credit and Payment, so a rerun after the setup
        ' dialog does not apply the credit twice.
        Dim TaxDue, NewCredit As Decimal

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '...easing into the form
        Document.SelectSingleNode("//Adjustments/FutureEmployees").InnerText = _
         ReadSetting("Future Employees", "Yes")

        TaxDue = CDec(Document.SelectSingleNode("//HIData/TaxDue").InnerText)

        NewCredit = CDec(ReadSetting("Credit", "0"))

        Document.SelectSingleNode("//HIData/Credit").InnerText = _
         Format(RenbeTix.Support.cGen.Round(NewCredit, 2), "0.00")

        ' Example: TaxDue "350" with a Credit setting of 20.40 gives Credit "20.40" and a Payment
        ' of 329.60, written as "330"; a credit larger than the tax due gives a negative payment.
        TaxDue = TaxDue - NewCredit

        Document.SelectSingleNode("//HIData/Payment").InnerText = _
         Format(RenbeTix.Support.cGen.Round(TaxDue, 2), "#####0")
    End Sub
End Class
End Namespace
