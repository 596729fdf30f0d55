' Two state payroll-tax form reports, one for Iowa and one for Idaho, each built on
' WageListReportBase. The constructor sets the state, the date choices, the employees per wage
' page and the printer options on the base class. RunReport and GenerateReport either reset the
' report when the user lacks layout permission, or set the dates and call the class's build
' method. The build method totals payroll for the period, loads employees, builds the base XML,
' then appends output options, company and signatory data, UI figures, additional data, the first
' page and the wage-list pages. UpdateTotals runs last and is rerun after the setup form; it only
' overwrites nodes the build already created, so it depends on a prior build.
Namespace Reports
	''' <summary>
	''' Iowa IWD 65-5300 employer contribution and payroll report.
	''' </summary>
	Friend Class IaEmployerContributionReport : Inherits WageListReportBase
    Private mid As Boolean ' allow output to file; nothing reads it yet
		''' <summary>
		''' These shared values let the shared getters below return the title, report name and
		''' permission check without creating an instance.
		''' </summary>
		Private Shared FormTitle As String = "IA IWD 65-5300 Employer's Contribution and Payroll Report", _
			FormPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.StateTaxForms, _
			ReportName As String = "RpTX_IA_655300"
		''' <summary>
		''' Page count for paper output, saved by BuildReportXml17 so that UpdateTotals can restore
		''' LastPage2 after another media type has set it to 3.
		''' </summary>
		Private PaperLastPage As Integer

		' ====================================================
		' Basic report data
		' ====================================================
		Public Sub New()
			MyBase.New()
			' Identifier2 is also handed to the setup form in ShowSetup and Display_ClickSetup.
			Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpTX_IA_655300

			' Name will appear in the Reports menu
			ReportTitle = FormTitle
			' State
			State2 = "IA"
			HelpTopic = ReportName
			IsForm = True
			mid = True
			' CanChangeLayout decides the path in RunReport and GenerateReport: without the
			' permission they call ResetReport and never build report data.
			CanChangeLayout = AppState.Session.Permissions.Checked(FormPermission)

			AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.MonthlyAndQuarterly
			DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.Monthly

			IsFiltered = True
			IsSorted = True
			IsBusy = True

			' Seventeen employees per wage-list page, the same limit on the first page and on
			' later ones.
			FirstPageEmployeeLimit = 17
			OtherPageEmployeeLimit = 17

			' These Include flags are set on the base class here; the Idaho report below sets none
			' of them.
			IncludeMonthlyEmployment = True

			IncludeWeeks = True
			IncludeTaxableWages = True
			IncludeExcessWages = True

			Me.ApplyPrinterSettings(True, False, "**", 0)
		End Sub

		Public Shared Function GetFormTitle() As String
			Return FormTitle
		End Function

		Public Shared Function HasFormPermission() As Boolean
			Return AppState.Session.Permissions.Checked(FormPermission)
		End Function

		Public Shared Function GetReportName() As String
			Return ReportName
		End Function

		''' <summary>
		''' Asks for the dates, then opens the setup form.
		''' </summary>
		Public Sub ShowSetup()
			' Cancelling the date prompt skips the setup form entirely.
			If Me.PromptDates("") = System.Windows.Forms.DialogResult.OK Then
				' Show setup form
				Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
				setupForm.ShowDialog()
				' A form shown with ShowDialog is not disposed when it closes, so it is disposed
				' explicitly.
				setupForm.Dispose()
			End If
		End Sub

		''' <summary>
		''' Opens the setup form from the display window and refreshes the totals.
		''' </summary>
		Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
			' Show setup form
			Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
			' Only OK refreshes the display, and only UpdateTotals reruns; wage figures are not
			' rebuilt, so setup changes reach the totals and additional data only.
			If setupForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
				UpdateTotals()
				Me.ShowDisplayWindow(False)
			End If
			setupForm.Dispose()
		End Sub

		''' <summary>
		''' Asks for the dates, builds the report data and shows it.
		''' </summary>
		Public Sub RunReport()
			' Without layout permission the report is reset and shown with no date prompt.
			If Not CanChangeLayout Then
				ResetReport()
				Me.ShowDisplayWindow(True)
				Return
			End If
			If Me.PromptDates("") = System.Windows.Forms.DialogResult.OK Then
				BuildReportXml17()
				Me.ShowDisplayWindow(True)
			Else
				' Cancelling the date prompt pops the session form stack instead of showing the
				' display window.
				AppState.Session.FormStack.Pop()
			End If
		End Sub

		''' <summary>
		''' Non-interactive path using the given dates and printer; saveOnly chooses SaveReport over
		''' PrintReport. Without layout permission the reset report is still saved or printed.
		''' </summary>
		Public Sub GenerateReport(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal printerName As String, ByVal printerSettings As System.Drawing.Printing.PrinterSettings, ByVal saveOnly As Boolean)
			If Not CanChangeLayout Then
				ResetReport()
			Else
				Me.SetDatesAndPrinter(dateStart, dateEnd, printerName, printerSettings)
				BuildReportXml17()
			End If
			If saveOnly Then
				SaveReport()
			Else
				PrintReport()
			End If
		End Sub

		''' <summary>
		''' Build order matters: the payroll addup and employee list must exist before
		''' BuildReportXml, and AddUiData must run before the UI nodes below, because they read
		''' UI_Rate and are appended under UIData.
		''' </summary>
		Public Sub BuildReportXml17()
			' Show hourglass cursor.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			' Analyze report data into appropriate xml format.
			AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

			LoadEmployees()

			BuildReportXml()

			' Create the xml OutputTypes node and its sub-nodes.
			Dim listNode As System.Xml.XmlElement = Document.CreateElement("OutputTypes")

			' One plain-paper output type is offered, one form per page.
			Dim itemNode As System.Xml.XmlElement = Document.CreateElement("Output")
			itemNode.SetAttribute("Type", "1")
			itemNode.SetAttribute("Tabs", "111")
			itemNode.SetAttribute("FormsPerPage", "1")
			itemNode.InnerText = "Generate and fill-in the form on plain-paper"
			listNode.AppendChild(itemNode)

			Document.DocumentElement.AppendChild(listNode)

			listNode = Document.CreateElement("OutputOptions")
			itemNode = Document.CreateElement("Show_DataOffsets")
			itemNode.InnerText = CStr(True)
			listNode.AppendChild(itemNode)

			itemNode = Document.CreateElement("Show_FormOffsets")
			itemNode.InnerText = CStr(True)
			listNode.AppendChild(itemNode)

			itemNode = Document.CreateElement("Show_Shading")
			itemNode.InnerText = CStr(False)
			listNode.AppendChild(itemNode)

			listNode.AppendChild(itemNode)
			Document.DocumentElement.AppendChild(listNode)

			' These helpers add the state, layout, company, preparer and signatory elements in
			' this order.
			AddTaxStateElement()
			WriteLayoutXml()
			AppendCompanyElement()
			AppendPreparerElement()
			AppendSignatoryElement()
			' Add email address to the signatory data.
			Dim dataNode As System.Xml.XmlElement
			dataNode = Document.CreateElement("Email")
			dataNode.InnerText = AppState.Session.Co.GetSetting("Signatory", "Email", "")
			' This needs the Signatory element created by AppendSignatoryElement; the email comes
			' from the company's Signatory settings, with a blank default.
			Document.SelectSingleNode("//Signatory").AppendChild(dataNode)

			AddReportPeriod()

			AddEmployeeCounts()

			AddUiData()

			Dim uiIndex As Integer, reserveIndex As Integer, surchargeIndex As Integer
			' Index of Iowa's combined UI deduction in AddupType.DedData.
			uiIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.UICombined, "IA")
			' Total wages = subject + exempt
			Dim totalWages As Decimal = Decimal.Add(AddupType.DedData(uiIndex).Subject, AddupType.DedData(uiIndex).Exempt)
			' For example, Subject 80000 plus Exempt 5000 is written as 85000.00.
			dataNode = Document.CreateElement("UI_TotalWages")
			dataNode.InnerText = Format(totalWages, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Reserve and surcharge accounts
			reserveIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.UIDeduction, "IA")
			surchargeIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.UISurcharge, "IA")

			' The total rate starts from the UI_Rate written by AddUiData; the reserve and
			' surcharge rates are added below, so 1.0 + 0.2 + 0.05 gives 1.25.
			Dim totalRate As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText)

			' UI_ReserveRate
			dataNode = Document.CreateElement("UI_ReserveRate")
			totalRate = Decimal.Add(totalRate, AddupType.DedData(reserveIndex).Rate)
			' The "0.00####" format keeps at least two and at most six decimals: 1.5 becomes 1.50
			' and 0.0125 stays 0.0125.
			dataNode.InnerText = Format(AddupType.DedData(reserveIndex).Rate, "0.00####")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' UI_ReserveAmount
			dataNode = Document.CreateElement("UI_ReserveAmount")
			dataNode.InnerText = Format(AddupType.DedData(reserveIndex).Amount, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' UI_SurchargeRate
			dataNode = Document.CreateElement("UI_SurchargeRate")
			totalRate = Decimal.Add(totalRate, AddupType.DedData(surchargeIndex).Rate)
			dataNode.InnerText = Format(AddupType.DedData(surchargeIndex).Rate, "0.00####")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' UI_SurchargeAmount
			dataNode = Document.CreateElement("UI_SurchargeAmount")
			dataNode.InnerText = Format(AddupType.DedData(surchargeIndex).Amount, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' UI_TotalRate
			dataNode = Document.CreateElement("UI_TotalRate")
			' Written only after both the reserve and surcharge rates have been added.
			dataNode.InnerText = Format(totalRate, "0.00####")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' These zero placeholders must exist because UpdateTotals finds them by path and
			' overwrites their text.
			dataNode = Document.CreateElement("UI_Total1")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_Interest")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_Penalty")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_Total2")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_AmountDue")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_CreditDue")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_Total3")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_AmountPaid")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Other data that may be entered in the manager
			dataNode = Document.CreateElement("AdditionalData")

			Dim childNode As System.Xml.XmlElement
			childNode = Document.CreateElement("PaymentMethod")
			childNode.InnerText = ""
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("MediaType")
			childNode.InnerText = ""
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("Worksite")
			childNode.InnerText = ""
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("ExceedsRegular")
			childNode.InnerText = "0.00"
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("EmployeeChangeReasons")
			childNode.InnerText = "000000"
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("PreparerEmail")
			childNode.InnerText = ""
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("DateSubmitted")
			childNode.InnerText = ""
			dataNode.AppendChild(childNode)

			childNode = Document.CreateElement("NACTPCode")
			' The code is fixed and is not replaced by UpdateTotals.
			childNode.InnerText = "1156"
			' NACTP Code
			dataNode.AppendChild(childNode)
			Document.DocumentElement.AppendChild(dataNode)

			' Add xml nodes for the first page.
			itemNode = Document.CreateElement("Page")
			itemNode.SetAttribute("Number", "1")
			listNode = Document.CreateElement("PageType")
			listNode.InnerText = "Primary"
			itemNode.AppendChild(listNode)
			Document.DocumentElement.AppendChild(itemNode)

			Me.WriteWageListPages(2)

			' Find last wage page used
			LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText) + 1
			PaperLastPage = LastPage2

			' Running UpdateTotals here fills the placeholders right away, using whatever settings
			' are already saved.
			UpdateTotals()
		End Sub

		''' <summary>
		''' Total1 = tax due + reserve + surcharge; Total2 = Total1 + interest + penalty; Total3 =
		''' Total2 + amount due − credit due. For example, 500 + 100 + 20 = 620, then 620 + 5 + 10 =
		''' 635, then 635 + 0 − 35 = 600. The amount paid is shown but never enters a total.
		''' </summary>
		Public Sub UpdateTotals()
			Dim amount As Decimal
			Dim total As Decimal
			Dim settingValue As String = ""

			' Total 1
			total = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

			' UI_ReserveAmount
			total = Decimal.Add(total, CDec(Document.SelectSingleNode("//UIData/UI_ReserveAmount").InnerText))

			' UI_SurchargeAmount
			total = Decimal.Add(total, CDec(Document.SelectSingleNode("//UIData/UI_SurchargeAmount").InnerText))

			Document.SelectSingleNode("//UIData/UI_Total1").InnerText = Format(total, "0.00")

			' ReadSetting returns text that CDec converts, so a stored value that is not numeric
			' raises an exception; a missing setting falls back to "0.00".
			amount = CDec(Me.ReadSetting("Interest", "0.00"))
			total = Decimal.Add(total, amount)
			Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(amount, "0.00")

			' Get the penalty override
			amount = CDec(Me.ReadSetting("Penalty", "0.00"))
			total = Decimal.Add(total, amount)
			Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(amount, "0.00")

			' Total 2 = Total 1 + interest + penalty
			Document.SelectSingleNode("//UIData/UI_Total2").InnerText = Format(total, "0.00")

			' AmountDue
			amount = CDec(Me.ReadSetting("AmountDue", "0.00"))
			Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(amount, "0.00")
			total = Decimal.Add(total, amount)

			' Credit due
			amount = CDec(Me.ReadSetting("CreditDue", "0.00"))
			Document.SelectSingleNode("//UIData/UI_CreditDue").InnerText = Format(amount, "0.00")
			' The credit due lowers Total3, while the amount due raises it.
			total = Decimal.Subtract(total, amount)

			' Total 3
			Document.SelectSingleNode("//UIData/UI_Total3").InnerText = Format(total, "0.00")

			' Amount paid
			amount = CDec(Me.ReadSetting("AmountPaid", "0.00"))
			Document.SelectSingleNode("//UIData/UI_AmountPaid").InnerText = Format(amount, "0.00")

			' Other data that may be entered in the manager
			' PaymentMethod
			settingValue = Me.ReadSetting("Payment Method", "")
			Document.SelectSingleNode("//AdditionalData/PaymentMethod").InnerText = settingValue

			' MediaType
			settingValue = Me.ReadSetting("Media Type", "Paper")
			Document.SelectSingleNode("//AdditionalData/MediaType").InnerText = settingValue

			' The media type controls the page count: "Paper" restores the count from the build,
			' and any other value limits output to 3 pages. Because the setup handler reruns this
			' method, a change of media takes effect without a rebuild.
			If settingValue = "Paper" Then
				LastPage2 = Me.PaperLastPage
			Else
				LastPage2 = 3
			End If

			' Worksite
			Document.SelectSingleNode("//AdditionalData/Worksite").InnerText = Me.ReadSetting("County", "")

			' ExceedsRegular
			amount = CDec(Me.ReadSetting("Exceeding", "0.00"))
			Document.SelectSingleNode("//AdditionalData/ExceedsRegular").InnerText = Format(amount, "0.00")

			' EmployeeChangeReasons
			Document.SelectSingleNode("//AdditionalData/EmployeeChangeReasons").InnerText = Me.ReadSetting("Reasons", "000000")

			' PreparerEmail
			Document.SelectSingleNode("//AdditionalData/PreparerEmail").InnerText = Me.ReadSetting("Email", "")

			' DateSubmitted
			settingValue = Me.ReadSetting("Date Submitted", "")
			' Make sure "empty" yields ""
			If settingValue = "1/1/1753" Then settingValue = ""
			' Only a setting that reads exactly "1/1/1753" is blanked; any other date text is
			' written unchanged.
			Document.SelectSingleNode("//AdditionalData/DateSubmitted").InnerText = settingValue
		End Sub

	End Class

	''' <summary>
	''' Idaho TAX020 quarterly unemployment insurance tax report.
	''' </summary>
	Friend Class IdUnemploymentTaxReport : Inherits WageListReportBase

		''' <summary>
		''' As in the Iowa class, these shared values feed the shared getters.
		''' </summary>
		Private Shared FormTitle As String = "ID TAX020 Employer Quarterly Unemployment Insurance Tax Report", _
			FormPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.StateTaxForms, _
			ReportName As String = "RpTX_ID_TAX020"

		Public Sub New()
			MyBase.New()
			Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpTX_ID_TAX020

			' Name will appear in the Reports menu
			ReportTitle = FormTitle
			' State
			State2 = "ID"
			HelpTopic = ReportName
			IsForm = True
			' Form offsets are switched off here, which the Iowa report does not do.
			AllowFormOffsets = False
			CanChangeLayout = AppState.Session.Permissions.Checked(FormPermission)

			AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.MonthlyAndQuarterly
			DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.Monthly

			IsFiltered = True
			IsSorted = True
			IsBusy = True

			' Twenty employees per wage-list page, the same limit on the first page and on later
			' ones.
			FirstPageEmployeeLimit = 20
			OtherPageEmployeeLimit = 20

			Me.ApplyPrinterSettings(True, False, "**", 0)
		End Sub

		Public Shared Function GetFormTitle() As String
			Return FormTitle
		End Function

		Public Shared Function HasFormPermission() As Boolean
			Return AppState.Session.Permissions.Checked(FormPermission)
		End Function

		Public Shared Function GetReportName() As String
			Return ReportName
		End Function

		Public Sub ShowSetup()
			If Me.PromptDates("") = System.Windows.Forms.DialogResult.OK Then
				' show setup form
				Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
				setupForm.ShowDialog()
				setupForm.Dispose()
			End If
		End Sub

		' When called by the display window
		Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
			Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
			' As in the Iowa report, only OK reruns UpdateTotals; the wage data is not rebuilt.
			If setupForm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
				UpdateTotals()
				Me.ShowDisplayWindow(False)
			End If
			setupForm.Dispose()
		End Sub

		Public Sub RunReport()
			If Not CanChangeLayout Then
				ResetReport()
				Me.ShowDisplayWindow(True)
				Return
			End If
			If Me.PromptDates("") = System.Windows.Forms.DialogResult.OK Then
				BuildReportXml18()
				Me.ShowDisplayWindow(True)
			Else
				AppState.Session.FormStack.Pop()
			End If
		End Sub

		''' <summary>
		''' Same flow as the Iowa GenerateReport, but it builds through BuildReportXml18.
		''' </summary>
		Public Sub GenerateReport(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal printerName As String, ByVal printerSettings As System.Drawing.Printing.PrinterSettings, ByVal saveOnly As Boolean)
			If Not CanChangeLayout Then
				ResetReport()
			Else
				Me.SetDatesAndPrinter(dateStart, dateEnd, printerName, printerSettings)
				BuildReportXml18()
			End If
			If saveOnly Then
				SaveReport()
			Else
				PrintReport()
			End If
		End Sub

		''' <summary>
		''' Follows the same order as BuildReportXml17, then adds Idaho's special-assessment and
		''' workforce-development lines and totals that UpdateTotals later reads.
		''' </summary>
		Public Sub BuildReportXml18()
			Dim uiIndex As Integer, arIndex As Integer, wfdIndex As Integer
			Dim arAmount As Decimal, wfdAmount As Decimal
			Dim totalDue As Decimal, totalRate As Decimal
			Dim dataNode As System.Xml.XmlElement

			' Show hourglass cursor.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			' Analyze report data into appropriate xml format.
			AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

			LoadEmployees()

			BuildReportXml()

			Dim listNode As System.Xml.XmlElement = Document.CreateElement("OutputTypes")
			Dim itemNode As System.Xml.XmlElement = Document.CreateElement("Output")
			itemNode.SetAttribute("Type", "1")
			itemNode.SetAttribute("Tabs", "111")
			itemNode.SetAttribute("FormsPerPage", "1")
			itemNode.InnerText = "Generate and fill-in the form on plain-paper"
			listNode.AppendChild(itemNode)
			Document.DocumentElement.AppendChild(listNode)

			listNode = Document.CreateElement("OutputOptions")
			itemNode = Document.CreateElement("Show_DataOffsets")
			itemNode.InnerText = CStr(True)
			listNode.AppendChild(itemNode)

			itemNode = Document.CreateElement("Show_FormOffsets")
			itemNode.InnerText = CStr(True)
			listNode.AppendChild(itemNode)

			itemNode = Document.CreateElement("Show_Shading")
			' Shading is on for this form, whereas the Iowa form writes False.
			itemNode.InnerText = CStr(True)
			listNode.AppendChild(itemNode)

			listNode.AppendChild(itemNode)
			Document.DocumentElement.AppendChild(listNode)

			AddTaxStateElement()
			WriteLayoutXml()
			AppendCompanyElement()
			AppendPreparerElement()
			AppendSignatoryElement()

			AddReportPeriod()

			AddEmployeeCounts()

			AddUiData()

			' Indexes of Idaho's combined UI, special-assessment and workforce-development
			' deductions in AddupType.DedData.
			uiIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.UICombined, "ID")
			arIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.ARF, "ID")
			wfdIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.WFD, "ID")

			' Special assessment
			dataNode = Document.CreateElement("UI_ARWagebase")
			dataNode.InnerText = Format(AddupType.DedData(arIndex).Wagebase, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_ARRate")
			dataNode.InnerText = Format(AddupType.DedData(arIndex).Rate, "0.00####")
			' The amounts are kept in locals so that they can be summed into the total tax due
			' below.
			arAmount = AddupType.DedData(arIndex).Amount
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_ARAmount")
			dataNode.InnerText = Format(arAmount, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Workforce development
			dataNode = Document.CreateElement("UI_WFDWagebase")
			dataNode.InnerText = Format(AddupType.DedData(wfdIndex).Wagebase, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_WFDRate")
			dataNode.InnerText = Format(AddupType.DedData(wfdIndex).Rate, "0.00####")
			wfdAmount = AddupType.DedData(wfdIndex).Amount
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_WFDAmount")
			dataNode.InnerText = Format(wfdAmount, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Total tax rate = UI rate + special assessment rate + workforce development rate
			dataNode = Document.CreateElement("UI_TotalTaxRate")
			' The total rate is read back from the nodes just written, so it adds the formatted
			' rates; 2.5 + 0.03 + 0.03 gives 2.56.
			totalRate = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText)
			totalRate = Decimal.Add(totalRate, CDec(Document.SelectSingleNode("//UIData/UI_ARRate").InnerText))
			totalRate = Decimal.Add(totalRate, CDec(Document.SelectSingleNode("//UIData/UI_WFDRate").InnerText))
			dataNode.InnerText = Format(totalRate, "0.00####")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Total tax due = UI tax due + special assessment + workforce development
			dataNode = Document.CreateElement("UI_TotalTaxDue")
			' For example, UI tax due 400 + special assessment 12 + workforce development 6 =
			' 418.00.
			totalDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
			totalDue = Decimal.Add(totalDue, Decimal.Add(arAmount, wfdAmount))
			dataNode.InnerText = Format(totalDue, "0.00")
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Zero placeholders that UpdateTotals finds by path and overwrites.
			dataNode = Document.CreateElement("UI_Penalty")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_TaxPlusPenalty")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_Balance")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			dataNode = Document.CreateElement("UI_TotalAmountDue")
			dataNode.InnerText = "0.00"
			Document.SelectSingleNode("//UIData").AppendChild(dataNode)

			' Other data that may be entered in the manager
			dataNode = Document.CreateElement("AdditionalData")

			' These start as "False"; after UpdateTotals they hold the raw setting text, whose
			' default is "0".
			itemNode = Document.CreateElement("EFTFiler")
			itemNode.InnerText = "False"
			dataNode.AppendChild(itemNode)

			itemNode = Document.CreateElement("MagMediaFiler")
			itemNode.InnerText = "False"
			dataNode.AppendChild(itemNode)
			Document.DocumentElement.AppendChild(dataNode)

			' Add xml nodes for the first page.
			Dim pageNode As System.Xml.XmlElement
			pageNode = Document.CreateElement("Page")
			pageNode.SetAttribute("Number", "1")
			dataNode = Document.CreateElement("PageType")
			dataNode.InnerText = "Primary"
			pageNode.AppendChild(dataNode)
			Document.DocumentElement.AppendChild(pageNode)

			' Wage-list pages start at 2; afterwards LastPage2 is taken directly from
			' WageList/LastPage, without the extra page the Iowa report adds.
			Me.WriteWageListPages(2)

			' Find last wage page used
			LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

			UpdateTotals()
		End Sub

		''' <summary>
		''' Tax plus penalty = total tax due + penalty, and total amount due = that sum + balance.
		''' For example, 418 + 25 = 443, then 443 + 57 = 500.
		''' </summary>
		Public Sub UpdateTotals()
			Dim amount As Decimal
			Dim total As Decimal

			total = CDec(Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText)

			' Get the penalty override
			amount = CDec(Me.ReadSetting("Penalty", "0.00"))
			total = Decimal.Add(total, amount)
			Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(amount, "0.00")

			' Total tax plus penalty
			Document.SelectSingleNode("//UIData/UI_TaxPlusPenalty").InnerText = Format(total, "0.00")

			' Balance
			amount = CDec(Me.ReadSetting("Balance", "0.00"))
			total = Decimal.Add(total, amount)
			Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(amount, "0.00")

			' Total amount due
			Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(total, "0.00")

			' Other data that may be entered in the manager
			Dim settingValue As String
			' EFTFiler
			settingValue = Me.ReadSetting("EFT", "0")
			' The filer flags are copied as strings without conversion, so any stored text appears
			' unchanged.
			Document.SelectSingleNode("//AdditionalData/EFTFiler").InnerText = settingValue
			' MagMediaFiler
			settingValue = Me.ReadSetting("Mag Media", "0")
			Document.SelectSingleNode("//AdditionalData/MagMediaFiler").InnerText = settingValue
		End Sub
	End Class

End Namespace
