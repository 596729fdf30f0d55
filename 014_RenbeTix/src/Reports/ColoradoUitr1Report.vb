Imports RenbeTix.Support.cEnum

Namespace Reports

	''' <summary>
	''' Builds the UI report: page 1 holds the summary and adjustments, and wage-list pages follow
	''' from page 2.
	''' </summary>
	Friend Class ColoradoUitr1Report

		Inherits WageListReportBase

#Region " Declarations "

		Private Shared C_FORM_NAME As String = "CO UITR-1/1a Unemployment Insurance Report and Report of Workers Wages"
		Private Shared C_USER_PERMISSION As UserPermission = UserPermission.QuarterlyReports
		Private Shared C_REPORT_TEMPLATE As String = "RpTX_CO_UITR1"

#End Region

#Region " Construction "

		Public Sub New()

			MyBase.New()
			'Set up the standard report properties.
			MyBase.Identifier2 = RpIdentifier.RpTX_CO_UITR1
			MyBase.ReportTitle = C_FORM_NAME
			MyBase.State2 = "CO"
			MyBase.HelpTopic = C_REPORT_TEMPLATE
			MyBase.IsForm = True
			MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(C_USER_PERMISSION)
			MyBase.AllowableDates2 = RpAllowableDates.FilingQtrDates
			MyBase.DefaultDates2 = RpDefaultDates.PrevFilingQtrDates

			MyBase.IsFiltered = True 'Provide Direct/Preprint Output
			MyBase.IsSorted = True 'Provide Blank Form Output	 (default)
			MyBase.IsBusy = True 'Provide Data Filing Output

			' Both the first and later wage-list pages hold 14 employees.
			FirstPageEmployeeLimit = 14 'Numeric shift is required.
			OtherPageEmployeeLimit = 14 'Numeric shift is required.

			'Set up the report forms and outputs it will support.
			MyBase.ApplyPrinterSettings(True, False, "**", 0)

		End Sub

#End Region

#Region " Public Shared Methods "

		Public Shared Function GetReportTitle() As String
			'Retrieve the form name.

			Return C_FORM_NAME
		End Function

		Public Shared Function HasPermission() As Boolean
			'Retrieves the user's permission rights to this form.

			Return AppState.Session.Permissions.Checked(C_USER_PERMISSION)
		End Function

		Public Shared Function GetReportId() As String
			'Retrieve the form's template name.

			Return C_REPORT_TEMPLATE
		End Function

#End Region

#Region " Setup & Display "

		Public Sub OpenSetup()
			'Open the form's setup screen from the form selection screen.

			If Me.PromptDates("") = DialogResult.OK Then
				Dim uiSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")
				uiSetup.ShowDialog()
				uiSetup.Dispose()
			End If

		End Sub

		Private Sub DisplaySetupClicked() Handles bf_Display.ClickSetup
			'Open the form's setup screen from the display frame.

			Dim uiSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")

			If uiSetup.ShowDialog() = DialogResult.OK Then
				'Update the form and its data.
				UpdateTotals()
				Me.ShowDisplayWindow(False)
			End If
			uiSetup.Dispose()

		End Sub

#End Region

#Region " Processing "

		Public Sub Generate()
			'Launch a report run from the form/report selection screen.

			If Not MyBase.CanChangeLayout Then
				'User doesn't have permission to change export data or perform print runs.
				'Just allow them to lookup data - pick a null screen.
				ResetReport()
				Me.ShowDisplayWindow(True)
			ElseIf Me.PromptDates("") = DialogResult.OK Then
				'Launch the report and display it on screen.
				BuildUitrData()
				Me.ShowDisplayWindow(True)
			Else
				'User aborted report - remove screen from display stack.
				AppState.Session.FormStack.Pop()
			End If

		End Sub

		Public Sub GenerateForPrint(ByVal odtStartDate As Date, ByVal odtEndDate As Date, ByVal oshPayCode As String, ByVal RSPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal RSPrintOutput As Boolean)

			If Not MyBase.CanChangeLayout Then
				'User doesn't have permission to change export data or perform print runs.
				'Just allow them to lookup data - pick a null screen.
				ResetReport()
			Else
				'Load report criteria.
				Me.SetDatesAndPrinter(odtStartDate, odtEndDate, oshPayCode, RSPrinterSettings)
				BuildUitrData()
			End If

			If RSPrintOutput Then
				'User wishes to print the report - launch it directly.
				SaveReport()
			Else
				'User wishes to display the report only - default.
				PrintReport()
			End If

		End Sub

		Public Sub BuildUitrData()
			'Launch a report run.

			Dim oxeChild As Xml.XmlElement
			Dim oxePage As Xml.XmlElement

			Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			'Define the report settings.
			MyBase.AddupType = AddupCalculator.BuildPayrollAddup(MyBase.DateStart2, MyBase.DateEnd2, False, True)

			'Set up for the report run.
			LoadEmployees()
			BuildReportXml()
			Me.AddOutputTypes(True, True, False)
			AddTaxStateElement()
			WriteLayoutXml()

			AppendCompanyElement()
			AppendPreparerElement()
			AppendSignatoryElement()

			AddReportPeriod()

			AddEmployeeCounts()
			AddUiData()

#Region " Summary Page Form Data "

			' Adjustment fields start at zero or empty under UIData, which must already exist.
			' UpdateTotals overwrites them and needs each node present.
			oxeChild = MyBase.Document.CreateElement("UI_Credit")
			oxeChild.InnerText = "0.00"
			MyBase.Document.SelectSingleNode("//UIData").AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("UI_Interest")
			oxeChild.InnerText = "0.00"
			MyBase.Document.SelectSingleNode("//UIData").AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("UI_Penalty")
			oxeChild.InnerText = "0.00"
			MyBase.Document.SelectSingleNode("//UIData").AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("UI_TotalDue")
			oxeChild.InnerText = "0.00"
			MyBase.Document.SelectSingleNode("//UIData").AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("UI_Enclosed")
			oxeChild.InnerText = ""
			MyBase.Document.SelectSingleNode("//UIData").AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("UI_ReportMethod")
			oxeChild.InnerText = ""
			MyBase.Document.SelectSingleNode("//UIData").AppendChild(oxeChild)

#End Region

			'Add first Page XML node.
			oxePage = MyBase.Document.CreateElement("Page")
			oxePage.SetAttribute("Number", "1")
			oxeChild = MyBase.Document.CreateElement("PageType")
			oxeChild.InnerText = "Primary"
			oxePage.AppendChild(oxeChild)

			MyBase.Document.DocumentElement.AppendChild(oxePage)

			'Generate Page 2 to the last page on fly during transferring data.
			Me.WriteWageListPages(2)

			'Store final page number.
			MyBase.LastPage2 = CType(MyBase.Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
			UpdateTotals()

		End Sub

		''' <summary>
		''' UI_TotalDue = UI_TaxDue + Interest + Penalty + (Debit − Credit). Example: 500.00 + 10.00
		''' + 5.00 with Debit 50.00 and Credit 20.00 gives UI_Credit 30.00 and a total of 545.00.
		''' </summary>
		Public Sub UpdateTotals()

			Dim odcTaxDue As Decimal
			Dim odcCredit As Decimal
			Dim odcEnclosed As Decimal
			Dim odcTotal As Decimal

			' Starts from UI_TaxDue, which must be in UIData before this runs.
			odcTotal = CType(MyBase.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)

			'Get the interest.
			odcTaxDue = CType(Me.ReadSetting("Interest", "0.00"), Decimal)
			odcTotal += odcTaxDue
			MyBase.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(odcTaxDue, "0.00")

			'Get the penalty.
			odcTaxDue = CType(Me.ReadSetting("Penalty", "0.00"), Decimal)
			odcTotal += odcTaxDue
			MyBase.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(odcTaxDue, "0.00")

			'Get the adjustment debit and credit field info.
			odcEnclosed = CType(Me.ReadSetting("Debit", "0.00"), Decimal)
			odcCredit = CType(Me.ReadSetting("Credit", "0.00"), Decimal)

			If odcEnclosed > odcCredit Then
				'Store the credit as a positive value.
				odcTaxDue = odcEnclosed - odcCredit
				odcTotal += odcTaxDue
				MyBase.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(odcTaxDue, "0.00")
			ElseIf odcCredit > odcEnclosed Then
				'Store the credit as a negative value.
				odcTaxDue = odcCredit - odcEnclosed
				odcTotal -= odcTaxDue
				MyBase.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = "-" & Format(odcTaxDue, "0.00")
			Else
				'The values net out to zero.
				odcTaxDue = odcCredit - odcEnclosed
				odcTotal -= odcTaxDue
				MyBase.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(odcTaxDue, "0.00")
			End If

			'Get the enclosed value.
			odcTaxDue = CType(Me.ReadSetting("Enclosed", "0.00"), Decimal)
			If odcTaxDue = 0 Then
				MyBase.Document.SelectSingleNode("//UIData/UI_Enclosed").InnerText = ""
			Else
				MyBase.Document.SelectSingleNode("//UIData/UI_Enclosed").InnerText = Format(odcTaxDue, "0.00")
			End If

			MyBase.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(odcTotal, "0.00")
			' Copied as text, blank when never set.
			MyBase.Document.SelectSingleNode("//UIData/UI_ReportMethod").InnerText = Me.ReadSetting("ReportMethod", "")

		End Sub

#End Region

	End Class

End Namespace
