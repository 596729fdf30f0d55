' Builds the Louisiana ES-4 quarterly wage and tax form as an XML document on the shared wage-list
' report base. Unlike the other forms, it writes its own OutputTypes and OutputOptions elements
' and a primary Page element before the wage-list pages. It also turns on rounding and extra
' employee fields such as hire date, termination date, address and excess wages. BuildReport
' creates zeroed UI_SubTotal and UI_Remittance nodes, and CalculateTotals overwrites them from
' saved settings after the build and again after each confirmed setup dialog.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class LaEs4WageTaxReport
	Inherits WageListReportBase
	
	Private Shared TitleText As String = "LA ES-4/ES 61 Employer's Quarterly Wage and Tax Report"
	Private Shared PermissionRequired As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.pDesignerOnly
	Private Shared HelpKey As String = "RpTX_LA_ES4"
	
	Public Sub New()
		MyBase.New()
		Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpTX_LA_ES4
		ReportTitle = TitleText
		State2 = "LA"
		HelpTopic = HelpKey
		IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(PermissionRequired)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Flexible
		DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.PayrollsLatest
		RoundUiData = True
		RoundUiWages = True
		IsFiltered = True
		IsSorted = True
		IsBusy = True
        AllowPreaddressed = False
        ' Twelve employees fit on the first wage-list page and 20 on each later page.
        FirstPageEmployeeLimit = 12
        OtherPageEmployeeLimit = 20
        IncludeMonthlyEmployment = True

        ' Extra per-employee fields requested for this form.
        IncludeDateHired = True
		IncludeDateTerminated = True
		IncludeSuffix = True
		IncludeAddress = True
		IncludeTaxableWages = True
		IncludeExcessWages = True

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
        ' The wait cursor covers the payroll addup and the XML build that follow.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()
        BuildReportXml()

        Dim Node As System.Xml.XmlElement
        Dim ParentNode As System.Xml.XmlElement
        Dim ChildNode As System.Xml.XmlElement
        ' Two output choices: type 1 draws and fills the form on plain paper, and type 2 prints
        ' only the data onto an existing blank form; each puts one form on a page.
        ParentNode = Document.CreateElement("OutputTypes")
        ChildNode = Document.CreateElement("Output")
        ChildNode.SetAttribute("Type", "1")
        ChildNode.SetAttribute("Tabs", "111")
        ChildNode.SetAttribute("FormsPerPage", "1")
        ChildNode.InnerText = "Generate and fill-in the form on plain-paper"
        ParentNode.AppendChild(ChildNode)
        ChildNode = Document.CreateElement("Output")
        ChildNode.SetAttribute("Type", "2")
        ChildNode.SetAttribute("Tabs", "100")
        ChildNode.SetAttribute("FormsPerPage", "1")
        ChildNode.InnerText = "Fill-in the data on an existing blank form"
        ParentNode.AppendChild(ChildNode)
        Document.DocumentElement.AppendChild(ParentNode)

        ParentNode = Document.CreateElement("OutputOptions")
        ChildNode = Document.CreateElement("Show_DataOffsets")
        ' With Option Strict Off, the Boolean becomes the text "True" or "False" in the element.
        ChildNode.InnerText = True
        ParentNode.AppendChild(ChildNode)
        ChildNode = Document.CreateElement("Show_FormOffsets")
        ChildNode.InnerText = True
        ParentNode.AppendChild(ChildNode)
        ChildNode = Document.CreateElement("Show_Shading")
        ChildNode.InnerText = False
        ParentNode.AppendChild(ChildNode)
        ParentNode.AppendChild(ChildNode)
        Document.DocumentElement.AppendChild(ParentNode)

        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()
        '...Add the AddUps
        'UI_SubTotal     OverPayment     Delinquency
        Node = Document.CreateElement("UI_SubTotal")
        Node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(Node)

        'UI_Remittance   UI_Interest     UI_Penalty      UI_TaxDue       UI_SubTotal
        Node = Document.CreateElement("UI_Remittance")
        Node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(Node)

        '...generate a PrimaryPage element in the XML Doc
        Dim PageNode As System.Xml.XmlElement
        ' Page 1 is tagged as the primary page and appended before WriteWageListPages(1) adds the
        ' wage-list pages.
        PageNode = Document.CreateElement("Page")
        PageNode.SetAttribute("Number", "1")
        Node = Document.CreateElement("PageType")
        Node.InnerText = "Primary"
        PageNode.AppendChild(Node)
        Document.DocumentElement.AppendChild(PageNode)

        WriteWageListPages(1)
        ' Unlike the KY form, the stored last page is the WageList LastPage value itself, with no
        ' page added.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)
        CalculateTotals()
    End Sub
    Public Sub CalculateTotals()
        ' UI_SubTotal receives only the overpayment and delinquency adjustment, while
        ' UI_Remittance receives the running total after interest and penalty are added.
        Dim TaxDue, Adjustment As Decimal
        TaxDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        Adjustment = 0
        'UI_SubTotal     OverPayment     Delinquency
        Adjustment = Adjustment - CDec(ReadSetting("Overpayment", "0.00"))
        Adjustment = Adjustment + CDec(ReadSetting("Delinquency", "0.00"))
        '...Easy into the form
        TaxDue = TaxDue + Adjustment
        Document.SelectSingleNode("//UIData/UI_SubTotal").InnerText = Format(Adjustment, "0.00")

        ' Reset so the second group is summed from zero, while TaxDue keeps the first adjustment.
        Adjustment = 0
        'UI_Remittance   UI_Interest     UI_Penalty      UI_SubTotal
        Adjustment = Adjustment + CDec(ReadSetting("Interest", "0.00"))
        Adjustment = Adjustment + CDec(ReadSetting("Penalty", "0.00"))
        '...Easy into the form
        TaxDue = TaxDue + Adjustment
        ' Example: UI_TaxDue 200.00 with Overpayment 30 and Delinquency 10 gives UI_SubTotal
        ' -20.00; adding Interest 4 and Penalty 6 gives UI_Remittance 190.00.
        Document.SelectSingleNode("//UIData/UI_Remittance").InnerText = Format(TaxDue, "0.00")
    End Sub
End Class
End Namespace
