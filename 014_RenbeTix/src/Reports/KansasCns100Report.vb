' Produces the Kansas CNS 100/101 quarterly wage report and tax return as an XML document on
' WageListReportBase. RunReport and RunReportWithSettings both call BuildKansasCns100Document. It
' loads payroll totals and employees, then adds the output choices, layout, company, preparer,
' signatory, period, counts and UI data. It also seeds six adjustment and total nodes at 0.00,
' adds a primary page node and paginates the wage list before calling UpdateTotals. UpdateTotals
' also reruns when the setup dialog returns OK.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum


Namespace Reports
Friend Class KansasCns100Report
	Inherits WageListReportBase

	Private Shared FormTitle As String = "KS CNS 100/101 Quarterly Wage Report and Unemployment Tax Return"
	Private Shared FormPermission As UserPermission = UserPermission.rpStateForms
	Private Shared FormCode As String = "RpTX_KS_CNS100"

#Region " Report Setup "

	Public Sub New()
		MyBase.New()

		Me.Identifier2 = RpIdentifier.rpTX_KS_CNS100
		Me.ReportTitle = FormTitle
		Me.State2 = "KS"
		Me.HelpTopic = FormCode
		Me.IsForm = True
		Me.CanChangeLayout = AppState.Session2.Permissions.Checked(FormPermission)
		Me.AllowableDates2 = RpAllowableDates.rpQuarterly
		Me.DefaultDates2 = RpDefaultDates.rpThisQuarter

		Me.IsFiltered = True
		Me.IsSorted = True
		Me.IsBusy = True
		' Wage list capacity: 14 employees on the first page and 20 on each later page. Unlike the
		' UI-3/40 setup, the taxable and excess wage flags are switched on here.
		Me.FirstPageEmployeeLimit = 14
		Me.OtherPageEmployeeLimit = 20
		Me.IncludeMonthlyEmployment = True
		Me.IncludeTaxableWages = True
		Me.IncludeExcessWages = True

		Me.ApplyPrinterSettings(True, False, "**", 0)
	End Sub
#End Region

#Region " Main Menu "
	Public Shared Function GetKansasCns100Title() As String
		Return FormTitle
	End Function

	Public Shared Function HasKansasCns100Permission() As Boolean
		Return AppState.Session2.Permissions.Checked(FormPermission)
	End Function

	Public Shared Function GetKansasCns100ReportCode() As String
		Return FormCode
	End Function
#End Region

#Region " Launch methods "

	Public Sub ShowSetupDialog()
		Dim f As frmRxTX_XX_Setup
		If Me.PromptDates("") = DialogResult.OK Then
			f = New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
			f.ShowDialog()
			f.Dispose()
		End If
	End Sub
	''' <summary>
	''' Only an OK result reruns UpdateTotals and redraws the window. The document must already be
	''' built, because UpdateTotals writes into nodes created during the build.
	''' </summary>
	Private Sub Launch_SetupFromDisplay() Handles bf_Display.ClickSetup
		Dim f As frmRxTX_XX_Setup

		f = New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
		If f.ShowDialog = DialogResult.OK Then
			Me.UpdateTotals()
			Me.ShowDisplayWindow(False)
		End If
		f.Dispose()
	End Sub

	Public Sub RunReport()
		If Me.CanChangeLayout = False Then
			'-- Disabled report.  Exit immediately
			Me.ResetReport()
			Me.ShowDisplayWindow(True)
		Else
			' The document is built only after the date prompt returns OK. A cancel pops the
			' session form stack and nothing is shown.
			If Me.PromptDates("") = DialogResult.OK Then
				Me.BuildKansasCns100Document()
				Me.ShowDisplayWindow(True)
			Else
				'-- User pushed Cancel
				AppState.Session2.FormStack.Pop()
			End If
		End If
	End Sub

	''' <summary>
	''' Save or print runs in both branches, so even a disabled report reaches SaveReport
	''' (p_showViewer True) or PrintReport (False) after ResetReport.
	''' </summary>
	Public Sub RunReportWithSettings(ByVal p_startDate As Date, ByVal p_endDate As Date, ByVal p_extraInfo As String, _
			ByVal p_printerSettings As Printing.PrinterSettings, ByVal p_showViewer As Boolean)

		If Me.CanChangeLayout = False Then
			'-- Disabled report.  Exit immediately
			Me.ResetReport()
		Else
			Me.SetDatesAndPrinter(p_startDate, p_endDate, p_extraInfo, p_printerSettings)
			Me.BuildKansasCns100Document()
		End If

		If p_showViewer Then
			Me.SaveReport()
		Else
			Me.PrintReport()
		End If
	End Sub
#End Region

#Region " Load state "

	Public Sub BuildKansasCns100Document()
		Cursor.Current = Cursors.WaitCursor
		Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
		Me.LoadEmployees()

		Me.BuildReportXml()
		' The output type and option nodes come from the base class here, with data and form
		' offsets shown and shading off.
		Me.AddOutputTypes(True, True, False)
		Me.AddTaxStateElement()
		Me.WriteLayoutXml()
		Me.AppendCompanyElement()
		Me.AppendPreparerElement()
		Me.AppendSignatoryElement()
		Me.AddReportPeriod()
		Me.AddEmployeeCounts()
		Me.AddUiData()

		'--For this report the two fields are taken from the amounts re-entered by the user on
		'  Screen 1.  Therefore, it's not possible to have pre-filled values on a second screen
		'  if the same values are required on screens 3, 4, 5 or 6.  Since I prefer a high level of
		'  pre-fill these values are hard coded to 0.00 here. That seems to be the best compromise.
		'--Create and initialize the two fields required for screen 2 for later values transfer functions
		Dim nodOffsets As Xml.XmlElement

		' These six nodes must exist before UpdateTotals runs, because it sets their text by path
		' and would fail on a missing node.
		nodOffsets = Me.Document.CreateElement("UI_SUTA_Amount")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Penalty")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Interest")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Overpayment")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_PriorAmount")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_TotalAmountDue")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		' A page 1 node typed Primary is added to the root before the wage list pages are written.
		Dim nodPage As Xml.XmlElement = Me.Document.CreateElement("Page")
		nodPage.SetAttribute("Number", "1")
		nodOffsets = Me.Document.CreateElement("PageType")
		nodOffsets.InnerText = "Primary"
		nodPage.AppendChild(nodOffsets)
		Me.Document.DocumentElement.AppendChild(nodPage)

		'-- Adjust a few numeric values that are not 100% date/quarter independent
		Me.WriteWageListPages(1)

		' This is read only after WriteWageListPages(1) has run. A non-numeric value makes CInt
		' throw.
		Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

		Me.UpdateTotals()

	End Sub

	''' <summary>
	''' The total restarts from UI_TaxDue on each call, so rerunning it after the setup dialog does
	''' not accumulate. SUTA, penalty, interest and prior amount are added, and overpayment is
	''' subtracted. For example, a tax due of 300.00 with SUTA 0.00, penalty 25.00, interest 4.00,
	''' overpayment 50.00 and prior amount 10.00 gives 289.00. Each setting defaults to 0.00 and is
	''' written back with two decimals. A non-numeric setting makes CDec throw.
	''' </summary>
	Public Sub UpdateTotals()
		Dim TaxDue As Decimal
		Dim Item As Decimal

		'-- Adjust taxes due if Interest or penalty
		TaxDue = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

		Item = CDec(Me.ReadSetting("SUTA", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_SUTA_Amount").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Penalty", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Interest", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Overpayment", "0.00"))
		TaxDue = TaxDue - Item
		Me.Document.SelectSingleNode("//UIData/UI_Overpayment").InnerText = Format(Item, "0.00")
		Item = CDec(Me.ReadSetting("Prior Amount", "0.00"))
		TaxDue = TaxDue + Item
		Me.Document.SelectSingleNode("//UIData/UI_PriorAmount").InnerText = Format(Item, "0.00")

		Me.Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(TaxDue, "0.00")

	End Sub
#End Region

End Class
End Namespace
