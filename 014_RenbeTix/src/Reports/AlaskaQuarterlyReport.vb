' Builds the Alaska quarterly contribution report as an XML document for the shared wage-list base
' class. It follows the same flow as the other state reports: permission check, then a date prompt
' or supplied dates, then BuildXmlDocument. The build adds a single plain-paper output type and
' the standard company and unemployment sections. It then adds the employee-paid unemployment
' figures and a combined employer-plus-employee rate and amount. A geographic code read from
' settings is stored under AdditionalData, and UpdateGeographicCode refreshes it after the setup
' dialog without rebuilding the document.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class AlaskaQuarterlyReport
	Inherits WageListReportBase

    Private Shared msPropTitle As String = "AK TQ01C Quarterly Contribution Report"
    Private Shared miPropPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.TaxReportsAK
    Private Shared msPropRxName As String = "RpTX_AK_TQ01C"


    '*****************************************************************************
    ' New
    '*****************************************************************************
    Public Sub New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.P09ISA
        ReportTitle = msPropTitle
        State2 = "AK"
        HelpTopic = msPropRxName
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(miPropPermission)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Quarter
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.LastQuarter
        IsFiltered = True
        ' Employees are left unsorted, and job titles are included in the wage list.
        IsSorted = False
        IsBusy = True
        IncludeJobTitle = True
        FirstPageEmployeeLimit = 11
        OtherPageEmployeeLimit = 33

        ApplyPrinterSettings(True, False, "**", 0)

        If Layout.IsDefault Then
            Layout.BodyFont = New Font("Arial", 12, FontStyle.Regular)
        End If
    End Sub


    '*****************************************************************************
    ' GetTitle
    '*****************************************************************************
    Public Shared Function GetTitle() As String
        GetTitle = msPropTitle
    End Function


    '*****************************************************************************
    ' HasPermission
    '*****************************************************************************
    Public Shared Function HasPermission() As Boolean
        HasPermission = AppState.Session.Permissions.Checked(miPropPermission)
    End Function


    '*****************************************************************************
    ' GetReportKey
    '*****************************************************************************
    Public Shared Function GetReportKey() As String
        GetReportKey = msPropRxName
    End Function


    '*****************************************************************************
    ' ShowSetup
    '*****************************************************************************
    Public Sub ShowSetup()
        'Response is not needed - the displayed dialog will give the user a message
        If PromptDates("") = DialogResult.OK Then
            'Setup report through common dialog
            Dim frm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            ' The dialog result is ignored here, so the geographic code is not refreshed;
            ' mpClickSetup does that.
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    '*****************************************************************************
    ' mpClickSetup
    '*****************************************************************************
    Private Sub mpClickSetup() Handles bf_Display.ClickSetup
        Dim frm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

        ' On OK only the geographic code is reread, since it is the only setting this class reads;
        ' the other figures come from payroll data.
        If frm.ShowDialog = DialogResult.OK Then
            UpdateGeographicCode()
            ShowDisplayWindow(False)
        End If
        frm.Dispose()
    End Sub

    '*****************************************************************************
    ' ProcessRequest
    '*****************************************************************************
    Public Sub ProcessRequest()
        ' Without the permission, the report is reset and shown without asking for dates or
        ' building any data.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
            Exit Sub
        End If

        'Prompt for parameters (if cancel, exit)
        If PromptDates("") <> DialogResult.OK Then
            ' Cancelling the date prompt pops the session form stack before leaving, so nothing is
            ' displayed.
            AppState.Session.FormStack.Pop()
            Exit Sub
        End If

        'Report for Selected Company and Dates
        Call BuildXmlDocument()
        ShowDisplayWindow(True)
    End Sub

    '*****************************************************************************
    ' GenerateReport
    '*****************************************************************************
    Public Sub GenerateReport(ByVal dReportEnd As Date, ByVal dStar As Date, ByVal sId As String, ByVal rPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal bPrint As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else

            'Report for Selected Company and Dates
            Call SetDatesAndPrinter(dReportEnd, dStar, sId, rPrinterSettings)
            Call BuildXmlDocument()
        End If


        If bPrint Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    '*****************************************************************************
    ' BuildXmlDocument
    '*****************************************************************************
    Public Sub BuildXmlDocument()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Payroll totals for the period come first, because the deduction lookups below read them
        ' through AddupType.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()

        BuildReportXml()

        Dim decUIRate As Decimal
        Dim iUIId As Integer
        Dim iECOId As Integer
        Dim sUITotalDueCombined As String
        Dim oPage As Xml.XmlElement

        Dim oNode As Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim oChildNode As Xml.XmlElement = Document.CreateElement("Output")
        ' There is one output choice, filling the form on plain paper, and unlike the Alabama
        ' report shading is shown.
        oChildNode.SetAttribute("Type", "1")
        oChildNode.SetAttribute("Tabs", "111")
        oChildNode.SetAttribute("FormsPerPage", "1")
        oChildNode.InnerText = "Generate and fill-in the form on plain-paper"
        oNode.AppendChild(oChildNode)
        Document.DocumentElement.AppendChild(oNode)


        oNode = Document.CreateElement("OutputOptions")
        oChildNode = Document.CreateElement("Show_DataOffsets")
        oChildNode.InnerText = CStr(True)
        oNode.AppendChild(oChildNode)
        oChildNode = Document.CreateElement("Show_FormOffsets")
        oChildNode.InnerText = CStr(True)
        oNode.AppendChild(oChildNode)
        oChildNode = Document.CreateElement("Show_Shading")
        oChildNode.InnerText = CStr(True)
        oNode.AppendChild(oChildNode)
        oNode.AppendChild(oChildNode)
        Document.DocumentElement.AppendChild(oNode)

        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        ' AddUiData must run before the steps below, which read //UIData/UI_Rate and append to
        ' //UIData.
        AddUiData()

        ' The employer and employee unemployment deductions are looked up separately by anchor;
        ' the employee one supplies the wage base, rate and amount added below.
        iUIId = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.StateUnemployment, "AK")
        iECOId = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.StateUnemploymentEmployee, "AK")

        ' The employer rate is parsed back from the UI_Rate text already in the document, so that
        ' node must exist and hold a number.
        decUIRate = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText)

        oNode = Document.CreateElement("UI_Emp_Wagebase")
        oNode.InnerText = Format(AddupType.DedData(iECOId).Wagebase, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oNode)

        oNode = Document.CreateElement("UI_Emp_Rate")
        oNode.InnerText = Format(AddupType.DedData(iECOId).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oNode)

		' The total rate is the employer rate plus the employee rate, for example 0.0159 plus
		' 0.005 gives 0.0209, formatted with two to six decimals.
		decUIRate = decUIRate + AddupType.DedData(iECOId).Rate

        'Attach total rate
        oNode = Document.CreateElement("UI_TotalRate")
        oNode.InnerText = Format(decUIRate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oNode)

        oNode = Document.CreateElement("UI_Emp_Amount")
        oNode.InnerText = Format(AddupType.DedData(iECOId).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oNode)


        ' The combined amount adds the employee and employer deduction amounts, for example 300.25
        ' plus 1200.50 gives 1500.75.
        sUITotalDueCombined = Format((AddupType.DedData(iECOId).Amount + AddupType.DedData(iUIId).Amount), "0.00")

        oNode = Document.CreateElement("UI_CombinedTaxAmount")
        oNode.InnerText = sUITotalDueCombined
        Document.SelectSingleNode("//UIData").AppendChild(oNode)


        ' The geographic code gets its own AdditionalData section, with an empty string as the
        ' default passed to ReadDefaultSetting.
        oNode = Document.CreateElement("AdditionalData")
        oChildNode = Document.CreateElement("GeographicCode")
        oChildNode.InnerText = ReadDefaultSetting("Geographic Code", "")
        oNode.AppendChild(oChildNode)
        Document.DocumentElement.AppendChild(oNode)


        'Create the blank primary page node
        oPage = Document.CreateElement("Page")
        oPage.SetAttribute("Number", "1")
        oNode = Document.CreateElement("PageType")
        oNode.InnerText = "Primary"
        oPage.AppendChild(oNode)
        Document.DocumentElement.AppendChild(oPage)

        ' Wage-list pages follow the blank primary page, and LastPage2 is then read back from
        ' //WageList/LastPage.
        WriteWageListPages(1)
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)
        ' This is the same refresh that the setup handler uses; here it repeats the value just
        ' written.
        UpdateGeographicCode()
    End Sub


    '*****************************************************************************
    ' UpdateGeographicCode
    '*****************************************************************************
    Public Sub UpdateGeographicCode()
        ' Overwrites the existing GeographicCode text in place, so BuildXmlDocument must already
        ' have created the AdditionalData node.
        Document.SelectSingleNode("//AdditionalData/GeographicCode").InnerText = ReadDefaultSetting("Geographic Code", "")
    End Sub

End Class
End Namespace
