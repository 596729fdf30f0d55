Option Strict Off
Option Explicit On

Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Builds the NJ-927 worksheet XML. It holds the combined, DI and FL rates and taxes from the
''' payroll addup, the monthly withholding, the deposits for the quarter, and the balance or
''' overpayment line. LastPage2 is fixed at 1 and no wage list pages are written.
''' </summary>
Friend Class NjQuarterlyReport
	Inherits WageListReportBase

	'==========================================================================================
	'   Class Name:                 NjQuarterlyReport
	'   Extends Class:              WageListReportBase
	'
	'   Description:                Management of the NJ 927 report
	'==========================================================================================
	Private Shared rpName As String = "NJ NJ-927 Employer's Quarterly Report (Worksheet)"
	''' <summary>
	''' The WR-30 report checks this same permission, so both NJ worksheets are granted or denied
	''' together.
	''' </summary>
	Private Shared rpPermission As cEnum.UserPermission = cEnum.UserPermission.TaxFormsNJ
	Private Shared rpNameAbbr As String = "RpTX_NJ_NJ927"

	'==========================================================================================
	'   Constructor Name:           Sub New
	'
	'   Description:                constructor of the NJ 927 report object
	'==========================================================================================
	Public Sub New()

		Identifier2 = cEnum.RpIdentifier.RpTX_NJ_NJ927

		ReportTitle = rpName
		State2 = "NJ"
		HelpTopic = rpNameAbbr

		IsForm = False

		AllowPrintOptions = False

		' The Run methods use this flag as the permission gate. When it is False they reset the
		' report instead of building it.
		CanChangeLayout = AppState.Session.Permissions.Checked(rpPermission)

		AllowableDates2 = cEnum.RpAllowableDates.DateRangeQuarterYearMonth
		DefaultDates2 = cEnum.RpDefaultDates.FirstQuarterQuartor

		IsFiltered = True

		IsSorted = False

		IncludeWithholding = True
		IncludeWithholdingWages = True

		'Initialize the printer object for this report
		ApplyPrinterSettings(True, False, "**", 0)

	End Sub

	'==========================================================================================
	'   Method Name:                Function GetNjReportTitle
	'
	'   Description:                returns the public name of the report object
	'==========================================================================================
	Public Shared Function GetNjReportTitle() As String

		'Return the display name of the report
		GetNjReportTitle = rpName

	End Function

	'==========================================================================================
	'   Method Name:                Function HasNjPermission
	'
	'   Description:                returns the permission setting of the form
	'==========================================================================================
	Public Shared Function HasNjPermission() As Boolean

		'Return the specified permission value
		HasNjPermission = AppState.Session.Permissions.Checked(rpPermission)

	End Function

	'==========================================================================================
	'   Method Name:                Function GetNjReportCode
	'
	'   Description:                returns the nickname of the report object
	'==========================================================================================
	Public Shared Function GetNjReportCode() As String

		'Return the nickname of the report object
		GetNjReportCode = rpNameAbbr

	End Function

	'==========================================================================================
	'   Method Name:                Sub ShowNjSetup
	'
	'   Description:                Launches the setup window before the report is displayed
	'==========================================================================================
	Public Sub ShowNjSetup()
		'   Launch the report setup window
		If PromptDates("") = DialogResult.OK Then

			Using frmRxTX_XX_SetupInst As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

				'Launch report setup window
				frmRxTX_XX_SetupInst.ShowDialog()
			End Using

		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub mehCallSetup
	'
	'   Description:                Handles invoking the setup UI from within the Print Preview screen
	'==========================================================================================
	Private Sub mehCallSetup() Handles bf_Display.ClickSetup

		Using frmRxTX_XX_SetupInst As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

			' Stored settings are reapplied and the display refreshed only when the setup dialog
			' returns OK. A cancel leaves the document as built.
			If frmRxTX_XX_SetupInst.ShowDialog() = DialogResult.OK Then

				'Update the form interface based on the stored settings
				ApplyNjAdjustments()

				ShowDisplayWindow(False)

			End If
		End Using

	End Sub

	'==========================================================================================
	'   Method Name:                Sub RunNjReport
	'
	'   Description:                prompts for the report dates and builds the report
	'==========================================================================================
	Public Sub RunNjReport()

		'Check if Permitted to view the reports
		If CanChangeLayout = False Then

			'Terminate the creation of the NJ 927 Quarterly report
			ResetReport()

			'Show the display window
			ShowDisplayWindow(True)

			'Exit the method immediately
			Exit Sub

		End If

		'If the Ok command button is clicked
		If PromptDates("") = DialogResult.OK Then

			'Build the report data
			BuildNjReport()

			'Show the display window
			ShowDisplayWindow(True)

		Else

			'Pop the form from the stack
			AppState.Session.FormStack.Pop()

		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub RunNjReportForPeriod
	'
	'   Description:                builds the report for the given period and printer
	'==========================================================================================
	Public Sub RunNjReportForPeriod(ByVal dtmStart As Date, ByVal dtmEnd As Date, ByVal strNotes As String, ByVal prtPrinter As System.Drawing.Printing.PrinterSettings, ByVal blnLaunchPreview As Boolean)

		'Check if Permitted to view the reports
		If CanChangeLayout = False Then

			'Terminate the creation of the NJ 927 Quarterly report
			ResetReport()

		Else

			'Set the dates and the printer
			SetDatesAndPrinter(dtmStart, dtmEnd, strNotes, prtPrinter)

			'Build the report data
			BuildNjReport()

		End If

		'Generate the report
		If blnLaunchPreview Then
			' The preview flag chooses SaveReport, otherwise PrintReport. This runs after either
			' branch above.
			SaveReport()
		Else
			PrintReport()
		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub BuildNjReport
	'
	'   Description:                creates the report data based on a set of database queries
	'==========================================================================================
	Public Sub BuildNjReport()

		Dim dteTempDate As Date

		Dim decTaxableWages, decSumTotal, decTaxDue, decRate As Decimal
		Dim decPayment, decOverpayment As Decimal

		Dim intNJDI As Integer
		Dim intNJDISur As Integer
		Dim intFLDI As Integer
		Dim intFLDISur As Integer
		Dim intNJMAL As Integer
		Dim intNJMALSur As Integer
		Dim intFLWSF As Integer
		Dim intNJWF As Integer
		Dim intNJWFSur As Integer

		Dim xnlElem, xnlTemp As XmlNode

		Dim cmdTowerCopy As OleDb.OleDbCommand

		'Initialize the totals for the necessary deductions
		AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

		'Get the report data
		LoadEmployees()
		BuildReportXml()
		AddTaxStateElement()
		WriteLayoutXml()
		AddOutputTypes(True, True, False)
		AppendCompanyElement()
		' The Preparer element is needed further down, where IncludeCountry and Country are
		' appended under //Preparer.
		AppendPreparerElement()
		AppendSignatoryElement()
		' This must run before the due date is adjusted below, which reads //ReportPeriod/DateDue.
		AddReportPeriod()

		'The due date on the 927 is set to the 30th of its month
		dteTempDate = CDate(Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
		' Only the day is replaced with 30. The year and month come from the period's due date.
		dteTempDate = New Date(dteTempDate.Year, dteTempDate.Month, 30)
		' The date is written back in year-month-day form to the same node it was read from.
		Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText = Format(dteTempDate, "yyyy-MM-dd")

		AddEmployeeCounts()
		' The appends below all select //UIData, so that node must exist by this point.
		AddUiData()

		'********** START UI DATA ************
		'Set the variables to the correct values
		intNJDI = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJDI, "NJ")
		intNJDISur = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJDISur, "NJ")
		intFLDI = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedFLDI, "NJ")
		intFLDISur = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedFLDISur, "NJ")
		intFLWSF = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedFLWFSurcharge, "NJ")
		intNJWF = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJWF, "NJ")
		intNJWFSur = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJWFSur, "NJ")
		intNJMAL = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJMAL, "NJ")
		intNJMALSur = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJMALSur, "NJ")

		'Add the taxable wages
		decTaxableWages = AddupType.DedData(intFLDI).Pot
		xnlElem = Document.CreateElement("DI_TaxableWages")
		xnlElem.InnerText = Format(decTaxableWages, "0.00")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		decTaxableWages = AddupType.DedData(intFLWSF).Pot
		xnlElem = Document.CreateElement("FL_TaxableWages")
		xnlElem.InnerText = Format(decTaxableWages, "0.00")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		'THIS SECTION IS FOR THE COMBINED RATE
		decSumTotal = AddupType.DedData(intNJDI).Rate + AddupType.DedData(intNJDISur).Rate + _
					  AddupType.DedData(intNJMAL).Rate + AddupType.DedData(intNJMALSur).Rate + _
					  AddupType.DedData(intNJWF).Rate + AddupType.DedData(intNJWFSur).Rate

		xnlElem = Document.CreateElement("CombinedRate")
		' Rates are percents. "0.00####" shows at least two and up to six decimals, so 0.3825
		' prints as 0.3825 and 1.5 as 1.50.
		xnlElem.InnerText = Format(decSumTotal, "0.00####")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		' The summed percent is applied to the NJDI pot only, then rounded. A 10000.00 pot at a
		' combined 0.5825 gives 58.25.
		decTaxDue = RenbeTix.Support.cGen.Round((AddupType.DedData(intNJDI).Pot * (decSumTotal / 100)), cEnum.Round.Nearest)

		xnlElem = Document.CreateElement("CombinedTaxDue")
		xnlElem.InnerText = Format(decTaxDue, "0.00")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		'THIS SECTION IS FOR THE DI RATE
		decSumTotal = AddupType.DedData(intFLDI).Rate + AddupType.DedData(intFLDISur).Rate

		xnlElem = Document.CreateElement("DI_Rate")
		xnlElem.InnerText = Format(decSumTotal, "0.00####")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		' DI tax applies the FLDI plus FLDI surcharge rates to the FLDI pot. 8000.00 at 0.14 gives
		' 11.20.
		decTaxDue = RenbeTix.Support.cGen.Round((AddupType.DedData(intFLDI).Pot * (decSumTotal / 100)), cEnum.Round.Nearest)

		xnlElem = Document.CreateElement("DI_TaxDue")
		xnlElem.InnerText = Format(decTaxDue, "0.00")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		'THIS SECTION IS FOR THE FL RATE
		decRate = AddupType.DedData(intFLWSF).Rate

		xnlElem = Document.CreateElement("FL_Rate")
		xnlElem.InnerText = Format(decRate, "0.00####")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		' FL tax applies the single FLWSF rate to its own pot.
		decTaxDue = RenbeTix.Support.cGen.Round((AddupType.DedData(intFLWSF).Pot * (decRate / 100)), cEnum.Round.Nearest)

		xnlElem = Document.CreateElement("FL_TaxDue")
		xnlElem.InnerText = Format(decTaxDue, "0.00")
		Document.SelectSingleNode("//UIData").AppendChild(xnlElem)

		'********** START NJDI DATA ************

		'Add WH section of form
		Document.DocumentElement.AppendChild(m927WH())

		'Create base NJ927 Page
		xnlElem = Document.CreateElement("NJ927")

		'Add total Liability
		decSumTotal = CDec(Document.SelectSingleNode("//UIData/CombinedTaxDue").InnerText) + _
					  CDec(Document.SelectSingleNode("//UIData/DI_TaxDue").InnerText) + _
					  CDec(Document.SelectSingleNode("//UIData/FL_TaxDue").InnerText) + _
					  CDec(Document.SelectSingleNode("//WHData/Total").InnerText)

		' The liability was summed from the text just written under UIData and WHData, so it adds
		' the already rounded two-decimal amounts. WHData had to be appended first.
		xnlTemp = Document.CreateElement("TotalLiability")
		xnlTemp.InnerText = Format(decSumTotal, "0.00")
		xnlElem.AppendChild(xnlTemp)

		'determine if a payment was made
		cmdTowerCopy = New OleDb.OleDbCommand()
		cmdTowerCopy.Connection = AppState.Company.Connection
		' Deposits are summed for NJ rows with the shown anchor and payment status, where
		' QuarterApply equals MaxRows.
		cmdTowerCopy.CommandText = "SELECT SUM(ApplyAmount) AS Payment FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aCoDpo.Anchor = 3 AND aCoDpo.TaxState = 'NJ' AND aPmt.Status = 1 AND aPmt.QuarterApply = ?"
		cmdTowerCopy.Parameters.Add("@QuarterApply", OleDb.OleDbType.Integer).Value = MaxRows
		If IsDBNull(cmdTowerCopy.ExecuteScalar()) Then
			' SUM returns NULL when no payments match. Nothing is zero for a Decimal, so deposits
			' then show 0.00.
			decPayment = Nothing
		Else
			decPayment = cmdTowerCopy.ExecuteScalar
		End If

		'Add the total payment to XML
		xnlTemp = Document.CreateElement("TotalDeposits")
		xnlTemp.InnerText = Format(decPayment, "0.00")
		xnlElem.AppendChild(xnlTemp)

		'Add an overpayment to the XML
		decOverpayment = decSumTotal - decPayment
		xnlTemp = Document.CreateElement("Overpayment")
		If decOverpayment < 0 Then
			xnlTemp.InnerText = Format(-decOverpayment, "0.00")
		Else
			'Write a zero value to the form because all of the balance goes to the underpayment line
			xnlTemp.InnerText = Format("0.00", "0.00")
		End If
		xnlElem.AppendChild(xnlTemp)

		'Add a Balance total to the XML
		xnlTemp = Document.CreateElement("Balance")
		' A zero difference takes this branch, so an exact payment prints zero on both lines.
		If decOverpayment >= 0 Then
			xnlTemp.InnerText = Format(decOverpayment, "0.00")
		Else
			'Write a zero value to the form because all of the overpayment goes to the overpayment line
			xnlTemp.InnerText = Format("0.00", "0.00")
		End If
		xnlElem.AppendChild(xnlTemp)

		'Add the offset elements to the page
		Document.DocumentElement.AppendChild(xnlElem)

		'Create base UIAdjustments
		xnlElem = Document.CreateElement("UIAdjustments")

		' This element name is spelled exactly as ApplyNjAdjustments selects it. Renaming one
		' without the other makes that lookup return Nothing.
		xnlTemp = Document.CreateElement("DisabiltyPlan")
		xnlTemp.InnerText = "S"
		xnlElem.AppendChild(xnlTemp)

		xnlTemp = Document.CreateElement("PrivatePlanWorkers")
		xnlTemp.InnerText = "0"
		xnlElem.AppendChild(xnlTemp)

		' These values match the second arguments of the ReadSetting calls in ApplyNjAdjustments,
		' which overwrites them at the end of the build.
		xnlTemp = Document.CreateElement("OverpaymentOption")
		xnlTemp.InnerText = "Refund"
		xnlElem.AppendChild(xnlTemp)

		'Add the offset elements to the page
		Document.DocumentElement.AppendChild(xnlElem)

		xnlTemp = Document.CreateElement("IncludeCountry")
		xnlTemp.InnerText = "False"
		' AppendChild moves a node that already has a parent. IncludeCountry and Country therefore
		' end up only under Preparer, not under UIAdjustments.
		xnlElem.AppendChild(xnlTemp)

		Document.SelectSingleNode("//Preparer").AppendChild(xnlTemp)

		xnlTemp = Document.CreateElement("Country")
		xnlTemp.InnerText = ""
		xnlElem.AppendChild(xnlTemp)

		Document.SelectSingleNode("//Preparer").AppendChild(xnlTemp)

		'********** END NJDI DATA ************
		'Set the Total number of pages
		LastPage2 = 1

		'Apply the stored adjustments
		ApplyNjAdjustments()

	End Sub

	'==========================================================================================
	'   Method Name:                Function m927WH
	'
	'   Description:                creates the withholding element with the monthly amounts
	'==========================================================================================
	Private Function m927WH() As XmlElement

		' Indices 0 to 2 are the quarter's months and index 3 is their total.
		Dim adecMonth(3) As Decimal
		Dim xnlElem, xnlTemp As XmlElement

		xnlElem = Document.CreateElement("WHData")

		'Get the withholding data
		adecMonth = mfdecGetSDIWH()

		'Add first month data
		xnlTemp = Document.CreateElement("Month1")
		xnlTemp.InnerText = Format(adecMonth(0), "0.00")
		xnlElem.AppendChild(xnlTemp)

		'Add second month data
		xnlTemp = Document.CreateElement("Month2")
		xnlTemp.InnerText = Format(adecMonth(1), "0.00")
		xnlElem.AppendChild(xnlTemp)

		'Add third month data
		xnlTemp = Document.CreateElement("Month3")
		xnlTemp.InnerText = Format(adecMonth(2), "0.00")
		xnlElem.AppendChild(xnlTemp)

		'Add the total data
		xnlTemp = Document.CreateElement("Total")
		xnlTemp.InnerText = Format(adecMonth(3), "0.00")
		xnlElem.AppendChild(xnlTemp)

		m927WH = xnlElem

	End Function

	'==========================================================================================
	'   Method Name:                Function mfdecGetSDIWH
	'
	'   Description:                returns the withheld amounts of each month of the quarter
	'                               and their total
	'==========================================================================================
	Private Function mfdecGetSDIWH() As Decimal()

		Dim intCount As Integer
		Dim intNJDI, intNJMAL, intNJWF As Integer
		Dim adecTx(3) As Decimal
		Dim cmdTowerCopy As OleDb.OleDbCommand
		Dim dtmFirstDayOfMonth, dtmLastDayOfMonth, dtmDate As Date

		'Get the correct plan codes
		intNJDI = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJDIWH, State2)
		intNJMAL = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJMALWH, State2)
		intNJWF = RenbeTix.Deduction.FindIdByAnchor(cEnum.DedAnchor.DedNJWFWH, State2)

		'Create the command
		cmdTowerCopy = New OleDb.OleDbCommand()
		cmdTowerCopy.Connection = AppState.Company.Connection
		' Month 1 starts on the quarter's first date, and AddMonths steps to months 2 and 3 in the
		' loop.
		dtmFirstDayOfMonth = RenbeTix.Support.cGen.FirstDateOfQuarter(MaxRows)

		'Loop through the three months of the quarter
		For intCount = 0 To 2

			'Get the current date
			dtmDate = dtmFirstDayOfMonth.AddMonths(intCount)

			'Get the last date of the month
			dtmLastDayOfMonth = RenbeTix.Support.cGen.LastDateOfMonth(dtmDate.Month)

			'Create the SQL
			cmdTowerCopy.CommandText = "SELECT SUM(aPyDed.Amount) FROM aPy INNER JOIN aPyDEd on aPy.Id = aPyDed.IdPy WHERE ((aPy.Status = 1) AND (aPy.PayDate BETWEEN ? AND ?)) " _
									 & "AND (aPyDed.IdCoDed = ? OR aPyDed.IdCoDed = ? OR aPyDed.IdCoDed = ?)"
			' The command is reused on every pass, so the previous month's parameters are cleared
			' before the new ones are added.
			cmdTowerCopy.Parameters.Clear()
			' OleDb binds by position and ignores these names, so the order of the Add calls must
			' match the order of the ? marks in the SQL.
			cmdTowerCopy.Parameters.Add("@StartDate", OleDb.OleDbType.Date).Value = dtmDate
			cmdTowerCopy.Parameters.Add("@EndDate", OleDb.OleDbType.Date).Value = dtmLastDayOfMonth
			' Withholding from the NJDI, NJMAL and NJWF deductions is summed into one monthly
			' figure.
			cmdTowerCopy.Parameters.Add("@IdNJDI", OleDb.OleDbType.Integer).Value = intNJDI
			cmdTowerCopy.Parameters.Add("@IdNJMAL", OleDb.OleDbType.Integer).Value = intNJMAL
			cmdTowerCopy.Parameters.Add("@IdNJWF", OleDb.OleDbType.Integer).Value = intNJWF

			'Return zero if the result is null
			If IsDBNull(cmdTowerCopy.ExecuteScalar()) Then
				' A month with no matching payroll yields NULL, and Nothing stores zero in the
				' Decimal slot.
				adecTx(intCount) = Nothing
			Else
				adecTx(intCount) = cmdTowerCopy.ExecuteScalar
			End If

		Next

		' This is the quarter total of the three months, e.g. 100.10 + 200.20 + 300.30 = 600.60.
		adecTx(3) = adecTx(0) + adecTx(1) + adecTx(2)

		mfdecGetSDIWH = adecTx

	End Function

	'==========================================================================================
	'   Method Name:                Sub ApplyNjAdjustments
	'
	'   Description:                Populates the variable report information from the stored settings
	'==========================================================================================
	Public Sub ApplyNjAdjustments()

		'Set the UI data
		Document.SelectSingleNode("//UIAdjustments/DisabiltyPlan").InnerText = ReadSetting("DI Plan", "S")
		' The second arguments match the values BuildNjReport writes before calling this method.
		Document.SelectSingleNode("//UIAdjustments/PrivatePlanWorkers").InnerText = ReadSetting("Private Plan", "0")
		Document.SelectSingleNode("//UIAdjustments/OverpaymentOption").InnerText = ReadSetting("Overpayment", "Refund")

	End Sub

End Class
End Namespace
