' Builds the Kentucky UI-3 quarterly wage detail form as an XML document on top of the shared
' wage-list report base. The constructor fixes the form settings and page capacities.
' ExecuteReport or ExecuteReportWithPrinter then choose between a fresh build and a reset.
' BuildReport assembles the XML in a fixed order and appends zeroed adjustment fields, which
' CalculateTotals fills from saved settings. The setup dialog handler reruns CalculateTotals
' against the existing document, so that method relies on BuildReport having created every UIData
' node it writes.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class KyUi3WageDetailReport
	Inherits WageListReportBase
	
	Private Shared TitleText As String = "KY UI-3 Employer Quarterly Tax and Wage Detail Reports"
	''' <summary>
	''' Shared by the constructor and HasPermission, so the right to rebuild the layout and the
	''' access check always use the same permission.
	''' </summary>
	Private Shared PermissionRequired As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.pDesignerOnly
	''' <summary>
	''' Serves both as the help topic and as the value GetReportId returns.
	''' </summary>
	Private Shared HelpKey As String = "RpTX_KY_UI3"
	
	Public Sub New()
		MyBase.New()
		
		Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpTX_KY_UI3
		ReportTitle = TitleText
		State2 = "KY"
		HelpTopic = HelpKey
		IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(PermissionRequired)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Flexible
		DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.PayrollsLatest
		IsSorted = True
		IsBusy = True
		IsFiltered = True
		' Wage-list page capacity: five employees on the first page and 25 on each later page.
		FirstPageEmployeeLimit = 5
		OtherPageEmployeeLimit = 25
		IncludeMonthlyEmployment = True
		PagePauseDefault = "1"
		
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
		' Only an OK result recomputes totals and redraws; values changed in the dialog reach the
		' form through ReadSetting in CalculateTotals.
		If SetupForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
			CalculateTotals()
            ShowDisplayWindow(False)
        End If
        SetupForm.Dispose()
    End Sub
    Public Sub ExecuteReport()
        ' Users without the layout permission get ResetReport instead of a fresh build; a
        ' cancelled date prompt pops this form off the session form stack and shows nothing.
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
        ' The passed dates and printer are applied only when the layout may be rebuilt; IsDisplay
        ' picks SaveReport over PrintReport.
        If Not CanChangeLayout Then
            ResetReport()
        Else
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
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AddOutputTypes(True, True, False)
        AppendCompanyElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()
        '...addup is not called, generate 0.00 interest & penalty
        Dim Element As System.Xml.XmlElement
        ' These placeholders must exist before CalculateTotals runs, since it overwrites them
        ' through SelectSingleNode and a missing node would come back as Nothing.
        Element = Document.CreateElement("UI_Interest")
        Element.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(Element)
        Element = Document.CreateElement("UI_Penalty")
        Element.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(Element)
        '...addup prior amount is not called, generate 0.00
        Element = Document.CreateElement("UI_PriorAmount")
        Element.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(Element)
        '...calc amount due
        Element = Document.CreateElement("UI_AmountDue")
        Element.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(Element)
        '...generate a 0 for the SCUF Tax Due (Local accounts)
        Element = Document.CreateElement("UI_SCUFTaxDue")
        Element.InnerText = Format(0, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(Element)

        WriteWageListPages(1)
        ' Stores one more than the LastPage value written into the WageList section.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText) + 1
        CalculateTotals()
    End Sub
    Public Sub CalculateTotals()
        ' UI_TaxDue is only read and never written, so repeated calls from the setup handler start
        ' from the same base instead of accumulating.
        Dim TaxDue, Interest, Penalty, PriorAmount As Decimal

        '...for ease, declare a var to hld the UI TaxDue
        TaxDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        '...if the 'adjustments' are aggregated at the top of the form
        Interest = CDec(ReadSetting("Interest", "0"))
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(Interest, "0.00")
        TaxDue = TaxDue + Interest
        Penalty = CDec(ReadSetting("Penalty", "0"))
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(Penalty, "0.00")
        TaxDue = TaxDue + Penalty
        PriorAmount = CDec(ReadSetting("Prior Amount", "0"))
        Document.SelectSingleNode("//UIData/UI_PriorAmount").InnerText = Format(PriorAmount, "0.00")
        ' Example: UI_TaxDue 100.00 with settings Interest 5, Penalty 2.50 and Prior Amount 10
        ' gives UI_AmountDue 117.50; any missing setting counts as 0.
        TaxDue = TaxDue + PriorAmount

        '...easing into the form
        Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(TaxDue, "0.00")
    End Sub
End Class
End Namespace
