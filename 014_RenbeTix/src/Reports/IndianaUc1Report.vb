Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum


Namespace Reports
''' <summary>
''' Indiana UC-1 form. It is a single page with no wage list pages. It also builds the scan line and
''' the amount owed.
''' </summary>
Friend Class IndianaUc1Report
	Inherits WageListReportBase

	Private Shared FormTitle As String = "IN Form UC-1 Employer Quarterly Contribution Report"
	''' <summary>
	''' This form checks the state returns permission, not the state forms permission.
	''' </summary>
	Private Shared FormPermission As UserPermission = UserPermission.rpStateReturns
	Private Shared FormCode As String = "RpTX_IN_UC1"

#Region " Report Setup "
	Public Sub New()
		MyBase.New()
		Me.Identifier2 = RpIdentifier.rpTX_IN_UC1
		Me.ReportTitle = FormTitle
		Me.State2 = "IN"
		Me.HelpTopic = FormCode
		Me.IsForm = True
		Me.CanChangeLayout = AppState.Session2.Permissions.Checked(FormPermission)
		Me.AllowableDates2 = RpAllowableDates.rpQuarterly
		Me.DefaultDates2 = RpDefaultDates.rpThisQuarter

		'-- Filters settings
		Me.IsSorted = False
		Me.IsBusy = True
		Me.IsFiltered = True

		'-- Report specific settings
		Me.ChangeOrientation = 1

		'--Print Dialog Settings
		Me.AllowPrintOptions = False

		'-- Initialize offsets
		Me.ApplyPrinterSettings(False, True, "**", 0)
	End Sub
#End Region

#Region " Main Menu "
	Public Shared Function GetIndianaUc1Title() As String
		Return FormTitle
	End Function

	Public Shared Function HasIndianaUc1Permission() As Boolean
		Return AppState.Session2.Permissions.Checked(FormPermission)
	End Function

	Public Shared Function GetIndianaUc1ReportCode() As String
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

	Private Sub Launch_SetupFromDisplay() Handles bf_Display.ClickSetup
		Dim f As frmRxTX_XX_Setup

		f = New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
		If f.ShowDialog = DialogResult.OK Then
			Me.UpdateAmountOwed()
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
			If Me.PromptDates("") = DialogResult.OK Then
				Me.BuildIndianaUc1Document()
				Me.ShowDisplayWindow(True)
			Else
				'-- User pushed Cancel
				AppState.Session2.FormStack.Pop()
			End If
		End If

	End Sub

	Public Sub RunReportWithSettings(ByVal p_startDate As Date, ByVal p_endDate As Date, ByVal p_extraInfo As String, _
			ByVal p_printerSettings As Printing.PrinterSettings, ByVal p_showViewer As Boolean)

		If Me.CanChangeLayout = False Then
			'-- Disabled report.  Exit immediately
			Me.ResetReport()
		Else
			Me.SetDatesAndPrinter(p_startDate, p_endDate, p_extraInfo, p_printerSettings)
			Me.BuildIndianaUc1Document()
		End If

		If p_showViewer Then
			Me.SaveReport()
		Else
			Me.PrintReport()
		End If
	End Sub
#End Region

	''' <summary>
	''' County and ScanLine must exist under Company before UpdateAmountOwed, which writes them
	''' directly.
	''' </summary>
	Public Sub BuildIndianaUc1Document()
		Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
		Me.LoadEmployees()
		Me.BuildReportXml()
		Me.AddTaxStateElement()
		Me.WriteLayoutXml()
		Me.AppendCompanyElement()
		Me.AppendSignatoryElement()
		Me.AddReportPeriod()
		Me.AddEmployeeCounts()
		Me.AddUiData()

		'-- Create the default UI_ElementsOffsetText elements
		Dim nodOffsets As Xml.XmlElement

		'--For this report the four fields values are taken from the amounts re-entered by the user on
		'  Screen 1.  Therefore, it's not possible to have pre-filled values on a second screen
		'  if the same values are required on screens 3, 4, 5 or 6.  Since I prefer a high level of
		'  pre-fill these values are hard coded to 0.00 here. That seems to be the best compromise.
		nodOffsets = Me.Document.CreateElement("UI_Interest")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Penalty")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_Credit")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("UI_AmountOwed")
		nodOffsets.InnerText = "0.00"
		Me.Document.SelectSingleNode("//UIData").AppendChild(nodOffsets)

		'-- Create/initialize the County for Screen 1
		nodOffsets = Me.Document.CreateElement("County")
		nodOffsets.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodOffsets)

		nodOffsets = Me.Document.CreateElement("ScanLine")
		nodOffsets.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodOffsets)

		Me.AddEmployeeCounts()
		'--Adjust a few numeric values that are not 100% date/quarter independent
		Me.AddUiData()

		' Fixed at one page because no wage list pages are written.
		Me.LastPage2 = 1

		Me.UpdateAmountOwed()
	End Sub

	''' <summary>
	''' Rebuilds the county, the scan line and the amount owed from current settings each time it
	''' runs, so it can be called again after setup changes.
	''' </summary>
	Public Sub UpdateAmountOwed()
		Dim taxDue As Decimal
		Dim i As Integer

		Me.Document.SelectSingleNode("//Company/County").InnerText = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "County", "").Trim

		'--Generate the ScanLine value
		'Account number (same as UI) 6 chars + first char of the second and third portions
		Dim scanline As String, strPartA As String
		Dim intStep As Integer, intSum As Integer

		strPartA = RenbeTix.clsCoState.GetAccountUI("IN")

		' An account shorter than six characters is replaced by this literal, with no check digit.
		If strPartA.Length < 6 Then
			scanline = "APPLID000"
		Else
			'Standard account number.  We get here when the user has not yet setup his state specifics properly
			scanline = strPartA.Substring(0, 6)
			' A seventh letter becomes its alphabet position in two digits, for example "B" gives
			' "02". A non-letter gives "00". Any length other than 7 appends "00".
			If strPartA.Length = 7 Then
				strPartA = strPartA.ToUpper.Substring(6, 1)
				If strPartA >= "A" And strPartA <= "Z" Then
					intStep = Asc(strPartA) - 64
				Else
					intStep = 0 'Not valid but as a back-up value it's not a bad choice either
				End If
				scanline = scanline & intStep.ToString.PadLeft(2, "0"c)
			Else
				scanline = scanline & "00"
			End If

			'-- Validate portions A & B using a basic "Add and means to generate a check digit algo
			intStep = 1
			intSum = 0
			strPartA = ""      'Intermediate result string.  Individual results are concatenated together
			For i = 0 To scanline.Length - 1
				intSum = CInt(scanline.Substring(i, 1)) * intStep
				If intStep = 1 Then
					intStep = 2
				Else
					intStep = 1
				End If
				strPartA = strPartA & intSum.ToString
			Next

			intSum = 0
			For i = 0 To strPartA.Length - 1
				intSum = intSum + CInt(strPartA.Substring(i, 1))
			Next
			' The outer Mod turns a sum that is already a multiple of 10 into 0 rather than 10.
			intSum = (10 - (intSum Mod 10)) Mod 10
			scanline = scanline & intSum
		End If
		'Quarter 1 character
		scanline = scanline & CStr(Me.MaxRows + 1)

		'Document Code
		scanline = scanline & "09"

		'SUI Rate
		taxDue = CDec(Me.Document.SelectSingleNode("//UIData/UI_Rate").InnerText)
		taxDue = cGen.Round(taxDue, Round.rpTenth)
		strPartA = Format(taxDue, "0.00")
		strPartA = strPartA.Replace(".", "").PadLeft(4, "0"c)
		scanline = scanline & strPartA

		'FEIN
		'** NOTE: This probably requires some special processing and formatting thanks to the vagaries of the IRS and state systems that control them
		strPartA = AppState.Session2.CompanyFormats.GetSetting("Federal", "EIN", "")
		' Dashes are removed and the value is left-padded to nine characters. Longer values are
		' not cut.
		scanline = scanline & strPartA.Replace("-", "").PadLeft(9, "0"c)

		'County Number
		strPartA = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "County", "").Trim
		' The county is padded to two characters, for example "7" gives "07".
		scanline = scanline & strPartA.PadLeft(2, "0"c)

		'Lastly, the penalty interest code
		scanline = scanline & "00000"

		Me.Document.SelectSingleNode("//Company/ScanLine").InnerText = scanline

		' Amount owed = tax due + interest + penalty - credit. For example, 400.00 + 8.00 + 2.00 -
		' 50.00 = 360.00.
		taxDue = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
		Dim temp As Decimal

		'Amount Owed
		' Add
		temp = CDec(Me.ReadSetting("Interest", "0.00"))
		taxDue = taxDue + temp
		Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(temp, "0.00")
		temp = CDec(Me.ReadSetting("Penalty", "0.00"))
		taxDue = taxDue + temp
		Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(temp, "0.00")
		' Subtract
		temp = CDec(Me.ReadSetting("Credit", "0.00"))
		taxDue = taxDue - temp
		Me.Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(temp, "0.00")
		Me.Document.SelectSingleNode("//UIData/UI_AmountOwed").InnerText = Format(taxDue, "0.00")
	End Sub

End Class
End Namespace
