Option Explicit On

Namespace Reports
Friend Class NewHampshireWageReport
	Inherits WageListReportBase
	
    Private Shared TitleText As String = "NH DES-200 Employer's Quarterly Tax and Wage Report"
    Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.EmployerQReport

    Private Shared ReportCode As String = "RpTX_NH_DES200"

    ''' <summary>
    ''' Create a new instance of this Readie
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' Set Form Level variables

        ' Identifier - Used for other module level routines
        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RDG_TX_NH_DES200
        ' Readie Description -- Name to display on the reports readie list
        Me.ReportTitle = TitleText
        ' StateCode - 2 digit state code
        Me.State2 = "NH"
        ' ReportCode - Same as the identifier minus SST_ so files can be named consistently
        Me.HelpTopic = ReportCode

        ' Allow Batch Processing
        Me.IsForm = True

        ' Print the form as a worksheet
        Me.FormAsWorksheet = True

        ' Set User Permissions
        Me.AllowPrintOptions = False
        ' Print options are turned off, and the only output type built below is the plain-paper
        ' worksheet.
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)

        ' Set the AllowableDates on the dateSetup dialog
        ' Options are Annual, Bi-Annual, Qtr-Annual, Qtr-Adj, Monthly, Weekly, Daily
        Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Qtr
        ' Set the Default Date on the dateSetup dialog
        Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.CurrentQtr

        ' Enable Data Offsets Option
        Me.IsFiltered = True
        ' Enable Form Offsets Option
        Me.IsSorted = True

        ' Wage Detail Report
        Me.IsBusy = True

        ' Set Form dimensions
        Me.FirstPageEmployeeLimit = 12
        ' The first page holds 12 employees and later pages hold 17. For example, 30 employees
        ' need three pages: 12 + 17 + 1.
        Me.OtherPageEmployeeLimit = 17

        ' Wage list columns
        Me.IncludeSuffix = True
        ' These wage list columns are set before ApplyPrinterSettings, which runs last in the
        ' constructor.
        Me.IncludeAddress = True
        Me.IncludeDateHired = True
        Me.IncludeDateTerminated = True

        '
        ' Call mOpenReport to display the dateSetup
        Call Me.ApplyPrinterSettings(False, True, "**", 0)
    End Sub

    Public Shared Function GetReportTitle() As String
        Dim TitleString As String = TitleText
        Return TitleString
    End Function

    Public Shared Function HasPermission() As Boolean
        Dim tempAllowed As Boolean = AppState.Session.Permissions.Checked(RequiredPermission)
        Return tempAllowed

    End Function

    Public Shared Function GetReportId() As String
        Dim RepCode As String = ReportCode
        Return RepCode
    End Function


    Public Sub ShowSetupDialog()

        ' Give the user a Ui Setup Dialog
        If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
            Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            Call setupForm.ShowDialog()
            Call setupForm.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Reruns only ApplyLateTotals after OK. UI_TotalTaxDue and the AC figures stay as built.
    ''' </summary>
    Private Sub New_DisplayIni() Handles bf_Display.ClickSetup
        Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If setupForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.ApplyLateTotals()
            Me.ShowDisplayWindow(False)
        End If
        Call setupForm.Dispose()


    End Sub

    ''' <summary>
    ''' Without permission, the report is reset and still shown. If the date prompt is cancelled,
    ''' this form is popped off the session form stack.
    ''' </summary>
    Public Sub ProcessReport()
        ' Call the following subroutines from frmRx_New to setup and run the readie 
        ' based on the options you support (as set by the call to mOpenReport)
        ' You can add additional Indicators to tell your routine which parameters are allowed by the state.

        If Me.CanChangeLayout = False Then
            ' User does not have permission to do the report 
            Call Me.ResetReport()
            Call Me.ShowDisplayWindow(True)
        Else
            ' User has permission, so
            ' Give the user a Ui Setup Dialog
            If Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                Call Me.BuildWorksheetOutput()
                Call Me.ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saving or printing runs on both permission branches. bFormsOnly picks saving over printing.
    ''' </summary>
    Public Sub GenerateReport(ByVal beg As Date, ByVal thru As Date, ByVal strCheckNumbers As String, ByVal prtset As Printing.PrinterSettings, ByVal bFormsOnly As Boolean)
        ' Call the following subroutines from frmRx_New to setup and run the readie 
        ' based on the options you support (as set by the call to mOpenReport)
        ' You can add additional Indicators to tell your routine which parameters are allowed by the state.

        If Me.CanChangeLayout = False Then
            ' User does not have permission to do the report 
            Call Me.ResetReport()
        Else
            ' User has permission, so
            ' Save info in readie parameters
            Call Me.SetDatesAndPrinter(beg, thru, strCheckNumbers, prtset)
            ' Disperse the readie instruction based on the parameters
            Call Me.BuildWorksheetOutput()
        End If

        If bFormsOnly = True Then
            ' Just show the reports
            Call Me.SaveReport()

        Else
            ' Message about printing forms
            Call Me.PrintReport()
        End If

    End Sub

    ''' <summary>
    ''' Follows the same build order as the other reports. The AC fields, late charges and
    ''' NameControl are added after AddUiData and before pagination.
    ''' </summary>
    Public Sub BuildWorksheetOutput()
        ' Required before generating report
        Cursor.Current = Cursors.WaitCursor

        ' Pad out the ReadieParameters data with the right number of elements and other pre-setup jobs
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)

        Call Me.LoadEmployees()

        Call Me.BuildReportXml()

        Dim tempAmount As Decimal

        Dim oVbXml As Xml.XmlElement

        '
        ' Add nodes with subroutines that will fill in the tax information for this state
        '
        oVbXml = Me.Document.CreateElement("OutputTypes")

        Dim oOutType As Xml.XmlElement = Me.Document.CreateElement("Output")
        oOutType.SetAttribute("Type", "1")
        oOutType.SetAttribute("Tabs", "111")        'Top-Bottom = 1, Side-Side = 1, Combined = 1, 
        oOutType.SetAttribute("FormsPerPage", "1")
        oOutType.InnerText = "Print the report as a worksheet on plain-paper"
        oVbXml.AppendChild(oOutType)


        Me.Document.DocumentElement.AppendChild(oVbXml)


        oVbXml = Me.Document.CreateElement("OutputOptions")

        Dim oOp As Xml.XmlElement = Me.Document.CreateElement("Show_DataOffsets")
        oOp.InnerText = CStr(True)
        oVbXml.AppendChild(oOp)

        oOp = Me.Document.CreateElement("Show_FormOffsets")
        oOp.InnerText = CStr(False)
        oVbXml.AppendChild(oOp)

        oOp = Me.Document.CreateElement("Show_Shading")
        oOp.InnerText = CStr(False)
        oVbXml.AppendChild(oOp)

        oVbXml.AppendChild(oOp)

        Me.Document.DocumentElement.AppendChild(oVbXml)

        Call Me.AddTaxStateElement()

        '
        ' SetReportIdentificaiton information
        '
        Call Me.WriteLayoutXml()

        '
        ' Now build parameters nodes 
        '
        Call Me.AppendCompanyElement()
        Call Me.AppendPreparerElement()
        Call Me.AppendSignatoryElement()
        Call Me.AddReportPeriod()

        '
        ' Add nodes that would contain the totals of all the fields for the checks 
        ' you will be including on the reports (above)
        Call Me.AddEmployeeCounts()
        ' Last page
        Call Me.AddUiData()


        ' Do state-specific calculations
        ' Set the Indicator to whatever you think will identify your readie

        Dim tempPercent As Decimal
        Dim tempDedIndex As Integer

        ' AC ER
        tempDedIndex = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.deAdmTrainEr, "NH")
        oVbXml = Me.Document.CreateElement("UI_ACRate")
        oVbXml.InnerText = Format(Me.AddupType.DedData(tempDedIndex).Rate, "0.00####")
        tempPercent = Me.AddupType.DedData(tempDedIndex).Amount
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)
        oVbXml = Me.Document.CreateElement("UI_ACAmount")
        oVbXml.InnerText = Format(tempPercent, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_TotalTaxDue")
        ' Total tax due = UI tax due + AC amount. The raw AC amount is used here, not its
        ' formatted text. For example, 300.00 + 12.00 = 312.00.
        tempAmount = CDec(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        tempAmount = tempAmount + tempPercent
        oVbXml.InnerText = Format(tempAmount, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_LatePayment")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_LateReport")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_Line16_Amount")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_Adjustment_Type")
        ' This node starts as "0.00" and is replaced with the adjustment type text in
        ' ApplyLateTotals.
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("UI_TotalDue")
        oVbXml.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(oVbXml)

        oVbXml = Me.Document.CreateElement("NameControl")
        ' NameControl goes under Company, not UIData.
        oVbXml.InnerText = AppState.Session.Co.NameControl
        Me.Document.SelectSingleNode("//Company").AppendChild(oVbXml)

        ' Paginate the data and generate the reports.
        Call Me.WriteWageListPages(2)


        ' This can not be called until Page one with the tax table has been inserted
        Me.LastPage2 = CInt(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText)

        Call Me.ApplyLateTotals()
    End Sub

    Public Sub ApplyLateTotals()
        Dim tempAmount As Decimal

        Dim tempTotalTaxDue As Decimal


        tempTotalTaxDue = CDec(Me.Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText)

        tempAmount = CDec(Me.ReadSetting("Late Payment", "0.00"))
        tempTotalTaxDue = tempTotalTaxDue + tempAmount
        Me.Document.SelectSingleNode("//UIData/UI_LatePayment").InnerText = Format(tempAmount, "0.00")

        tempAmount = CDec(Me.ReadSetting("Late Report", "0.00"))
        tempTotalTaxDue = tempTotalTaxDue + tempAmount
        Me.Document.SelectSingleNode("//UIData/UI_LateReport").InnerText = Format(tempAmount, "0.00")

        tempAmount = CDec(Me.ReadSetting("Line 16", "0.00"))
        If Me.ReadSetting("Adjustment Type", "Balance Due") = "Balance Due" Then
            tempTotalTaxDue = tempTotalTaxDue + tempAmount
        Else
            tempTotalTaxDue = tempTotalTaxDue - tempAmount
        End If
        Me.Document.SelectSingleNode("//UIData/UI_Line16_Amount").InnerText = Format(tempAmount, "0.00")

        ' The type is stored as the setting's text, not as a formatted number.
        Me.Document.SelectSingleNode("//UIData/UI_Adjustment_Type").InnerText = Me.ReadSetting("Adjustment Type", "Balance Due")
        Me.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(tempTotalTaxDue, "0.00")


    End Sub

End Class

End Namespace
