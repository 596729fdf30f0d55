' Builds the Oklahoma quarterly tax and wage detail report as an XML document with a multi-page
' wage list, then shows, saves or prints it. Generate and GenerateReport decide between
' ResetReport and BuildReport from the quarterly-reports permission. BuildReport runs the
' inherited builders in a fixed order, adds five entered fields under UIData, writes the wage list
' pages and reads back the page count. UpdateTotals fills those fields from saved settings,
' computes the amount to pay, and runs again whenever the setup dialog is accepted.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports

Friend Class OklahomaOesReport
	Inherits WageListReportBase

#Region "************************************************** Constants **************************************************"

	Private Shared mm_Name As String = "OK OES-3/3A Employer Quarterly Tax and Wage Detail Reports"
	''' <summary>
	''' Unlike the two Ohio reports, both access and layout control depend on the quarterly-reports
	''' permission rather than on setup options.
	''' </summary>
	Private Shared mm_Permission As cEnum.UserPermission = cEnum.UserPermission.ReportsQuarterly
	Private Shared mm_FileName As String = "RpTX_OK_OES3"

#End Region

#Region "************************************************** Default Properties **************************************************"

	Public Sub New()
		Identifier2 = cEnum.RpIdentifier.RptQuarterlyODESOES3
		ReportTitle = mm_Name
		State2 = "OK"
		HelpTopic = mm_FileName
        Me.IsForm = True

		CanChangeLayout = AppState.Session.Permissions.Checked(mm_Permission)
		AllowableDates2 = cEnum.RpAllowableDates.YearQuarter
		DefaultDates2 = cEnum.RpDefaultDates.PrevQuarter

		IsFiltered = True
		IsBusy = True
		IncludeTaxableWages = True
		IsSorted = True

		' Preaddressed output and print options are both turned off for this report.
		AllowPreaddressed = False
		AllowPrintOptions = False

		' The first page allows 20 employees and later pages allow 37, so the first page holds
		' fewer rows than the rest.
		Me.FirstPageEmployeeLimit = 20
		Me.OtherPageEmployeeLimit = 37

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
			' Dispose is called after ShowDialog returns, and the dialog result is not checked on
			' this path.
			Dim WRS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
			WRS.ShowDialog()
			WRS.Dispose()
		End If

	End Sub

	Private Sub sf_ClickSetup() Handles bf_Display.ClickSetup
		' Setup Button clicked in Dialog:

		Dim WRS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
		' Only an accepted setup recomputes the totals, including the Disk flag, before the
		' display is redrawn.
		If WRS.ShowDialog = DialogResult.OK Then
			UpdateTotals()
			ShowDisplayWindow(False)
		End If
		WRS.Dispose()
	End Sub

	Public Sub Generate()

		If CanChangeLayout = False Then
			ResetReport()
			ShowDisplayWindow(True)
		Else
			If PromptDates("") <> DialogResult.OK Then
				AppState.Session.FormStack.Pop()
			Else
				BuildReport()
				ShowDisplayWindow(True)
			End If
		End If
	End Sub

	Public Sub GenerateReport(ByVal BeginDate As Date, ByVal EndDate As Date, ByVal CompanyID As String, ByVal RptPS As System.Drawing.Printing.PrinterSettings, ByVal Preview As Boolean)

		' Without the layout permission the passed dates, company and printer are not applied; the
		' report is only reset before saving or printing.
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

        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        ' Unlike the Ohio reports, contact data is added instead of preparer data, and the report
        ' period comes before the signatory.
        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendContactElement()
        AddReportPeriod()
        AppendSignatoryElement()
        AddEmployeeCounts()
        AddUiData()

		' Add Extra UI fields that are not on the actual Form.
		'   (Other will take them from Wage List totals).

		Dim n_UI As XmlElement

		' These are placeholders: UI_Disk starts as "False" and the amounts as 0.00 until
		' UpdateTotals overwrites them from settings.
		n_UI = Document.CreateElement("UI_Disk") : n_UI.InnerText = "False"
		Document.SelectSingleNode("//UIData").AppendChild(n_UI)

		n_UI = Document.CreateElement("UI_Interest") : n_UI.InnerText = "0.00"
		Document.SelectSingleNode("//UIData").AppendChild(n_UI)

		n_UI = Document.CreateElement("UI_Penalty") : n_UI.InnerText = "0.00"
		Document.SelectSingleNode("//UIData").AppendChild(n_UI)

		n_UI = Document.CreateElement("UI_DebitCredit") : n_UI.InnerText = "0.00"
		Document.SelectSingleNode("//UIData").AppendChild(n_UI)

		n_UI = Document.CreateElement("UI_PayThisAmount") : n_UI.InnerText = "0.00"
		Document.SelectSingleNode("//UIData").AppendChild(n_UI)

		' LastPage2 is read from the WageList/LastPage node that must exist after the pages are
		' written; otherwise the CInt lookup fails.
		WriteWageListPages(1)

		LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

		UpdateTotals()

	End Sub

	''' <summary>
	''' Refreshes every entered field from settings; the Disk setting is copied as text and defaults
	''' to "False".
	''' </summary>
	Public Sub UpdateTotals()
		' all the fields that need to update when the entered amounts are changed:

		' Disk
		Document.SelectSingleNode("//UIData/UI_Disk").InnerText = ReadSetting("Disk", "False")

		' Amount Due
		' Formula: TaxDue + Interest + Penalty + Debit - Credit = PayThisAmount

		Dim Tot As Decimal
		Dim emp As Decimal
		' The total is TaxDue plus Interest plus Penalty plus the net of Debit minus Credit. For
		' example, TaxDue 100.00, Interest 5, Penalty 10, Debit 3 and Credit 8 give UI_DebitCredit
		' -5.00 and UI_PayThisAmount 110.00. Missing settings count as 0.00.
		Tot = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

		' Interest
		emp = CDec(ReadSetting("Interest", "0.00"))
		Tot += emp
		Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(emp, "0.00")

		' penalty
		emp = CDec(ReadSetting("Penalty", "0.00"))
		Tot += emp
		Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(emp, "0.00")

		' Debit and Credit:
		emp = CDec(ReadSetting("Debit", "0.00"))
		' Debit and Credit are netted into one signed value, so a larger credit appears as a
		' negative UI_DebitCredit and lowers the total.
		emp = emp - CDec(ReadSetting("Credit", "0.00"))
		Tot += emp
		Document.SelectSingleNode("//UIData/UI_DebitCredit").InnerText = Format(emp, "0.00")

		' Total due with Return
		Document.SelectSingleNode("//UIData/UI_PayThisAmount").InnerText = Format(Tot, "0.00")
	End Sub

End Class

End Namespace
