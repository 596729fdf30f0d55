Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports

	''' <summary>
	''' Builds a one-page deposit coupon as XML. A single Data element holds UI, ETT, DI, PIT,
	''' Penalty, Interest and Total, plus the schedule and pay-date fields.
	''' </summary>
	Friend Class CaDe88DepositReport

		Inherits WageListReportBase

#Region " Declarations "

		Private Shared C_FORM_NAME As String = "CA DE-88ALL Payroll Tax Deposit"
		Private Shared C_USER_PERMISSION As UserPermission = UserPermission.Payroll
		Private Shared C_REPORT_TEMPLATE As String = "RpTX_CA_DE88"

#End Region

#Region " Construction "

		Public Sub New()
			MyBase.New()
			'Set up the standard report properties.
			MyBase.Identifier2 = RpIdentifier.RpTX_CA_DE88
			MyBase.ReportTitle = C_FORM_NAME
			MyBase.State2 = "CA"
			MyBase.HelpTopic = C_REPORT_TEMPLATE
			MyBase.IsForm = True
			' Permission is read once here. Generate and GenerateForPrint test this flag, not the
			' live permission.
			MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(C_USER_PERMISSION)
			MyBase.AllowableDates2 = RpAllowableDates.BegAndEndDatesPlus
			MyBase.DefaultDates2 = RpDefaultDates.PrevFilingQtrDates

			MyBase.IsFiltered = True 'Provide Direct/Preprint Output
			MyBase.IsSorted = False 'Provide Blank Form Output	 (default)
			MyBase.IsBusy = True 'Provide Data Filing Output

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

#Region " Setup "

		Public Sub OpenSetup()
			'Open the form's setup screen from the form selection screen.

			If Me.PromptDates("") = DialogResult.OK Then
				Dim uiSetup As New RenbeTix.frmRxTX_XX_Setup(MyBase.Identifier2, MyBase.MaxRows, MyBase.Period, "")
				uiSetup.ShowDialog()
				uiSetup.Dispose()
			End If

		End Sub

		''' <summary>
		''' After OK, UpdateTotals re-reads the saved settings into the existing XML, so new
		''' penalty, interest or schedule values show without querying payroll again.
		''' </summary>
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
				BuildDepositData()
				Me.ShowDisplayWindow(True)
			Else
				'User aborted report - remove screen from display stack.
				AppState.Session.FormStack.Pop()
			End If

		End Sub

		''' <summary>
		''' Without permission no data is built, but the output step below still runs on the reset
		''' report.
		''' </summary>
		Public Sub GenerateForPrint(ByVal odtStartDate As Date, ByVal odtEndDate As Date, ByVal oshPayCode As String, ByVal RSPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal RSPrintOutput As Boolean)

			If Not MyBase.CanChangeLayout Then
				'User doesn't have permission to change export data or perform print runs.
				'Just allow them to lookup data - pick a null screen.
				ResetReport()
			Else
				'Load report criteria.
				Me.SetDatesAndPrinter(odtStartDate, odtEndDate, oshPayCode, RSPrinterSettings)
				BuildDepositData()
			End If

			If RSPrintOutput Then
				'User wishes to print the report - launch it directly.
				SaveReport()
			Else
				'User wishes to display the report only - default.
				PrintReport()
			End If

		End Sub

		Public Sub BuildDepositData()
			'Launch a report run.

			Dim omcCommand As OleDb.OleDbCommand
			Dim odcTotal As Decimal
			Dim odtMaxDate As Date

			Dim oshNull As String = ""

			Dim oxeRoot As Xml.XmlElement

			Dim ouiUI As Integer
			Dim ouiETT As Integer
			Dim ouiDI As Integer
			Dim ouiPITJob As Integer
			Dim ouiPITAgency As Integer
			Dim ouiPITHotels As Integer

			Dim ouiAddupType As AddupCalculator.PyAddupType

			Dim oxeChild As Xml.XmlElement

			Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			'Set up for the report run.
			BuildReportXml()
			AddTaxStateElement()
			WriteLayoutXml()

#Region " Dynamic Output Layout "

			'Offer a single plain paper output.
			Me.AddPlainPaperOutputs(True, True, False)

#End Region

			'Add the company, preparer and period details.
			AppendCompanyElement()
			AppendPreparerElement()
			AddReportPeriod()

#Region " Get details for the report run. "

			'Get the report run details based on rbtn report option chosen.
			oxeRoot = MyBase.Document.CreateElement("Data")

			omcCommand = New OleDb.OleDbCommand
			omcCommand.Connection = AppState.Company.Connection

			'Get the latest pay date.
			omcCommand.CommandText = "SELECT MAX(PayDate) as LastDate FROM aPy WHERE aPy.Status = " & 1 & " AND (aPy.PayDate BETWEEN ? AND ?)"
			omcCommand.Parameters.Add("@StartDate", OleDb.OleDbType.Date).Value = MyBase.DateStart2
			omcCommand.Parameters.Add("@EndDate", OleDb.OleDbType.Date).Value = MyBase.DateEnd2
			If Not IsDBNull(omcCommand.ExecuteScalar) Then
				odtMaxDate = CType(omcCommand.ExecuteScalar, Date)
			Else
				' With no pay run in the period, the period end date is used as the last pay date.
				odtMaxDate = MyBase.DateEnd2
			End If

			oxeChild = MyBase.Document.CreateElement("LastPayDate")
			' Written as yyyy-MM-dd so UpdateTotals can read it back with CType to Date.
			oxeChild.InnerText = Format(odtMaxDate, "yyyy-MM-dd")
			oxeRoot.AppendChild(oxeChild)

			'Get the pay date.
			oxeChild = MyBase.Document.CreateElement("PayDate")
			' PayDate starts equal to LastPayDate. UpdateTotals then moves it according to the
			' deposit schedule.
			oxeChild.InnerText = Format(odtMaxDate, "yyyy-MM-dd")
			oxeRoot.AppendChild(oxeChild)

			'Hidden Field - set from the DepositSchedule selection list...
			oxeChild = MyBase.Document.CreateElement("DepositSchedule")
			oxeRoot.AppendChild(oxeChild)

			'Get the CA mapped deduction ids for this state only.
			ouiUI = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.CA_UI_1703, "CA")
			ouiETT = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.CA_ETT_1705, "CA")
			ouiDI = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.CA_DI_1702, "CA")

			ouiPITAgency = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.CA_PIT_1705, "CA")
			ouiPITHotels = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.CA_PIT_1111, "CA")
			ouiPITJob = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.CA_PIT_1703, "CA")

			'Determine the total amount of taxes withheld during the requested pay period.
			ouiAddupType = AddupCalculator.BuildPayrollAddup(MyBase.DateStart2, MyBase.DateEnd2, False, True)

			'Get the summary totals for this report.
			odcTotal = ouiAddupType.DedData(ouiUI).Amount
			oxeChild = MyBase.Document.CreateElement("UI")
			' Two decimals, e.g. 1234.5 becomes 1234.50. UpdateTotals adds these text values, so
			' Total is the sum of the printed figures.
			oxeChild.InnerText = Format(odcTotal, "0.00")
			oxeRoot.AppendChild(oxeChild)

			odcTotal = ouiAddupType.DedData(ouiETT).Amount
			oxeChild = MyBase.Document.CreateElement("ETT")
			oxeChild.InnerText = Format(odcTotal, "0.00")
			oxeRoot.AppendChild(oxeChild)

			odcTotal = ouiAddupType.DedData(ouiDI).Amount
			oxeChild = MyBase.Document.CreateElement("DI")
			oxeChild.InnerText = Format(odcTotal, "0.00")
			oxeRoot.AppendChild(oxeChild)

			'PIT = Agency + Hotels + State
			odcTotal = ouiAddupType.DedData(ouiPITAgency).Amount + ouiAddupType.DedData(ouiPITHotels).Amount + ouiAddupType.DedData(ouiPITJob).Amount
			oxeChild = MyBase.Document.CreateElement("PIT")
			oxeChild.InnerText = Format(odcTotal, "0.00")
			oxeRoot.AppendChild(oxeChild)

			'Start the penalty & interest at zero; a user entry may overwrite these later.
			oxeChild = MyBase.Document.CreateElement("Penalty")
			oxeChild.InnerText = "0.00"
			oxeRoot.AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("Interest")
			oxeChild.InnerText = "0.00"
			oxeRoot.AppendChild(oxeChild)

			'Hidden Field - will store the total amount due for all tax payments.
			oxeChild = MyBase.Document.CreateElement("Total")
			oxeRoot.AppendChild(oxeChild)

			'Add the totals to the report xml.
			MyBase.Document.DocumentElement.AppendChild(oxeRoot)

#End Region

			Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

			' The coupon is always a single page.
			MyBase.LastPage2 = 1
			' Applies the saved schedule, penalty and interest so a fresh run already shows the
			' user's entries.
			UpdateTotals()

		End Sub

		''' <summary>
		''' Recomputes PayDate, Penalty, Interest and Total from the XML and saved settings. It can
		''' run again after setup without rebuilding data. The nodes created by BuildDepositData
		''' must exist, and their text must parse as Decimal or Date.
		''' </summary>
		Public Sub UpdateTotals()

			Dim odcTotal As Decimal
			Dim odtPayDate As Date

			' With no saved choice the schedule is Monthly. The chosen value is also written into
			' the form.
			Dim oshPaymentType As String = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_CA_DE88, "Payment Type", "Monthly")
			MyBase.Document.SelectSingleNode("//DepositSchedule").InnerText = oshPaymentType

			Select Case oshPaymentType
				Case "Monthly"
					'Set the monthly Pay Date... which will be the last date of the LastPayDate month.
					odtPayDate = CType(MyBase.Document.SelectSingleNode("//LastPayDate").InnerText, Date)
					' Only the month number of LastPayDate is passed.
					odtPayDate = LastDateOfMonth(odtPayDate.Month)
					MyBase.Document.SelectSingleNode("//PayDate").InnerText = Format(odtPayDate, "yyyy-MM-dd")

				Case "Quarterly"
					'Set the quarterly Pay Date... which will be the last date of the quarter.
					odtPayDate = CType(MyBase.Document.SelectSingleNode("//LastPayDate").InnerText, Date)
					' The quarter end is taken from MyBase.MaxRows, not from the date read above.
					odtPayDate = LastDateOfQuarter(MyBase.MaxRows)
					MyBase.Document.SelectSingleNode("//PayDate").InnerText = Format(odtPayDate, "yyyy-MM-dd")

				' Any other schedule keeps the last pay date itself.
				Case Else
					odtPayDate = CType(MyBase.Document.SelectSingleNode("//LastPayDate").InnerText, Date)
					MyBase.Document.SelectSingleNode("//PayDate").InnerText = Format(odtPayDate, "yyyy-MM-dd")

			End Select

			'Get the penalty & interest, but allow these to be overwritten by a user entry.
			odcTotal = CType(Me.ReadSetting("Penalty", "0.00"), Decimal)
			MyBase.Document.SelectSingleNode("//Data/Penalty").InnerText = Format(odcTotal, "0.00")

			odcTotal = CType(Me.ReadSetting("Interest", "0.00"), Decimal)
			MyBase.Document.SelectSingleNode("//Data/Interest").InnerText = Format(odcTotal, "0.00")

			'Total the payment amounts.
			odcTotal = 0
			odcTotal += CType(MyBase.Document.SelectSingleNode("//Data/UI").InnerText, Decimal)
			odcTotal += CType(MyBase.Document.SelectSingleNode("//Data/ETT").InnerText, Decimal)
			odcTotal += CType(MyBase.Document.SelectSingleNode("//Data/DI").InnerText, Decimal)
			odcTotal += CType(MyBase.Document.SelectSingleNode("//Data/PIT").InnerText, Decimal)

			'Add the penalty and interest fees to the total.
			odcTotal += CType(MyBase.Document.SelectSingleNode("//Data/Penalty").InnerText, Decimal)
			odcTotal += CType(MyBase.Document.SelectSingleNode("//Data/Interest").InnerText, Decimal)

			MyBase.Document.SelectSingleNode("//Data/Total").InnerText = Format(odcTotal, "0.00")

		End Sub

#End Region

#Region " Output "

		''' <summary>
		''' Writes the only output type and its option flags. Flags are stored as "True" or "False"
		''' text via CStr.
		''' </summary>
		Private Sub AddPlainPaperOutputs(ByVal osgShowDataOffsets As Boolean, ByVal osgShowFormOffsets As Boolean, ByVal osgShowShading As Boolean)
			'Only allow display of a plain paper output.

			Dim oxeRoot As Xml.XmlElement
			Dim oxeChild As Xml.XmlElement

			'Create a single output for our layout.
			oxeRoot = MyBase.Document.CreateElement("OutputTypes")
			oxeChild = MyBase.Document.CreateElement("Output")
			oxeChild.SetAttribute("Type", "1")
			oxeChild.SetAttribute("Tabs", "111")
			oxeChild.SetAttribute("FormsPerPage", "1")
			oxeChild.InnerText = "Generate and fill-in the form on plain paper."
			oxeRoot.AppendChild(oxeChild)

			'Set the Form as our single available output.
			MyBase.Document.DocumentElement.AppendChild(oxeRoot)

			'Add a node for any options you may wish to set.
			oxeRoot = MyBase.Document.CreateElement("OutputOptions")
			oxeChild = MyBase.Document.CreateElement("Show_DataOffsets")
			oxeChild.InnerText = CStr(osgShowDataOffsets)
			oxeRoot.AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("Show_FormOffsets")
			oxeChild.InnerText = CStr(osgShowFormOffsets)
			oxeRoot.AppendChild(oxeChild)

			oxeChild = MyBase.Document.CreateElement("Show_Shading")
			oxeChild.InnerText = CStr(osgShowShading)
			oxeRoot.AppendChild(oxeChild)

			oxeRoot.AppendChild(oxeChild)
			MyBase.Document.DocumentElement.AppendChild(oxeRoot)

		End Sub

#End Region

	End Class

End Namespace
