Option Strict Off
Option Explicit On

Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Builds the WR-30 worksheet from the company, preparer, contact and period data plus the Syn
''' Code, followed by the employee wage list pages.
''' </summary>
Friend Class NjWageReport
	Inherits WageListReportBase

	'==========================================================================================
	'   Class Name:                 NjWageReport
	'   Extends Class:              WageListReportBase
	'
	'   Description:                Class for Displaying the NJ WR-30 report
	'==========================================================================================
	Private Shared rpName As String = "NJ WR-30 Employer Report of Wages Paid (Worksheet)"
	''' <summary>
	''' Shares the TaxFormsNJ permission with the NJ-927 worksheet.
	''' </summary>
	Private Shared rpPermission As cEnum.UserPermission = cEnum.UserPermission.TaxFormsNJ
	Private Shared rpNameAbbr As String = "RpTX_NJ_WR30"

	'==========================================================================================
	'   Constructor Name:           Sub New
	'
	'   Description:                constructor of the NJ WR-30 report object
	'==========================================================================================
	Public Sub New()

		Identifier2 = cEnum.RpIdentifier.RpTX_NJ_WR30

		ReportTitle = rpName
		State2 = "NJ"
		HelpTopic = rpNameAbbr

		IsForm = False

		AllowPrintOptions = False

		CanChangeLayout = AppState.Session.Permissions.Checked(rpPermission)

		AllowableDates2 = cEnum.RpAllowableDates.DateRangeQuarterYearMonth
		DefaultDates2 = cEnum.RpDefaultDates.FirstQuarterQuartor

		' Unlike the NJ-927, this report is sorted and not filtered.
		IsFiltered = False

		IsSorted = True

		IncludeWeeks = True

		'Employees per page
		FirstPageEmployeeLimit = 45
		' First and later pages take the same number of employees.
		OtherPageEmployeeLimit = 45

		'Initialize the printer object for this report
		ApplyPrinterSettings(True, False, "**", 0)

	End Sub

	'==========================================================================================
	'   Method Name:                Function GetWrReportTitle
	'
	'   Description:                returns the public name of the report object
	'==========================================================================================
	Public Shared Function GetWrReportTitle() As String

		'Return the display name of the report
		GetWrReportTitle = rpName

	End Function

	'==========================================================================================
	'   Method Name:                Function HasWrPermission
	'
	'   Description:                returns the permission setting of the form
	'==========================================================================================
	Public Shared Function HasWrPermission() As Boolean

		'Return the specified permission value
		HasWrPermission = AppState.Session.Permissions.Checked(rpPermission)

	End Function

	'==========================================================================================
	'   Method Name:                Function GetWrReportCode
	'
	'   Description:                returns the nickname of the report object
	'==========================================================================================
	Public Shared Function GetWrReportCode() As String

		'Return the nickname of the report object
		GetWrReportCode = rpNameAbbr

	End Function

	'==========================================================================================
	'   Method Name:                Sub ShowWrSetup
	'
	'   Description:                Launches the setup window before the report is displayed
	'==========================================================================================
	Public Sub ShowWrSetup()

		'   Launch report setup window
		If PromptDates("") = DialogResult.OK Then

			Dim frmRxTX_XX_SetupInst As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

			'Launch report setup window
			frmRxTX_XX_SetupInst.ShowDialog()
			frmRxTX_XX_SetupInst.Dispose()

		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub mehCallSetup
	'
	'   Description:                Handles invoking the setup UI from within the Print Preview screen
	'==========================================================================================
	Private Sub mehCallSetup() Handles bf_Display.ClickSetup

		Dim frmRxTX_XX_SetupInst As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

		' Only an OK result refreshes the display. A cancel leaves the built document unchanged.
		If frmRxTX_XX_SetupInst.ShowDialog() = DialogResult.OK Then

			'   Update the form interface
			FinishWrReport()

			ShowDisplayWindow(False)

		End If
		frmRxTX_XX_SetupInst.Dispose()

	End Sub

	'==========================================================================================
	'   Method Name:                Sub RunWrReport
	'
	'   Description:                prompts for the report dates and builds the report
	'==========================================================================================
	Public Sub RunWrReport()

		'Check if Permitted to view the reports
		If CanChangeLayout = False Then

			'Terminate the creation of the NJ WR-30 Quarterly report
			ResetReport()

			'Show the display window
			ShowDisplayWindow(True)

			'Exit the method immediately
			Exit Sub

		End If

		'If the Ok command button is clicked
		If PromptDates("") = DialogResult.OK Then

			'Build the report data
			BuildWrReport()

			'Show the display window
			ShowDisplayWindow(True)

		Else

			'Pop the form from the stack
			AppState.Session.FormStack.Pop()

		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub RunWrReportForPeriod
	'
	'   Description:                builds the report for the given period and printer
	'==========================================================================================
	Public Sub RunWrReportForPeriod(ByVal dtmStart As Date, ByVal dtmEnd As Date, ByVal strNotes As String, ByVal prtPrinter As System.Drawing.Printing.PrinterSettings, ByVal blnLaunchPreview As Boolean)

		'Check if Permitted to view the reports
		If CanChangeLayout = False Then

			'Terminate the creation of the NJ WR-30 Quarterly report
			ResetReport()

		Else

			'Set the dates and the printer
			SetDatesAndPrinter(dtmStart, dtmEnd, strNotes, prtPrinter)

			'Build the report data
			BuildWrReport()

		End If

		'Generate the report
		If blnLaunchPreview Then
			' The preview flag chooses SaveReport, otherwise PrintReport. This runs after either
			' branch above, including after a reset.
			SaveReport()
		Else
			PrintReport()
		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub BuildWrReport
	'
	'   Description:                builds the report data with the employee wage list
	'==========================================================================================
	Public Sub BuildWrReport()

		'Create the report data element
		Dim xnlWR30 As XmlElement

		'The company element of the report data
		Dim xnlReportData As XmlNode

		'Initialize the totals for the necessary deductions
		AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

		'Get the report data
		LoadEmployees()
		BuildReportXml()
		AddTaxStateElement()
		WriteLayoutXml()
		AppendCompanyElement()
		AppendPreparerElement()
		AppendSignatoryElement()
		AddReportPeriod()
		' Of the two NJ reports, only this one adds the contact element.
		AppendContactElement()
		AddEmployeeCounts()
		AddUiData()

		'Create the syn code element
		xnlWR30 = Document.CreateElement("SynCode")

		' Reads the Syn Code from company settings under "State Additional NJ", passing "000000"
		' as the third argument.
		xnlWR30.InnerText = AppState.Company.SqlGet("State Additional NJ", "Syn Code", "000000")

		' The Company element from AppendCompanyElement must already exist here. Otherwise
		' SelectSingleNode returns Nothing and the append fails.
		xnlReportData = Document.SelectSingleNode("//Company")

		'Add the WR-30 syncode element
		xnlReportData.AppendChild(xnlWR30)

		'Add the employee wage list pages
		WriteWageListPages(1)

		' Reads //WageList/LastPage, so this must follow WriteWageListPages. CInt fails if that
		' text is missing or not a number.
		LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

		'   Finish the form
		FinishWrReport()

	End Sub

	'==========================================================================================
	'   Method Name:                Sub FinishWrReport
	'
	'   Description:                updates the user interface with the stored report settings
	'==========================================================================================
	Public Sub FinishWrReport()

	End Sub

End Class
End Namespace
