' Produces the Illinois UI-3/40 quarterly form as an XML document on top of WageListReportBase.
' Both launch paths end in BuildIllinoisUi340Document. It loads payroll totals and employees, and
' builds the layout along with the company, preparer, signatory, period, count and UI nodes. It
' then appends placeholder nodes, paginates the wage list and calls UpdateAmountDue. The
' placeholders must exist before UpdateAmountDue runs, because that method only overwrites their
' text, so it can run again later on the finished document.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports


Friend Class IllinoisUi340Report
	Inherits WageListReportBase

	Private Shared FormTitle As String = "IL UI-3/40 Employer's Contribution and Wage Report"
	Private Shared FormPermission As UserPermission = UserPermission.rpStateForms
	Private Shared FormCode As String = "RpTX_IL_UI340"

#Region " Report Setup "
	Public Sub New()
		MyBase.New()

		Me.Identifier2 = RpIdentifier.rpTX_IL_UI340
		Me.ReportTitle = FormTitle
		Me.State2 = "IL"
		Me.HelpTopic = FormCode
		Me.IsForm = True
		' The permission is checked once, at construction. RunReport and RunReportWithSettings
		' treat a False value as a disabled report and do not check the permission again.
		Me.CanChangeLayout = AppState.Session2.Permissions.Checked(FormPermission)
		Me.AllowableDates2 = RpAllowableDates.rpQuarterly
		Me.DefaultDates2 = RpDefaultDates.rpThisQuarter
		Me.IsFiltered = True
		Me.IsSorted = True
		Me.IsBusy = True
		' Employee rows per page handed to the base class for wage list pagination: 37 on the
		' first page and 18 on each later page.
		Me.FirstPageEmployeeLimit = 37
		Me.OtherPageEmployeeLimit = 18
		Me.IncludeSuffix = True
		Me.IncludeMonthlyEmployment = True
		Me.IncludeTaxableWages = False
		Me.IncludeExcessWages = False
		Me.IncludeExemptWages = False
		Me.ChangeOrientation = 2
		Me.AllowPreaddressed = False
		'--Call the form initializer
		Me.ApplyPrinterSettings(False, True, "**", 0)
	End Sub
#End Region

#Region " Main Menu "
	Public Shared Function GetIllinoisUi340Title() As String
		Return FormTitle
	End Function
	Public Shared Function HasIllinoisUi340Permission() As Boolean
		'if necessary allow a report to disable itself.
		Return AppState.Session2.Permissions.Checked(FormPermission)
	End Function

	Public Shared Function GetIllinoisUi340ReportCode() As String
		Return FormCode
	End Function

#End Region

#Region " Launch Methods "

	Public Sub ShowSetupDialog()
		Dim f As frmRxTX_XX_Setup
		' The dates are prompted first, and the setup form opens only if that prompt returns OK.
		' The setup form's own result is ignored, because nothing is rebuilt here.
		If Me.PromptDates("") = DialogResult.OK Then
			f = New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
			f.ShowDialog()
			f.Dispose()
		End If
	End Sub
	''' <summary>
	''' Handles the display window's setup button. Only an OK result recomputes the amounts and
	''' redraws the window with ShowDisplayWindow(False). The form is disposed on both paths.
	''' </summary>
	Private Sub Launch_SetupFromDisplay() Handles bf_Display.ClickSetup
		Dim f As frmRxTX_XX_Setup
		f = New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
		If f.ShowDialog = DialogResult.OK Then
			Me.UpdateAmountDue()
			Me.ShowDisplayWindow(False)
		End If
		f.Dispose()
	End Sub

	''' <summary>
	''' Interactive path. A disabled report is reset and shown without being built. Otherwise the
	''' document is built only when the date prompt returns OK. A cancel pops the session form stack
	''' instead of showing anything.
	''' </summary>
	Public Sub RunReport()
		If Me.CanChangeLayout = False Then
			'--The report is disabled so exit immediately.
			Me.ResetReport()
			Me.ShowDisplayWindow(True)
		Else
			If Me.PromptDates("") = DialogResult.OK Then
				Me.BuildIllinoisUi340Document()
				Me.ShowDisplayWindow(True)
			Else
				'--The user canceled the dialog box.
				AppState.Session2.FormStack.Pop()
			End If
		End If
	End Sub

	''' <summary>
	''' Non-interactive path, with the dates and printer supplied by the caller. The save or print
	''' step sits outside the If, so a disabled report still reaches SaveReport (p_showViewer True)
	''' or PrintReport (False) after ResetReport.
	''' </summary>
	Public Sub RunReportWithSettings(ByVal p_startDate As Date, ByVal p_endDate As Date, ByVal p_extraInfo As String, ByVal p_printerSettings As Printing.PrinterSettings, ByVal p_showViewer As Boolean)
		If Me.CanChangeLayout = False Then
			'-- Disabled report.  Exit immediately
			Me.ResetReport()
		Else
			Me.SetDatesAndPrinter(p_startDate, p_endDate, p_extraInfo, p_printerSettings)
			Me.BuildIllinoisUi340Document()
		End If

		If p_showViewer Then
			Me.SaveReport()
		Else
			Me.PrintReport()
		End If
	End Sub
#End Region

#Region " Load state "
	''' <summary>
	''' Call order matters here. AddupType and the employees are loaded before the XML is built. The
	''' Company and UIData nodes must exist before the placeholders below are appended to them.
	''' </summary>
	Public Sub BuildIllinoisUi340Document()

		Cursor.Current = Cursors.WaitCursor

		Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
		Me.LoadEmployees()
		Me.BuildReportXml()
		Me.AddTaxStateElement()
		Me.WriteLayoutXml()
		Me.LoadState_ExtraInit(True, True, False)

		Me.AppendCompanyElement()
		Me.AppendPreparerElement()
		Me.AppendSignatoryElement()


		Me.AddReportPeriod()
		Me.AddEmployeeCounts()
		Me.AddUiData()

		'-- Create the default UI_ElementsOffsetText elements
		Dim nodOffsets As Xml.XmlElement

		' These start as empty placeholders under Company. UpdateAmountDue fills them each time it
		' runs.
		nodOffsets = Me.Document.CreateElement("PlantCode")
		nodOffsets.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("DocumentControlNumber")
		nodOffsets.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodOffsets)

		'--For this report the two fields values are taken from the amounts re-entered by the user on
		'  Screen 1.  Therefore, it's not possible to have pre-filled values on a second screen
		'  if the same values are required on screens 3, 4, 5 or 6.  Since I prefer a high level of
		'  pre-fill these values are hard coded to 0.00 here. That seems to be the best compromise.
		'--Create and initialize the two fields required for screen 2 for later values transfer functions
		nodOffsets = Me.Document.CreateElement("UI_Interest")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Penalty")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Underpayment")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Overpayment")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_AmountDue")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)


		'--Adjust a few numeric values that are not 100% date/quarter independent
		Me.WriteWageListPages(1)

		' This is read only after WriteWageListPages(1) has run. A non-numeric value makes CInt
		' throw.
		Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

		'-- Take funds from Screen 1 to Screen 2
		Me.UpdateAmountDue()

	End Sub

	''' <summary>
	''' The total is recomputed from UI_TaxDue on each call, not from the previous UI_AmountDue, so
	''' repeated calls do not stack adjustments. Interest, penalty and underpayment are added and
	''' overpayment is subtracted. For example, a tax due of 500.00 with 10.00, 5.00, 2.50 and 20.00
	''' gives 497.50. Each setting defaults to 0.00, and a non-numeric setting makes CDec throw.
	''' </summary>
	Public Sub UpdateAmountDue()
		Dim TaxDue As Decimal
		Dim Item As Decimal

		'-- Adjust taxes due if Interest or penalty
		TaxDue = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

		Item = CDec(Me.ReadSetting("Interest", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Penalty", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Underpayment", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_Underpayment").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Overpayment", "0.00"))
		TaxDue = TaxDue - Item
		Me.Document.SelectSingleNode("//UIData/UI_Overpayment").InnerText = Format(Item, "0.00")

		Me.Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(TaxDue, "0.00")

		' The plant code comes from the company's State Additional IL settings, trimmed. The
		' document control number comes from this report's own settings.
		Me.Document.SelectSingleNode("//Company/PlantCode").InnerText = AppState.Session2.CompanyFormats.GetSetting("State Additional IL", "Plant", "").Trim()

		Me.Document.SelectSingleNode("//Company/DocumentControlNumber").InnerText = Me.ReadSetting("Document Control Number", "")

	End Sub

	''' <summary>
	''' Appends two nodes to the root. OutputTypes holds two Output choices: type 1 for plain paper
	''' and type 2 for an existing form, both at one form per page. OutputOptions holds the three
	''' flags, written by CStr as True or False.
	''' </summary>
	Private Sub LoadState_ExtraInit(ByVal Show_DataOffsets As Boolean, ByVal Show_FormOffsets As Boolean, ByVal Show_Shading As Boolean)
		Dim nodOutputTypes As Xml.XmlElement
		Dim nodType As Xml.XmlElement
		Dim nodOption As Xml.XmlElement

		nodOutputTypes = Me.Document.CreateElement("OutputTypes")

		'--Note this process assumes that ALL child nodes of the "OutputTypes" node are required.
		nodType = Me.Document.CreateElement("Output")
		nodType.SetAttribute("Type", "1")
		nodType.SetAttribute("Tabs", "111")
		nodType.SetAttribute("FormsPerPage", "1")
		nodType.InnerText = "Generate and fill-in the form on plain paper."
		nodOutputTypes.AppendChild(nodType)

		nodType = Me.Document.CreateElement("Output")
		nodType.SetAttribute("Type", "2")
		nodType.SetAttribute("Tabs", "111")
		nodType.SetAttribute("FormsPerPage", "1")
		nodType.InnerText = "Fill-in the data on an existing form."
		nodOutputTypes.AppendChild(nodType)

		Me.Document.DocumentElement.AppendChild(nodOutputTypes)

		nodOutputTypes = Me.Document.CreateElement("OutputOptions")

		nodOption = Me.Document.CreateElement("Show_DataOffsets")
		nodOption.InnerText = CStr(Show_DataOffsets)
		nodOutputTypes.AppendChild(nodOption)

		nodOption = Me.Document.CreateElement("Show_FormOffsets")
		nodOption.InnerText = CStr(Show_FormOffsets)
		nodOutputTypes.AppendChild(nodOption)

		nodOption = Me.Document.CreateElement("Show_Shading")
		nodOption.InnerText = CStr(Show_Shading)
		nodOutputTypes.AppendChild(nodOption)

		nodOutputTypes.AppendChild(nodOption)
		Me.Document.DocumentElement.AppendChild(nodOutputTypes)

	End Sub
#End Region

End Class
End Namespace
