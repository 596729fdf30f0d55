Option Strict Off
Option Explicit On

Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Builds the NM ES903A form: output settings, company and period data, a primary page 1, then the
''' employee wage list pages.
''' </summary>
Friend Class NmWageContributionReport
	Inherits WageListReportBase

	'==========================================================================================
	'   Class Name:                 NmWageContributionReport
	'   Extends Class:              WageListReportBase
	'
	'   Description:                Management of the ES903 report
	'==========================================================================================
	Private Shared rpName As String = "NM ES903A Employer's Quarterly Wage and Contribution Report"
	Private Shared rpPermission As cEnum.UserPermission = cEnum.UserPermission.TaxFormsNM
	Private Shared rpNameAbbr As String = "RpTX_NM_ES903"

	'==========================================================================================
	'   Constructor Name:           Sub New
	'
	'   Description:                constructor of the NM ES903 report object
	'==========================================================================================
	Public Sub New()

		Identifier2 = cEnum.RpIdentifier.RpTX_NM_ES903

		ReportTitle = rpName
		State2 = "NM"
		HelpTopic = rpNameAbbr

		' Unlike the two NJ worksheets, this report is marked as a form.
		IsForm = True

		CanChangeLayout = AppState.Session.Permissions.Checked(rpPermission)

		AllowableDates2 = cEnum.RpAllowableDates.DateRangeQuarterYearMonth
		DefaultDates2 = cEnum.RpDefaultDates.FirstQuarterQuartor

		IsFiltered = True

		IsSorted = True

		IsBusy = True

		'Employees per page
		FirstPageEmployeeLimit = 10
		' The first page takes fewer employees (10) than each later page (20).
		OtherPageEmployeeLimit = 20

		IncludeOfficer = True

		'   Initialize the printer object for this report
		ApplyPrinterSettings(True, False, "**", 0)

	End Sub

	'==========================================================================================
	'   Method Name:                Function GetNmReportTitle
	'
	'   Description:                returns the public name of the report object
	'==========================================================================================
	Public Shared Function GetNmReportTitle() As String

		'Return the display name of the report
		GetNmReportTitle = rpName

	End Function

	'==========================================================================================
	'   Method Name:                Function HasNmPermission
	'
	'   Description:                returns the permission setting of the form
	'==========================================================================================
	Public Shared Function HasNmPermission() As Boolean

		'Return the specified permission value
		HasNmPermission = AppState.Session.Permissions.Checked(rpPermission)

	End Function

	'==========================================================================================
	'   Method Name:                Function GetNmReportCode
	'
	'   Description:                returns the nickname of the report object
	'==========================================================================================
	Public Shared Function GetNmReportCode() As String

		'Return the nickname of the report object
		GetNmReportCode = rpNameAbbr

	End Function

	'==========================================================================================
	'   Method Name:                Sub ShowNmSetup
	'
	'   Description:                Launches the setup window before the report is displayed
	'==========================================================================================
	Public Sub ShowNmSetup()

		'   Launch the report setup window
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

			'Update the form interface
			FinishNmReport()

			ShowDisplayWindow(False)

		End If
		frmRxTX_XX_SetupInst.Dispose()

	End Sub

	'==========================================================================================
	'   Method Name:                Sub RunNmReport
	'
	'   Description:                prompts for the report dates and builds the report
	'==========================================================================================
	Public Sub RunNmReport()

		'CHECK to see if Permitted
		If CanChangeLayout = False Then

			'Terminate the NM ES9-03-A Quarterly report
			ResetReport()

			'Show the display window
			ShowDisplayWindow(True)

			'Exit the method immediately
			Exit Sub

		End If

		'If the Ok command button is clicked
		If PromptDates("") = DialogResult.OK Then

			'Build the report data
			BuildNmReport()

			'Show the display window
			ShowDisplayWindow(True)

		Else

			'Pop the form from the stack
			AppState.Session.FormStack.Pop()

		End If

	End Sub

	'==========================================================================================
	'   Method Name:                Sub RunNmReportForPeriod
	'
	'   Description:                builds the report for the given period and printer
	'==========================================================================================
	Public Sub RunNmReportForPeriod(ByVal dtmStart As Date, ByVal dtmEnd As Date, ByVal strNotes As String, ByVal prtPrinter As System.Drawing.Printing.PrinterSettings, ByVal blnLaunchPreview As Boolean)

		'CHECK to see if Permitted
		If CanChangeLayout = False Then

			'Terminate the NM ES9-03-A Quarterly report
			ResetReport()

		Else

			'Set the dates and the printer
			SetDatesAndPrinter(dtmStart, dtmEnd, strNotes, prtPrinter)

			'Build the report data
			BuildNmReport()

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
	'   Method Name:                Sub BuildNmReport
	'
	'   Description:                builds the report data with the employee wage list
	'==========================================================================================
	Public Sub BuildNmReport()

		'Change the cursor to an hourglass
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'Initialize the totals for the necessary deductions
		AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

		LoadEmployees()
		' The output settings below are appended to the document root, so BuildReportXml must run
		' first.
		BuildReportXml()

		'Set the Output options
		Dim xnlData As XmlElement

		' Written here directly instead of through AddOutputTypes, with a single plain-paper
		' output entry.
		xnlData = Document.CreateElement("OutputTypes")

		Dim xnlOutput As XmlElement

		'Create the output for the tax form
		xnlOutput = Document.CreateElement("Output")
		xnlOutput.SetAttribute("Type", "1")
		xnlOutput.SetAttribute("Tabs", "111")
		xnlOutput.SetAttribute("FormsPerPage", "1")
		xnlOutput.InnerText = "Generate and fill-in the form on plain-paper"
		xnlData.AppendChild(xnlOutput)
		Document.DocumentElement.AppendChild(xnlData)

		xnlData = Document.CreateElement("OutputOptions")
		'Output Options: True/False Show_DataOffsets, Show_FormOffsets, Show_Shading
		Dim xnlOutputOption As XmlElement
		xnlOutputOption = Document.CreateElement("Show_DataOffsets")
		' CStr turns the Boolean into the text "True" or "False".
		xnlOutputOption.InnerText = CStr(True)
		xnlData.AppendChild(xnlOutputOption)
		xnlOutputOption = Document.CreateElement("Show_FormOffsets")
		xnlOutputOption.InnerText = CStr(True)
		xnlData.AppendChild(xnlOutputOption)
		xnlOutputOption = Document.CreateElement("Show_Shading")
		xnlOutputOption.InnerText = CStr(False)
		xnlData.AppendChild(xnlOutputOption)

		' Show_Shading is already a child of this element, so AppendChild only moves it to the
		' end. OutputOptions keeps three children.
		xnlData.AppendChild(xnlOutputOption)
		Document.DocumentElement.AppendChild(xnlData)

		'Get the report data
		AddTaxStateElement()
		' The remaining elements follow OutputTypes and OutputOptions in document order.
		WriteLayoutXml()
		AppendCompanyElement()
		AppendPreparerElement()
		AppendSignatoryElement()
		AddReportPeriod()
		AddEmployeeCounts()
		AddUiData()

		'Declare the variables
		Dim xnlReportData As XmlElement

		'Create the page element
		xnlReportData = Document.CreateElement("Page")

		'Number the page
		xnlReportData.SetAttribute("Number", "1")

		'Add the Page Type
		xnlData = Document.CreateElement("PageType")
		xnlData.InnerText = "Primary"
		xnlReportData.AppendChild(xnlData)
		' Appended before WriteWageListPages so that the primary page precedes the wage list pages
		' in the document.
		Document.DocumentElement.AppendChild(xnlReportData)

		'Add the employee wage list pages
		WriteWageListPages(1)

		'Set the total number of pages
		LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

		'Finish the form
		FinishNmReport()

	End Sub

	'==========================================================================================
	'   Method Name:                Sub FinishNmReport
	'
	'   Description:                Populates the variable report information from the stored settings
	'==========================================================================================
	Public Sub FinishNmReport()

	End Sub

End Class
End Namespace
