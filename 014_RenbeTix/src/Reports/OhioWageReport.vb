' Builds the Ohio quarterly wage report into an XML document with a wage list that can run over
' several pages, then shows, saves or prints it. Generate and GenerateReport choose between
' ResetReport and BuildReport from the layout permission. BuildReport first writes an OutputTypes
' list of three print modes and an OutputOptions block. It then adds the inherited company,
' preparer, signatory, period, count and UI sections, followed by extra amount fields, a company
' Unit, and finally the wage list pages. UpdateTotals runs at the end of BuildReport and again
' after setup is accepted, keeping forfeiture, interest and the total in step with the saved
' settings.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports

Friend Class OhioWageReport
	Inherits WageListReportBase

#Region "************************************************** Constants **************************************************"

	Private Shared mm_Name As String = "OH JFS 66113 Employer's Report of Wages"
	Private Shared mm_Permission As cEnum.UserPermission = cEnum.UserPermission.SetupOptions
	Private Shared mm_FileName As String = "RpTX_OH_JFS66113"

#End Region

#Region "************************************************** Default Properties **************************************************"

	Public Sub New()
		Identifier2 = cEnum.RpIdentifier.RptQuarterlyODJFSJFS66113
		ReportTitle = mm_Name
		State2 = "OH"
		HelpTopic = mm_FileName
		Me.IsForm = True

		' The report prints as a worksheet with form offsets disabled, which matches
		' Show_FormOffsets being written as False in BuildReport.
		FormAsWorksheet = True
		AllowFormOffsets = False
		CanChangeLayout = AppState.Session.Permissions.Checked(mm_Permission)
		AllowableDates2 = cEnum.RpAllowableDates.YearQuarter
		DefaultDates2 = cEnum.RpDefaultDates.PrevQuarter

		' Unlike the contribution report, this one is sorted and not filtered.
		IsFiltered = False
		IsSorted = True
		IsBusy = True

		' Both limits are 20, so the first page and later pages are given the same employee count.
		Me.FirstPageEmployeeLimit = 20
		Me.OtherPageEmployeeLimit = 20

        ' All seven optional Include flags are switched on for this report.
        Me.IncludeMonthlyEmployment = True
        IncludeTaxableWages = True
        Me.IncludeExcessWages = True
        IncludeWeeks = True
        IncludeHours = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True

		ApplyPrinterSettings(True, False, "**", 0)
	End Sub

	Public Shared Function GetReportTitle() As String
		GetReportTitle = mm_Name
	End Function

	Public Shared Function HasPermission() As Boolean
		HasPermission = AppState.Session.Permissions.Checked(mm_Permission)
	End Function

	Public Shared Function GetReportCode() As String
		GetReportCode = mm_FileName
	End Function

#End Region

	Public Sub ShowSetupDialog()

		If PromptDates("") = DialogResult.OK Then
			' Using disposes the setup form even if ShowDialog throws.
			Using WRS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
				WRS.ShowDialog()
			End Using
		End If

	End Sub

	Private Sub sf_ClickSetup() Handles bf_Display.ClickSetup
		' Setup Button clicked in Dialog:

		Using WRS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
			' Totals are recomputed only when setup is accepted, and then the display is
			' refreshed.
			If WRS.ShowDialog = DialogResult.OK Then
				UpdateTotals()
				ShowDisplayWindow(False)
			End If
		End Using
	End Sub

	Public Sub Generate()

		If CanChangeLayout = False Then
			ResetReport()
			ShowDisplayWindow(True)
		Else
			' Cancelling the date prompt pops the form stack, and nothing is built or shown.
			If PromptDates("") <> DialogResult.OK Then
				AppState.Session.FormStack.Pop()
			Else
				BuildReport()
				ShowDisplayWindow(True)
			End If
		End If
	End Sub

	Public Sub GenerateReport(ByVal BeginDate As Date, ByVal EndDate As Date, ByVal CompanyID As String, ByVal RptPS As System.Drawing.Printing.PrinterSettings, ByVal Preview As Boolean)

		' On this batch entry point, without the layout permission the given dates, company and
		' printer are not applied and the report is only reset before saving or printing.
		If CanChangeLayout = False Then
			ResetReport()
		Else
			SetDatesAndPrinter(BeginDate, EndDate, CompanyID, RptPS)
			BuildReport()
		End If

		If Preview Then SaveReport()
		If Not Preview Then PrintReport()

	End Sub

	Public Sub BuildReport()
        ' Builds the XML ready to print:

        Cursor.Current = Cursors.WaitCursor
        ' The addup for the selected period is computed before the employee list and the XML are
        ' built.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()
        BuildReportXml()

        '# Setup XML Output Types 
        Dim n_Page As XmlElement
        Dim n_OPs As XmlElement
        Dim n_OP As XmlElement

        ' Three output modes are offered: a plain-paper worksheet (type 1) and fill-in modes for
        ' blank and preaddressed forms (types 2 and 3). The two fill-in modes share the Tabs value
        ' "100", and every mode prints one form per page.
        n_OPs = Document.CreateElement("OutputTypes")

        n_OP = Document.CreateElement("Output") : n_OP.SetAttribute("Type", "1") : n_OP.SetAttribute("Tabs", "111") : n_OP.SetAttribute("FormsPerPage", "1")
        n_OP.InnerText = "Print the report as a worksheet on plain-paper"
        n_OPs.AppendChild(n_OP)

        n_OP = Document.CreateElement("Output") : n_OP.SetAttribute("Type", "2") : n_OP.SetAttribute("Tabs", "100") : n_OP.SetAttribute("FormsPerPage", "1")
        n_OP.InnerText = "Fill-in the data on an existing blank form"
        n_OPs.AppendChild(n_OP)

        n_OP = Document.CreateElement("Output") : n_OP.SetAttribute("Type", "3") : n_OP.SetAttribute("Tabs", "100") : n_OP.SetAttribute("FormsPerPage", "1")
        n_OP.InnerText = "Fill-in the data on an existing preaddressed form"
        n_OPs.AppendChild(n_OP)

        Document.DocumentElement.AppendChild(n_OPs)

        '# Setup Output Display Options 
        n_OPs = Document.CreateElement("OutputOptions")

        ' CStr(True) and CStr(False) store the option values as the text "True" and "False".
        n_OP = Document.CreateElement("Show_DataOffsets") : n_OP.InnerText = CStr(True)
        n_OPs.AppendChild(n_OP)

        n_OP = Document.CreateElement("Show_FormOffsets") : n_OP.InnerText = CStr(False)
        n_OPs.AppendChild(n_OP)

        n_OP = Document.CreateElement("Show_Shading") : n_OP.InnerText = CStr(False)
        n_OPs.AppendChild(n_OP)
        n_OPs.AppendChild(n_OP)

        Document.DocumentElement.AppendChild(n_OPs)

        '# Build XML based on data
        AddTaxStateElement()
        ' The UIData and Company appends further down need the nodes these calls produce, so
        ' AddUiData and AppendCompanyElement must run first.
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()

        '# Add Extra UI fields that are not on the actual Form.
        '   (Other will take them from Wage List totals).

        n_OPs = Document.CreateElement("UI_Forfeiture") : n_OPs.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(n_OPs)

        n_OPs = Document.CreateElement("UI_Interest") : n_OPs.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(n_OPs)

        n_OPs = Document.CreateElement("UI_TotalAmountDue") : n_OPs.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(n_OPs)

        ' Unit comes from the "Unit" key in the company's "State Additional OH" settings, trimmed,
        ' and is empty when unset. It is appended under an existing Company node, so it must
        ' follow AppendCompanyElement.
        n_OPs = Document.CreateElement("Unit") : n_OPs.InnerText = AppState.Session.Co.GetSetting("State Additional OH", "Unit", "").Trim
        Document.SelectSingleNode("//Company").AppendChild(n_OPs)

        n_Page = Document.CreateElement("Page") : n_Page.SetAttribute("Number", "1")

        ' Wage list pages are written starting at page 1. The page count is then read back from
        ' WageList/LastPage, so that node must exist after this call or the CInt lookup fails.
        WriteWageListPages(1)

        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

        UpdateTotals()

    End Sub

    Public Sub UpdateTotals()
        ' all the fields that need to update when the Forfeiture or Interest are changed:

        ' Amount Due
        ' Formula: TaxDue + Forfeiture + Interest = TotalAmountDue

        Dim Tot As Decimal
        Dim emp As Decimal
        ' Starts from UI_TaxDue and adds each setting; for example, TaxDue 300.00, Forfeiture 0
        ' and Interest 4.10 give 304.10. Each setting defaults to 0.00 and is written back with
        ' two decimals.
        Tot = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        ' Forfeiture
        emp = CDec(ReadSetting("Forfeiture", "0.00"))
        Tot += emp
        Document.SelectSingleNode("//UIData/UI_Forfeiture").InnerText = Format(emp, "0.00")

        ' Interest
        emp = CDec(ReadSetting("Interest", "0.00"))
        Tot += emp
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(emp, "0.00")

        ' TotalAmountDue
        Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(Tot, "0.00")
    End Sub

End Class

End Namespace
