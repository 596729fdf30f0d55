' Produces the Indiana UC-5 quarterly payroll form as an XML document on WageListReportBase.
' RunReport and RunReportWithSettings both call BuildIndianaUc5Document. It loads payroll totals
' and employees and builds the layout and company nodes. It then appends empty County, Seasonal
' and LocationNumber nodes, adds the period, counts and UI data, and paginates the wage list.
' Finally it fills those three nodes through UpdateLocationFields, the only method the setup
' button reruns.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class IndianaUc5Report
	Inherits WageListReportBase

	Private Shared FormTitle As String = "IN Form UC-5 Quarterly Payroll Report"
	Private Shared FormPermission As UserPermission = UserPermission.rpStateForms
	Private Shared FormCode As String = "RpTX_IN_UC5"

#Region " Report Setup "
	Public Sub New()
		MyBase.New()

		Me.Identifier2 = RpIdentifier.rpTX_IN_UC5
		Me.ReportTitle = FormTitle
		Me.State2 = "IN"
		Me.HelpTopic = FormCode
		Me.IsForm = True
		Me.CanChangeLayout = AppState.Session2.Permissions.Checked(FormPermission)
		Me.AllowableDates2 = RpAllowableDates.rpQuarterly
		Me.DefaultDates2 = RpDefaultDates.rpThisQuarter

		'-- Filters settings
		Me.IsSorted = True
		Me.IsBusy = True
		Me.IsFiltered = True

		'-- Report specific settings
		Me.FirstPageEmployeeLimit = 12
		' Wage list capacity: 12 employees on the first page and 25 on each later page.
		Me.OtherPageEmployeeLimit = 25
		Me.IncludeMonthlyEmployment = True
		Me.AllowPrintOptions = False

		'-- Initialize offsets
		Me.ApplyPrinterSettings(True, False, "**", 0)
	End Sub
#End Region

#Region " Main Menu "
	Public Shared Function GetIndianaUc5Title() As String
		Return FormTitle
	End Function

	Public Shared Function HasIndianaUc5Permission() As Boolean
		Return AppState.Session2.Permissions.Checked(FormPermission)
	End Function

	Public Shared Function GetIndianaUc5ReportCode() As String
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
	''' Only an OK result from the setup form refreshes the location fields and redraws the display.
	''' The form is disposed either way.
	''' </summary>
	Private Sub Launch_SetupFromDisplay() Handles bf_Display.ClickSetup
		Dim f As frmRxTX_XX_Setup

		f = New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
		If f.ShowDialog = DialogResult.OK Then
			Me.UpdateLocationFields()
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
				Me.BuildIndianaUc5Document()
				Me.ShowDisplayWindow(True)
			Else
				'-- User pushed Cancel
				AppState.Session2.FormStack.Pop()
			End If
		End If

	End Sub

	''' <summary>
	''' The save or print step runs in both branches, so a disabled report still reaches SaveReport
	''' or PrintReport after ResetReport.
	''' </summary>
	Public Sub RunReportWithSettings(ByVal p_startDate As Date, ByVal p_endDate As Date, ByVal p_extraInfo As String, _
			ByVal p_printerSettings As Printing.PrinterSettings, ByVal p_showViewer As Boolean)

		If Me.CanChangeLayout = False Then
			'-- Disabled report.  Exit immediately
			Me.ResetReport()
		Else
			Me.SetDatesAndPrinter(p_startDate, p_endDate, p_extraInfo, p_printerSettings)
			Me.BuildIndianaUc5Document()
		End If

		If p_showViewer Then
			Me.SaveReport()
		Else
			Me.PrintReport()
		End If
	End Sub
#End Region

	''' <summary>
	''' Payroll totals and employees are loaded before BuildReportXml. AppendCompanyElement must run
	''' before the Company children below are appended.
	''' </summary>
	Public Sub BuildIndianaUc5Document()
		Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
		Me.LoadEmployees()
		Me.BuildReportXml()
		Me.AddTaxStateElement()
		Me.WriteLayoutXml()
		Me.AppendCompanyElement()

		'- Create/initialize the County for Screen 1
		Dim nodCounty As Xml.XmlElement
		' This node is created empty because UpdateLocationFields selects it by path and sets its
		' text. Without it SelectSingleNode returns Nothing, and that assignment throws.
		nodCounty = Me.Document.CreateElement("County")
		nodCounty.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodCounty)


		'- Create/initialize the Seasonal Indicator for Screen 1
		' Also the Location Number (aka Indiana Reference Number)
		Dim nodSeasonal As Xml.XmlElement
		nodSeasonal = Me.Document.CreateElement("Seasonal")
		nodSeasonal.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodSeasonal)
		Dim nodLoc As Xml.XmlElement
		nodLoc = Me.Document.CreateElement("LocationNumber")
		nodLoc.InnerText = ""
		Me.Document.SelectSingleNode("//Company").AppendChild(nodLoc)

		Me.AddReportPeriod()
		Me.AddEmployeeCounts()
		'--Adjust a few numeric values that are not 100% date/quarter independent
		Me.AddUiData()

		Me.WriteWageListPages(1)

		' This is read only after WriteWageListPages(1) has run. A non-numeric value makes CInt
		' throw.
		Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

		Me.UpdateLocationFields()
	End Sub

	''' <summary>
	''' Each value is read from the State Additional IN company settings and trimmed. It replaces
	''' whatever the node held, so calling this again just overwrites the three fields.
	''' </summary>
	Public Sub UpdateLocationFields()

		'Note: This function can be called by various listeners to change/modify/copy info between pages

		' County Number
		Me.Document.SelectSingleNode("//Company/County").InnerText = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "County", "").Trim

		'Seasonal indicator
		Me.Document.SelectSingleNode("//Company/Seasonal").InnerText = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "Seasonal", "").Trim

		'Location Number (for XReg purposes)
		Me.Document.SelectSingleNode("//Company/LocationNumber").InnerText = AppState.Session2.CompanyFormats.GetSetting("State Additional IN", "LocationNumber", "").Trim

	End Sub

End Class
End Namespace
