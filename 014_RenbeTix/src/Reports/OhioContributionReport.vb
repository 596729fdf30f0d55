' Builds the Ohio quarterly contribution report as a one-page form held in an XML document, then
' shows, saves or prints it. Generate (interactive) and GenerateReport (batch) choose between
' ResetReport and BuildReport from the layout permission. BuildReport runs the inherited builders
' in a fixed order, then adds three amount fields under UIData and one Page element. It ends with
' UpdateTotals, which runs again whenever the setup dialog is accepted, so the amounts and total
' track the latest Forfeiture and Interest settings.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports

Friend Class OhioContributionReport
	Inherits WageListReportBase

#Region "************************************************** Constants **************************************************"

	Private Shared mm_Name As String = "OH JFS 66111 Employer's Contribution Report"
	''' <summary>
	''' The same SetupOptions permission decides whether HasPermission reports access and whether
	''' the constructor lets this report rebuild rather than reset.
	''' </summary>
	Private Shared mm_Permission As cEnum.UserPermission = cEnum.UserPermission.SetupOptions
	Private Shared mm_FileName As String = "RpTX_OH_JFS66111"

#End Region

#Region "************************************************** Default Properties **************************************************"

	''' <summary>
	''' Configures the inherited report for a year-quarter period that defaults to the previous
	''' quarter, and captures CanChangeLayout from the current session's permissions.
	''' </summary>
	Public Sub New()
		Identifier2 = cEnum.RpIdentifier.RptQuarterlyODJFSJFS66111
		ReportTitle = mm_Name
		State2 = "OH"
		HelpTopic = mm_FileName
		Me.IsForm = True

		AllowPrintOptions = False
		CanChangeLayout = AppState.Session.Permissions.Checked(mm_Permission)
		AllowableDates2 = cEnum.RpAllowableDates.YearQuarter
		DefaultDates2 = cEnum.RpDefaultDates.PrevQuarter

		IsFiltered = True
		IsBusy = True
		ApplyPrinterSettings(False, True, "**", 0)
	End Sub

	Public Shared Function GetReportTitle() As String
		GetReportTitle = mm_Name
	End Function

	Public Shared Function HasPermission() As Boolean
		HasPermission = AppState.Session.Permissions.Checked(mm_Permission)
	End Function

	Public Shared Function GetReportCode() As String
		GetReportCode = mm_FileName
	End Function

#End Region

	Public Sub ShowSetupDialog()

		' The setup form opens only when the date prompt is confirmed, and it receives the current
		' Identifier2, MaxRows and Period.
		If PromptDates("") = DialogResult.OK Then
			Dim WRS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
			WRS.ShowDialog()
			WRS.Dispose()
		End If

	End Sub

	''' <summary>
	''' Totals are recomputed from the new settings only when setup is accepted, and then the
	''' display is refreshed; a cancelled dialog leaves the document as it was.
	''' </summary>
	Private Sub sf_ClickSetup() Handles bf_Display.ClickSetup
		' Setup Button clicked in Dialog:

		Dim WRS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
		If WRS.ShowDialog = DialogResult.OK Then
			UpdateTotals()
			ShowDisplayWindow(False)
		End If
		WRS.Dispose()
	End Sub

	Public Sub Generate()

		' Without the layout permission the report is reset rather than rebuilt; with it,
		' cancelling the date prompt pops the form stack and nothing is shown.
		If CanChangeLayout = False Then
			ResetReport()
			ShowDisplayWindow(True)
		Else
			If PromptDates("") <> DialogResult.OK Then
				AppState.Session.FormStack.Pop()
			Else
				BuildReport()
				ShowDisplayWindow(True)
			End If
		End If
	End Sub

	Public Sub GenerateReport(ByVal BeginDate As Date, ByVal EndDate As Date, ByVal CompanyID As String, ByVal RptPS As System.Drawing.Printing.PrinterSettings, ByVal Preview As Boolean)

		If CanChangeLayout = False Then
			ResetReport()
		Else
			SetDatesAndPrinter(BeginDate, EndDate, CompanyID, RptPS)
			BuildReport()
		End If

		' Exactly one of the two runs: preview saves the report and otherwise it is printed.
		If Preview Then SaveReport()
		If Not Preview Then PrintReport()

	End Sub

	Public Sub BuildReport()
        ' Builds the XML ready to print:

        Cursor.Current = Cursors.WaitCursor
        ' The payroll addup for the selected dates is computed before any employee or XML step
        ' runs.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        ' The appends below look up //UIData, so AddUiData must run before them.
        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()

        '# Add Extra UI fields that are not on the actual Form.
        '   (Other will take them from Wage List totals).

        Dim n_Page As XmlElement
        Dim n_UI As XmlElement

        ' These are placeholder zeros; UpdateTotals at the end of this method overwrites all three
        ' fields.
        n_UI = Document.CreateElement("UI_Forfeiture") : n_UI.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(n_UI)

        n_UI = Document.CreateElement("UI_Interest") : n_UI.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(n_UI)

        n_UI = Document.CreateElement("UI_TotalAmountDue") : n_UI.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(n_UI)

        '# Generic Output Data:
        n_Page = Document.CreateElement("Page") : n_Page.SetAttribute("Number", "1")
        ' A single Page element of type Primary is appended to the root, which matches LastPage2
        ' being set to 1.
        n_UI = Document.CreateElement("PageType") : n_UI.InnerText = "Primary"
        n_Page.AppendChild(n_UI)
        Document.DocumentElement.AppendChild(n_Page)

        LastPage2 = 1 ' This report is always only 1 page.

        UpdateTotals()

    End Sub

    Public Sub UpdateTotals()
        ' all the fields that need to update when the Forfeiture or Interest are changed:

        ' Amount Due
        ' Formula: TaxDue + Forfeiture + Interest = TotalAmountDue

        Dim Tot As Decimal
        Dim ent As Decimal
        ' Starts from UI_TaxDue and adds each setting; for example, TaxDue 120.50, Forfeiture 10
        ' and Interest 2.25 give UI_TotalAmountDue 132.75. Missing settings count as 0.00. The
        ' UIData nodes must already exist, because SelectSingleNode returns Nothing when no node
        ' matches.
        Tot = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        ' Forfeiture
        ent = CDec(ReadSetting("Forfeiture", "0.00"))
        Tot += ent
        ' The "0.00" format writes the amount with two decimals, so a setting of 2.5 is stored as
        ' 2.50.
        Document.SelectSingleNode("//UIData/UI_Forfeiture").InnerText = Format(ent, "0.00")

        ' Interest
        ent = CDec(ReadSetting("Interest", "0.00"))
        Tot += ent
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(ent, "0.00")

        ' TotalAmountDue
        Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(Tot, "0.00")
    End Sub

End Class

End Namespace
