' Three state tax forms are built as XML documents on WageListReportBase: the MA contribution
' return, the MA quarterly wage list and the MD annual withholding reconciliation. In each class,
' Generate or GenerateForRange checks CanChangeLayout and then runs a build method. The build
' method calls the base steps in a fixed order, appends form-specific elements with placeholder
' values, and finishes with a totals method. Each totals method reads values back from the shared
' Document with SelectSingleNode, so it needs the nodes that the build has created. The setup
' dialog handlers rerun those totals on the built document and refresh the display window.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Xml
Imports System.Data.OleDb


Namespace Reports

	''' <summary>
	''' MA Form 1 contribution return. BuildReportXml19 collects UI and workforce training fund data
	''' and seeds UIAdjustments with zeros. ApplyTaxTotals then builds the scan line and rounds the
	''' figures to whole dollars, and MaxRows decides which deferral lines enter the amount due.
	''' </summary>
	Friend Class MaEmployerContributionReport

		Inherits WageListReportBase

#Region " Public " 'Identity 

		Private Shared rpName As String = "MA Form 1 Employer Contribution Report"
		''' <summary>
		''' The same permission guards both HasPermission and CanChangeLayout, and MaWageReport uses
		''' this same value as well.
		''' </summary>
		Private Shared UserPermissions As UserPermission = UserPermission.Tx_MA_Form1
		Private Shared rpSystemName As String = "RpTX_MA_Form1"

		Public Sub New()

			MyBase.New()

			Me.Identifier2 = RpIdentifier.TX_MA_Form1
			Me.ReportTitle = rpName
			Me.State2 = "MA"
			Me.HelpTopic = rpSystemName
			Me.IsForm = True
			' When this is False, Generate and GenerateForRange produce an empty report rather
			' than building data.
			Me.CanChangeLayout = AppState.Session.Permissions.Checked(UserPermissions)
			Me.AllowableDates2 = RpAllowableDates.MonthsQuartersYears
			Me.DefaultDates2 = RpDefaultDates.PrevQuarterAll
			Me.IsBusy = True
			Me.IsFiltered = True
			Me.IncludeMonthlyEmployment = True
			Me.IncludeDateHired = True
			Me.IncludeDateTerminated = True
			Me.IncludeWeeks = True
			Me.RoundUiData = True
			Me.ApplyPrinterSettings(True, False, "**", 0)

		End Sub

		Public Shared Function GetTitle() As String
			Return rpName
		End Function

		Public Shared Function HasPermission() As Boolean
			Return AppState.Session.Permissions.Checked(UserPermissions)
		End Function

		Public Shared Function GetReportCode() As String
			Return rpSystemName
		End Function

#End Region

#Region " Public " 'Static Methods

		''' <summary>
		''' Dates are prompted first, and the setup form opens only on OK. Saved settings are not
		''' applied to the document here; the display handler does that by calling ApplyTaxTotals.
		''' </summary>
		Public Sub ShowSetupDialog()
			If Me.PromptDates("") = DialogResult.OK Then
				' MaxRows goes to the setup form and is later the selector in ApplyTaxTotals, so
				' the form and the totals agree on which deferral lines apply.
				Dim q As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
				q.ShowDialog()
				q.Dispose()
			End If
		End Sub

		''' <summary>
		''' Runs against an already built document. ApplyTaxTotals locates its nodes by XPath, so
		''' BuildReportXml19 must have run first; otherwise SelectSingleNode returns Nothing and
		''' InnerText fails.
		''' </summary>
		Private Sub bf_DisplayClickSetup() Handles bf_Display.ClickSetup
			Dim q As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
			If q.ShowDialog() = DialogResult.OK Then
				Me.ApplyTaxTotals()
				Me.ShowDisplayWindow(False)
			End If
			q.Dispose()
		End Sub
#End Region

#Region " Public " 'Forms Print Methods

		''' <summary>
		''' A cancelled date prompt pops the form stack instead of showing a window, so nothing is
		''' displayed for that request.
		''' </summary>
		Public Sub Generate()
			If Me.CanChangeLayout = False Then
				Me.ResetReport() 'Disabled: Print Empty Report
				Me.ShowDisplayWindow(True)
			Else
				If Me.PromptDates("") = DialogResult.OK Then
					Me.BuildReportXml19()
					Me.ShowDisplayWindow(True)
				Else
					AppState.Session.FormStack.Pop()
				End If
			End If
		End Sub

		''' <summary>
		''' Used for unattended output: the caller supplies the dates and printer. Output happens in
		''' both branches, so a report without permission is still saved or printed empty.
		''' </summary>
		Public Sub GenerateForRange(ByVal xDate1 As Date, ByVal xDate2 As Date, ByVal selectedYear As String, ByVal prtSet As Printing.PrinterSettings, ByVal showPrintDialog As Boolean)
			If Me.CanChangeLayout = False Then
				Me.ResetReport() 'Disabled: Print Empty Report
			Else
				Me.SetDatesAndPrinter(xDate1, xDate2, selectedYear, prtSet)
				Me.BuildReportXml19()
			End If
			If showPrintDialog Then
				Me.SaveReport()
			Else
				Me.PrintReport()
			End If
		End Sub

		''' <summary>
		''' Call order matters. The addup is built first because the WTF elements below read
		''' AddupType.DedData. The //Company and //UIData nodes that are appended to later must
		''' already come from AppendCompanyElement and AddUiData.
		''' </summary>
		Public Sub BuildReportXml19()

			' Totals payroll deductions for the chosen period DateStart2 through DateEnd2.
			AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

			Me.LoadEmployees()
			Me.BuildReportXml()
			Me.AddTaxStateElement()
			Me.WriteLayoutXml()
			Me.AddOutputTypes(True, True, False)
			Me.AppendCompanyElement()
			Me.AppendSignatoryElement()
			Me.AppendContactElement()
			Me.AddReportPeriod()
			Me.AddEmployeeCounts()
			Me.AddUiData()

			'Extra Element

			Dim sx As Xml.XmlElement = Me.Document.CreateElement("UIAdjustments")

			' Each UIAdjustments child starts as "0.00" so every node that ApplyTaxTotals writes
			' by XPath exists before it runs.
			Dim xUIAadjust As XmlElement
			xUIAadjust = Me.Document.CreateElement("PreviousDeferral")
			xUIAadjust.InnerText = "0.00"
			sx.AppendChild(xUIAadjust)

			xUIAadjust = Me.Document.CreateElement("MaxDeferral")
			xUIAadjust.InnerText = "0.00"
			sx.AppendChild(xUIAadjust)

			xUIAadjust = Me.Document.CreateElement("SubTotalH")
			xUIAadjust.InnerText = "0.00"
			sx.AppendChild(xUIAadjust)

			xUIAadjust = Me.Document.CreateElement("Credit")
			xUIAadjust.InnerText = "0.00"
			sx.AppendChild(xUIAadjust)

			xUIAadjust = Me.Document.CreateElement("AmountDue")
			xUIAadjust.InnerText = "0.00"
			sx.AppendChild(xUIAadjust)

			'Company Level
			xUIAadjust = Me.Document.CreateElement("Other")
			' Other and ScanLine are created empty under Company; ApplyTaxTotals fills them from
			' settings and account numbers.
			xUIAadjust.InnerText = ""
			Me.Document.SelectSingleNode("//Company").AppendChild(xUIAadjust)

			xUIAadjust = Document.CreateElement("ScanLine")
			xUIAadjust.InnerText = ""
			Document.SelectSingleNode("//Company").AppendChild(xUIAadjust)

			Dim DeductionIndex As Integer
			' The index returned for the MA training fund anchor is used directly as the position
			' in AddupType.DedData.
			DeductionIndex = Deduction.FindIdByAnchor(cEnum.DedAnchor.MA_WorkforceTrainingFund, "MA")
			xUIAadjust = Me.Document.CreateElement("WTFRate")
			' The rate keeps two to six decimals, for example 0.00056 becomes "0.00056" and 0.5
			' becomes "0.50".
			xUIAadjust.InnerText = Format(AddupType.DedData(DeductionIndex).Rate, "0.00####")
			Me.Document.SelectSingleNode("//UIData").AppendChild(xUIAadjust)

			xUIAadjust = Me.Document.CreateElement("WTFTaxDue")
			' Written with cents here. ApplyTaxTotals parses it back and adds it to UI_TaxDue
			' before rounding it for display.
			xUIAadjust.InnerText = Format(AddupType.DedData(DeductionIndex).Amount, "0.00")
			Me.Document.SelectSingleNode("//UIData").AppendChild(xUIAadjust)


			' UIAdjustments is attached to the root only after it is fully populated, so it
			' becomes the last child of the document element.
			Document.DocumentElement.AppendChild(sx)

			' Form 1 is a single page.
			LastPage2 = 1

			ApplyTaxTotals()

		End Sub

		''' <summary>
		''' Can run more than once on the same document. After the first run, WTFTaxDue and
		''' UI_TaxDue already hold whole-dollar text, so a later run adds the rounded values.
		''' </summary>
		Public Sub ApplyTaxTotals()

			' The wait cursor is set here and is not restored inside this method.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			Dim SumDue, Adjust As Decimal
			Dim ScanLine As String

			'''''''''''''''''''''''''''''''''''
			Dim Sx1 As String = Document.SelectSingleNode("//Company/FEIN").InnerText.Replace("-", "")
			' Removing the hyphens turns "12-3456789" into "123456789"; a blank FEIN becomes nine
			' zeros.
			If Sx1.Length = 0 Then Sx1 = New String("0"c, 9)

			' The scan line has the form FEIN, space, eight-digit UI account, space, two year
			' digits, then the quarter text. For example, FEIN "123456789" and account "12345"
			' give "123456789 00012345 " followed by the year digits and the quarter.
			ScanLine = (Sx1 + " ")

			Sx1 = Document.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace(" ", "").Replace("-", "").Replace("/", "")
			If Sx1.Length = 0 Then Sx1 = New String("0"c, 8)
			' Padding then cutting makes the account exactly eight characters: "12345" becomes
			' "00012345" and "1234567890" becomes "12345678".
			ScanLine = ScanLine + (Sx1.PadLeft(8, "0"c).Substring(0, 8) + " ")

			' Substring(2, 2) takes the third and fourth characters of the year text, so the year
			' must have at least four characters.
			ScanLine = ScanLine + Document.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2) _
				+ Document.SelectSingleNode("//ReportPeriod/Quarter").InnerText

			Document.SelectSingleNode("//Company/ScanLine").InnerText = ScanLine
			'''''''''''''''''''''''''''''''''''

			SumDue = CType(Document.SelectSingleNode("//UIData/WTFTaxDue").InnerText, Decimal) _
				+ CType(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)

			' SumDue was taken from the unrounded strings above, so the adjustments start from a
			' total that still has cents while each displayed tax is rounded separately.
			Adjust = CType(Document.SelectSingleNode("//UIData/WTFTaxDue").InnerText, Decimal)
			' "#####0" prints a whole number with at least one digit and no separators.
			Document.SelectSingleNode("//UIData/WTFTaxDue").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")

			Adjust = CType(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)
			Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")

			' MaxRows picks the deferral layout. 0 subtracts the max deferral, 1 adds the previous
			' deferral and subtracts the max, 2 adds the previous only, and 3 shows the plain
			' subtotal. Any other value leaves SubTotalH at "0.00". For example, case 1 with a sum
			' of 500, previous 50 and max 30 gives 520.
			Select Case Me.MaxRows
				Case 0  'MaxDeferralMinus
					' The setting text becomes a Decimal on assignment with no IsNumeric check, so
					' a non-numeric setting raises a cast error.
					Adjust = Me.ReadSetting("Max Deferral", "0")
					Document.SelectSingleNode("//UIAdjustments/MaxDeferral").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
					SumDue = SumDue - Adjust
					Document.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(cGen.Round(SumDue, cEnum.Round.Dollar), "#####0")

				Case 1
					Adjust = Me.ReadSetting("Previous Deferral", "0")
					Document.SelectSingleNode("//UIAdjustments/PreviousDeferral").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
					SumDue = SumDue + Adjust
					Adjust = Me.ReadSetting("Max Deferral", "0")
					Document.SelectSingleNode("//UIAdjustments/MaxDeferral").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
					SumDue = SumDue - Adjust
					Document.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(cGen.Round(SumDue, cEnum.Round.Dollar), "#####0")

				Case 2  'PreviousDeferralPlus
					Adjust = Me.ReadSetting("Previous Deferral", "0")
					Document.SelectSingleNode("//UIAdjustments/PreviousDeferral").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
					SumDue = SumDue + Adjust
					Document.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(cGen.Round(SumDue, cEnum.Round.Dollar), "#####0")

				Case 3  'SubTotalH
					Document.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText = Format(cGen.Round(SumDue, cEnum.Round.Dollar), "#####0")

			End Select
			' The credit is taken off after every case. The result is floored at zero, so a sum of
			' 120 with a credit of 150 gives an AmountDue of 0.
			Adjust = Me.ReadSetting("Credit", "0")
			Document.SelectSingleNode("//UIAdjustments/Credit").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
			SumDue = SumDue - Adjust
			If SumDue < 0 Then SumDue = 0
			Document.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(cGen.Round(SumDue, cEnum.Round.Dollar), "#####0")

			' These wage totals come from the UIData node and are rewritten as whole dollars for
			' the form.
			Adjust = (CType(Document.SelectSingleNode("//UIData/UI_SubjectWages").InnerText, Decimal))
			Document.SelectSingleNode("//UIData/UI_SubjectWages").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
			Adjust = (CType(Document.SelectSingleNode("//UIData/UI_TaxableWages").InnerText, Decimal))
			Document.SelectSingleNode("//UIData/UI_TaxableWages").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")
			Adjust = (CType(Document.SelectSingleNode("//UIData/UI_ExcessWages").InnerText, Decimal))
			Document.SelectSingleNode("//UIData/UI_ExcessWages").InnerText = Format(cGen.Round(Adjust, cEnum.Round.Dollar), "#####0")

			' The organization type defaults to "Corporation" when no setting is saved, and the
			' Company/Type node must already exist.
			Document.SelectSingleNode("//Company/Type").InnerText = Me.ReadSetting("Organization", "Corporation")

			Document.SelectSingleNode("//Company/Other").InnerText = Me.ReadSetting("Other", "")

		End Sub

#End Region

	End Class

	''' <summary>
	''' MA WR-1/WR-2 quarterly wage report. Unlike Form 1 it is sorted and unfiltered, writes its
	''' own output elements, and lays out a multi-page employee wage list.
	''' </summary>
	Friend Class MaWageReport

		Inherits WageListReportBase


#Region " Public " 'Identity

		Private Shared rpName As String = "WR-1/WR-2 Employer Quarterly Report of Wages Paid"
		Private Shared UserPermissions As UserPermission = UserPermission.Tx_MA_Form1
		Private Shared rpSystemName As String = "RpTX_MA_WR1"

		Public Sub New()

			MyBase.New()

			Me.Identifier2 = RpIdentifier.TX_MA_WR1
			Me.ReportTitle = rpName
			Me.State2 = "MA"
			Me.HelpTopic = rpSystemName
			Me.IsForm = True
			Me.CanChangeLayout = AppState.Session.Permissions.Checked(UserPermissions)
			Me.AllowableDates2 = RpAllowableDates.MonthsQuartersYears
			Me.DefaultDates2 = RpDefaultDates.PrevQuarterAll
			Me.IsSorted = True
			Me.IsBusy = True
			Me.IsFiltered = False

			' Page capacities for the wage list: 21 employees on the first page and 23 on each
			' later page.
			FirstPageEmployeeLimit = 21
			OtherPageEmployeeLimit = 23

			Me.IncludeMonthlyEmployment = True
			Me.IncludeDateHired = True
			Me.IncludeDateTerminated = True
			Me.IncludeWeeks = True
			Me.RoundUiData = True
			Me.ApplyPrinterSettings(True, False, "**", 0)

		End Sub

		Public Shared Function GetTitle() As String
			Return rpName
		End Function

		Public Shared Function HasPermission() As Boolean
			Return AppState.Session.Permissions.Checked(UserPermissions)
		End Function

		Public Shared Function GetReportCode() As String
			Return rpSystemName
		End Function

#End Region

#Region " Public " 'Forms Print Methods

		''' <summary>
		''' Same flow as the Form 1 Generate, but it builds the wage list document instead.
		''' </summary>
		Public Sub Generate()
			If Me.CanChangeLayout = False Then
				Me.ResetReport() 'Disabled: Print Empty Report
				Me.ShowDisplayWindow(True)
			Else
				If Me.PromptDates("") = DialogResult.OK Then
					Me.BuildWageXml()
					Me.ShowDisplayWindow(True)
				Else
					AppState.Session.FormStack.Pop()
				End If
			End If
		End Sub

		Public Sub GenerateForRange(ByVal xDate1 As Date, ByVal xDate2 As Date, ByVal selectedYear As String, ByVal prtSet As Printing.PrinterSettings, ByVal showPrintDialog As Boolean)
			If Me.CanChangeLayout = False Then
				Me.ResetReport() 'Disabled: Print Empty Report
			Else
				Me.SetDatesAndPrinter(xDate1, xDate2, selectedYear, prtSet)
				Me.BuildWageXml()
			End If
			If showPrintDialog Then
				Me.SaveReport()
			Else
				Me.PrintReport()
			End If
		End Sub

		''' <summary>
		''' AddOutputTypes is not called here. The OutputTypes and OutputOptions elements are
		''' written by hand before the employee counts, UI data and wage pages are added.
		''' </summary>
		Public Sub BuildWageXml()

			AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

			Me.LoadEmployees()
			Me.BuildReportXml()
			Me.AddTaxStateElement()
			Me.WriteLayoutXml()
			Me.AppendCompanyElement()
			Me.AppendSignatoryElement()
			Me.AppendContactElement()
			Me.AddReportPeriod()

			Dim xRoot As XmlElement

			' A single Output choice, with its attribute values passed to the layout unchanged.
			xRoot = Document.CreateElement("OutputTypes")
			Dim aRoot As Xml.XmlElement
			aRoot = Document.CreateElement("Output")
			aRoot.SetAttribute("Type", "1")
			aRoot.SetAttribute("Tabs", "111")
			aRoot.SetAttribute("FormsPerPage", "1")
			aRoot.InnerText = "Generate and fill-in the form on plain-paper"
			xRoot.AppendChild(aRoot)
			Document.DocumentElement.AppendChild(xRoot)

			' CStr(True) writes each option as the text "True".
			xRoot = Document.CreateElement("OutputOptions")
			Dim xChild As XmlElement

			xChild = Document.CreateElement("Show_DataOffsets")
			xChild.InnerText = CStr(True)
			xRoot.AppendChild(xChild)
			xChild = Document.CreateElement("Show_FormOffsets")
			xChild.InnerText = CStr(True)
			xRoot.AppendChild(xChild)
			xChild = Document.CreateElement("Show_Shading")
			xChild.InnerText = CStr(True)
			xRoot.AppendChild(xChild)
			xRoot.AppendChild(xChild)

			Document.DocumentElement.AppendChild(xRoot)

			Me.AddEmployeeCounts()
			Me.AddUiData()

			' The wage pages must be written before LastPage is read; CInt on a missing or empty
			' node would fail.
			Me.WriteWageListPages(1)

			LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

		End Sub

#End Region


	End Class

	''' <summary>
	''' MD MW508 annual reconciliation. Instead of AddupCalculator it runs OleDb queries for state
	''' withholding, deposits and payroll over DateStart2 through DateEnd2, writes them under a Data
	''' element, and ComputeBalance derives the balance due or overpayment.
	''' </summary>
	Friend Class MdWithholdingReconciliation

		Inherits WageListReportBase


#Region " Public " 'Identity

		Private Shared rpName As String = "MD Form MW508 Annual Employer Withholding Reconciliation Return"
		Private Shared UserPermissions As UserPermission = UserPermission.Tx_MD_MW508
		Private Shared rpSystemName As String = "RpTX_MD_MW508"

		Public Shared Function GetTitle() As String
			Return rpName
		End Function

		Public Shared Function HasPermission() As Boolean
			Return AppState.Session.Permissions.Checked(UserPermissions)
		End Function

		Public Shared Function GetReportCode() As String
			Return rpSystemName
		End Function

#End Region

#Region " Public " 'Forms Print Methods

		Public Sub ShowSetupDialog()
			' The setup form always receives 5 here instead of MaxRows.
			Dim q As New frmRxTX_XX_Setup(Me.Identifier2, 5, Me.Period, "")
			q.ShowDialog()
			q.Dispose()
		End Sub

		Private Sub bf_DisplayClickSetup() Handles bf_Display.ClickSetup
			Dim q As New frmRxTX_XX_Setup(Me.Identifier2, 5, Me.Period, "")
			If q.ShowDialog() = DialogResult.OK Then
				Me.ComputeBalance()
				Me.ShowDisplayWindow(False)
			End If
			q.Dispose()
		End Sub

		''' <summary>
		''' No date prompt is shown, so the build uses whatever DateStart2 and DateEnd2 the report
		''' already holds.
		''' </summary>
		Public Sub Generate()
			If Me.CanChangeLayout = False Then
				Me.ResetReport() 'Disabled: Print Empty Report
				Me.ShowDisplayWindow(True)
			Else
				Me.BuildReportXml20()
				Me.ShowDisplayWindow(True)
			End If
		End Sub

		''' <summary>
		''' The report's current dates are passed back through SetDatesAndPrinter, so only the
		''' printer changes.
		''' </summary>
		Public Sub GenerateForRange(ByVal prtSet As Printing.PrinterSettings, ByVal showPrintDialog As Boolean)
			If Me.CanChangeLayout = False Then
				Me.ResetReport() 'Disabled: Print Empty Report
			Else
				Me.SetDatesAndPrinter(DateStart2, DateEnd2, "2009", prtSet)
				Me.BuildReportXml20()
			End If
			If showPrintDialog Then
				Me.SaveReport()
			Else
				Me.PrintReport()
			End If
		End Sub

		''' <summary>
		''' The document is assembled first: base XML, state, output options, layout, company,
		''' preparer, signatory and period. After that come the Data figures, zero placeholders for
		''' the results, and ComputeBalance.
		''' </summary>
		Public Sub BuildReportXml20()

			Dim Amount As Decimal = 0
			Dim AmountDeposit As Decimal = 0
			Dim ReadMonthApply As OleDb.OleDbDataReader
			Dim CoDpoID, TaxHookID As Integer

			' Only the count of this list is used, as W2Count.
			Dim W2Array As List(Of W2FormController.W2ListType)
			Dim TotalPayDateGross As Decimal = 0

			Me.BuildReportXml()
			Me.AddTaxStateElement()

			Dim xRoot As Xml.XmlElement

			xRoot = Document.CreateElement("OutputTypes")
			Dim aRoot As Xml.XmlElement
			aRoot = Document.CreateElement("Output")
			aRoot.SetAttribute("Type", "1")
			aRoot.SetAttribute("Tabs", "111")
			aRoot.SetAttribute("FormsPerPage", "1")
			aRoot.InnerText = "Generate and fill-in the form on plain-paper"
			xRoot.AppendChild(aRoot)
			Document.DocumentElement.AppendChild(xRoot)

			xRoot = Document.CreateElement("OutputOptions")
			Dim xChild As Xml.XmlElement

			xChild = Document.CreateElement("Show_DataOffsets")
			xChild.InnerText = CStr(True)
			xRoot.AppendChild(xChild)
			xChild = Document.CreateElement("Show_FormOffsets")
			xChild.InnerText = CStr(True)
			xRoot.AppendChild(xChild)
			xChild = Document.CreateElement("Show_Shading")
			xChild.InnerText = CStr(True)
			xRoot.AppendChild(xChild)
			xRoot.AppendChild(xChild)

			Document.DocumentElement.AppendChild(xRoot)


			Me.WriteLayoutXml()
			Me.AppendCompanyElement()
			Me.AppendPreparerElement()
			Me.AppendSignatoryElement()
			Me.AddReportPeriod()

			xRoot = Document.CreateElement("Data")

			' One shared command object serves every query. OleDb binds "?" markers by position
			' and ignores parameter names, so Clear before and after each query keeps the values
			' in the order of the markers.
			AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()
			AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id FROM aCoDed WHERE " _
			& "Anchor = " & CStr(cEnum.DedAnchor.STW) _
			& " AND TaxState = ?"
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@TaxState", OleDbType.VarWChar).Value = State2
			' ExecuteScalar returns the first column of the first row; if no row matches, it
			' returns Nothing and CInt gives 0.
			TaxHookID = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
			AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

			W2Array = W2FormController.LoadEmployeeList()

			Dim aRoot1 As Xml.XmlElement
			aRoot1 = Document.CreateElement("W2Count")
			aRoot1.InnerText = CStr(W2Array.Count)
			xRoot.AppendChild(aRoot1)

			' Finds the deposit account linked, through its deposit line, to this state's STW
			' deduction. If several rows match, only the first is used.
			AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT aCoDpo.Id " & _
							   "FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id=aCoDpoLine.IdCoDpo) INNER JOIN aCoDed " & _
							   "ON aCoDpoLine.Id=aCoDed.IdCoDpoLine " & _
							   "WHERE aCoDed.Anchor = " & CStr(cEnum.DedAnchor.STW) & " AND aCoDed.TaxState = ?"
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@TaxState", OleDbType.VarWChar).Value = State2

			CoDpoID = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
			AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

			' Deposits are summed over the months (MonthApply 1 to 12) of DateStart2..DateEnd2 with
			' Status 1 for this deposit account, like the withholding and payroll sums.
			AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT MonthApply, SUM(ApplyAmount) as TotalDeposit " & _
							   "FROM aPmt " & _
							   "WHERE IdCoDpo = " & CStr(CoDpoID) & " AND Status = " & CStr(1) & _
							   " AND MonthApply BETWEEN ? AND ? GROUP BY MonthApply ORDER BY MonthApply"
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@MonthStart", OleDbType.Integer).Value = Month(DateStart2)
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@MonthEnd", OleDbType.Integer).Value = Month(DateEnd2)

			ReadMonthApply = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
			While ReadMonthApply.Read()
				' The per-month sums are added into one deposit total, which seeds both
				' TaxReported and TaxDeposited.
				AmountDeposit = AmountDeposit + CType(ReadMonthApply("TotalDeposit"), Decimal)
			End While
			ReadMonthApply.Close()
			AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

			Dim a1Root As Xml.XmlElement
			' TaxReported starts as the deposit total; ComputeBalance may replace it with the
			' "Reported Amount" setting.
			a1Root = Document.CreateElement("TaxReported")
			a1Root.InnerText = Format(AmountDeposit, "0.00")
			xRoot.AppendChild(a1Root)


			' Withholding is summed from pay deductions hooked to the STW row found above, on
			' status 1 pays dated within the period. The grouped rows are then added into one
			' total.
			AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT PayDate, SUM(aPyDed.Amount) AS TotalAmount " _
			& "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " _
			& "WHERE aCoDed.IdHook = " & CType(TaxHookID, String) & " AND aPy.Status = " & CStr(1) _
			& " AND aPy.PayDate BETWEEN ? AND ? GROUP BY PayDate ORDER BY PayDate"
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2

			ReadMonthApply = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
			While ReadMonthApply.Read()
				Amount = Amount + CType(ReadMonthApply("TotalAmount"), Decimal)
			End While
			ReadMonthApply.Close()
			AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

			a1Root = Document.CreateElement("TotalTaxes")
			a1Root.InnerText = Format(Amount, "0.00")
			xRoot.AppendChild(a1Root)

			a1Root = Document.CreateElement("TaxDeposited")
			a1Root.InnerText = Format(AmountDeposit, "0.00")
			xRoot.AppendChild(a1Root)

			' Credit and the four result nodes are zero placeholders that ComputeBalance
			' overwrites.
			a1Root = Document.CreateElement("Credit")
			a1Root.InnerText = "0.00"
			xRoot.AppendChild(a1Root)

			a1Root = Document.CreateElement("BalanceDue")
			a1Root.InnerText = "0.00"
			xRoot.AppendChild(a1Root)

			a1Root = Document.CreateElement("Overpayment")
			a1Root.InnerText = "0.00"
			xRoot.AppendChild(a1Root)

			a1Root = Document.CreateElement("AppliedCredit")
			a1Root.InnerText = "0.00"
			xRoot.AppendChild(a1Root)

			a1Root = Document.CreateElement("Refund")
			a1Root.InnerText = "0.00"
			xRoot.AppendChild(a1Root)

			' Payroll sums the Pot column over the same hooked deductions but leaves out the
			' UIGrossUp anchor.
			AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT PayDate, SUM(aPyDed.Pot) AS TotalPot " _
			& "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " _
			& "WHERE ((aCoDed.IdHook = " & CType(TaxHookID, String) _
			& ") AND (aCoDed.Anchor <> " & CStr(cEnum.DedAnchor.UIGrossUp) & ")) AND (aPy.Status = " & CStr(1) _
			& ") AND aPy.PayDate BETWEEN ? AND ? GROUP BY PayDate ORDER BY PayDate"
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
			AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2

			ReadMonthApply = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
			While ReadMonthApply.Read()
				TotalPayDateGross = TotalPayDateGross + CType(ReadMonthApply("TotalPot"), Decimal)
			End While
			ReadMonthApply.Close()
			AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

			a1Root = Document.CreateElement("TotalPayroll")
			a1Root.InnerText = Format(TotalPayDateGross, "0.00")
			xRoot.AppendChild(a1Root)


			Document.DocumentElement.AppendChild(xRoot)

			' The MW508 output is treated as a single page.
			LastPage2 = 1

			Me.ComputeBalance()

		End Sub

		''' <summary>
		''' Reruns after each setup dialog OK. The balance uses TotalTaxes, TaxDeposited and Credit;
		''' TaxReported is displayed only and does not enter the arithmetic.
		''' </summary>
		Public Sub ComputeBalance()

			Dim TotalTax, TotalDeposit, CreditVal, Result As Decimal
			Dim Adjust As String

			Adjust = Me.ReadSetting("Reported Amount", "")
			' A blank or non-numeric "Reported Amount" falls back to the deposited total.
			If Adjust.Trim.Length > 0 And IsNumeric(Adjust) Then
				Document.SelectSingleNode("//Data/TaxReported").InnerText = Format(CDec(Adjust), "0.00")
			Else
				Document.SelectSingleNode("//Data/TaxReported").InnerText = Document.SelectSingleNode("//Data/TaxDeposited").InnerText
			End If
			TotalTax = CType(Document.SelectSingleNode("//Data/TotalTaxes").InnerText, Decimal)
			TotalDeposit = CType(Document.SelectSingleNode("//Data/TaxDeposited").InnerText, Decimal)

			' A non-numeric credit setting counts as zero instead of failing.
			Adjust = Me.ReadSetting("Credit", "0.00")
			If IsNumeric(Adjust) Then
				CreditVal = CDec(Adjust)
			Else
				CreditVal = 0
			End If
			Document.SelectSingleNode("//Data/Credit").InnerText = Format(CreditVal, "0.00")

			' Tax minus credit is compared with deposits. For tax 1000 and credit 100, deposits of
			' 850 give a balance of 50; deposits of 950 give an overpayment of 50; deposits of
			' exactly 900 leave every result at zero.
			Result = TotalTax - CreditVal
			If Result > TotalDeposit Then
				Document.SelectSingleNode("//Data/BalanceDue").InnerText = Format(Result - TotalDeposit, "0.00")
			Else
				Document.SelectSingleNode("//Data/BalanceDue").InnerText = "0.00"
			End If
			If Result < TotalDeposit Then
				Document.SelectSingleNode("//Data/Overpayment").InnerText = Format(TotalDeposit - Result, "0.00")
			Else
				Document.SelectSingleNode("//Data/Overpayment").InnerText = "0.00"
			End If
			' CBool accepts "0", "1", "True" or "False" here; other text raises a cast error.
			If Result < TotalDeposit Then
				' When the setting is true the overpayment goes to Refund, otherwise to
				' AppliedCredit. Only one of the two is non-zero.
				If CBool(Me.ReadSetting("Overpayment Refund", "0")) Then
					Document.SelectSingleNode("//Data/Refund").InnerText = Format(TotalDeposit - Result, "0.00")
					Document.SelectSingleNode("//Data/AppliedCredit").InnerText = "0.00"
				Else
					Document.SelectSingleNode("//Data/AppliedCredit").InnerText = Format(TotalDeposit - Result, "0.00")
					Document.SelectSingleNode("//Data/Refund").InnerText = "0.00"
				End If
			Else
				Document.SelectSingleNode("//Data/AppliedCredit").InnerText = "0.00"
				Document.SelectSingleNode("//Data/Refund").InnerText = "0.00"
			End If

		End Sub

#End Region

	End Class

End Namespace
