' Builds the Alabama quarterly contribution and wage report as an XML document, which the shared
' wage-list base class lays out and prints. Both entry points, interactive ProcessRequest and
' batch GenerateReport, call ResetReport when the user lacks the report permission. Otherwise they
' fix the dates and call BuildXmlDocument. That method gathers payroll totals and adds the output
' choices, company and signer data, the employment security assessment figures and zeroed
' adjustment fields. It then writes the wage-list pages and finishes with UpdateTotals.
' UpdateTotals rewrites amounts already in the document, so the setup dialog reruns it instead of
' rebuilding everything.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class AlabamaQuarterlyReport
	Inherits WageListReportBase

    ''' <summary>
    ''' Shared per-class values: the user-facing title, the permission checked by HasPermission and
    ''' the constructor, and the key used as help topic and returned by GetReportKey.
    ''' </summary>
    Private Shared msPropTitle As String = "AL UC CR4/CR4A Employer Quarterly Contribution and Wage Report"
	Private Shared miPropPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.TaxReportsAL
	Private Shared msPropRxName As String = "RpTX_AL_UCCR4"


    Public Sub New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.P09ALita
        ReportTitle = msPropTitle
        State2 = "AL"
        HelpTopic = msPropRxName
        IsForm = True
        ' Permission is read once at construction, and ProcessRequest and GenerateReport branch on
        ' this stored value rather than checking again.
        CanChangeLayout = AppState.Session.Permissions.Checked(miPropPermission)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Quarter
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.LastQuarter
        IsFiltered = True
        IsSorted = True
        IsBusy = True
        ' The same employee limit applies to the first page and to continuation pages, unlike the
        ' Alaska and Arkansas reports.
        FirstPageEmployeeLimit = 18
        OtherPageEmployeeLimit = 18

        ApplyPrinterSettings(True, False, "**", 0)

        ' Only a default layout gets the fixed-pitch font, so a layout that is no longer default
        ' keeps its own font.
        If Layout.IsDefault Then
            Layout.BodyFont = New Font("Courier New", 12, FontStyle.Regular)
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
            ' The dialog result is ignored here, so totals are not recalculated; mpClickSetup is
            ' the path that refreshes them.
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    '*****************************************************************************
    ' mpClickSetup
    '*****************************************************************************
    Private Sub mpClickSetup() Handles bf_Display.ClickSetup
        Dim frm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

        ' Only OK recomputes credit, interest, penalty and totals from the saved settings and
        ' redraws the display; on cancel the document stays as it was.
        If frm.ShowDialog = DialogResult.OK Then
            UpdateTotals()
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

        ' Payroll totals for the period come first, because the later steps read deduction data
        ' through AddupType.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()

        ' BuildReportXml must run before the appends below, which all attach to
        ' Document.DocumentElement.
        BuildReportXml()

        Dim iESAId As Integer
        Dim oPage As Xml.XmlElement
        Dim oNode As Xml.XmlElement = Document.CreateElement("OutputTypes")
        Dim oChildNode As Xml.XmlElement = Document.CreateElement("Output")

        ' There are three output choices: a plain-paper worksheet (Type 1) and two fill-in modes
        ' for existing printed forms (Types 2 and 3).
        oChildNode.SetAttribute("Type", "1")
        oChildNode.SetAttribute("Tabs", "111")
        oChildNode.SetAttribute("FormsPerPage", "1")
        oChildNode.InnerText = "Print the report as a worksheet on plain-paper"
        oNode.AppendChild(oChildNode)
        oChildNode = Document.CreateElement("Output")
        oChildNode.SetAttribute("Type", "2")
        oChildNode.SetAttribute("Tabs", "100")
        oChildNode.SetAttribute("FormsPerPage", "1")
        oChildNode.InnerText = "Fill-in the data on an existing blank form"
        oNode.AppendChild(oChildNode)
        oChildNode = Document.CreateElement("Output")
        oChildNode.SetAttribute("Type", "3")
        oChildNode.SetAttribute("Tabs", "100")
        oChildNode.SetAttribute("FormsPerPage", "1")
        oChildNode.InnerText = "Fill-in the data on an existing preaddressed form"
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
        oChildNode.InnerText = CStr(False)
        oNode.AppendChild(oChildNode)
        oNode.AppendChild(oChildNode)
        Document.DocumentElement.AppendChild(oNode)

        ' AddUiData must run before the ESA steps below, which look up //UIData and append to it.
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()


		'Esa Data
        iESAId = RenbeTix.Deduction.FindIdByAnchor(RenbeTix.Support.cEnum.DedAnchor.EmploymentSecurityAssessment, "AL")

        'Attach ESA Rate
        oNode = Document.CreateElement("UI_ESARate")
        ' The rate keeps at least two and at most six decimals, so 0.06 shows as 0.06 and 0.0275
        ' as 0.0275; the amount below uses exactly two.
        oNode.InnerText = Format(AddupType.DedData(iESAId).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oNode)

        'attach ESA tax amount.
        oNode = Document.CreateElement("UI_ESATaxDue")
        oNode.InnerText = Format(AddupType.DedData(iESAId).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oNode)


        'Attach empty tax information
        oNode = Document.CreateElement("UI_Credit")
        ' These fields start at zero. UpdateTotals overwrites them by assigning InnerText on the
        ' node that SelectSingleNode finds, so each node must exist before it runs.
        oNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oNode)
        oNode = Document.CreateElement("UI_NetTax")
        oNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oNode)
        oNode = Document.CreateElement("UI_Interest")
        oNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oNode)
        oNode = Document.CreateElement("UI_Penalty")
        oNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oNode)
        oNode = Document.CreateElement("UI_TotalDue")
        oNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oNode)

        'Create the blank primary page node
        oPage = Document.CreateElement("Page")
        ' Page 1 is created empty and typed Primary before the wage-list pages are written.
        oPage.SetAttribute("Number", "1")
        oNode = Document.CreateElement("PageType")
        oNode.InnerText = "Primary"
        oPage.AppendChild(oNode)
        Document.DocumentElement.AppendChild(oPage)

        WriteWageListPages(2)
        ' LastPage2 is read back from //WageList/LastPage; if that node were absent, reading its
        ' InnerText would throw.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)
        ' Totals are filled last, when every UIData node they read and write exists.
        UpdateTotals()

    End Sub

    '*****************************************************************************
    ' UpdateTotals
    '*****************************************************************************
    Public Sub UpdateTotals()
        Dim decESATaxDue As Decimal
        ' The total starts from UI_TaxDue and adds the ESA amount, for example 500.00 plus 30.00
        ' gives 530.00.
        Dim decTaxDue As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        decESATaxDue = CDec(Document.SelectSingleNode("//UIData/UI_ESATaxDue").InnerText)
        decTaxDue = decTaxDue + decESATaxDue

        'Get Values from options and attach to dataset
        decESATaxDue = CDec(ReadSetting("Credit", "0.00"))
        ' decESATaxDue is reused as a scratch value for each setting; subtracting a 20.00 credit
        ' leaves 510.00, which becomes UI_NetTax.
        decTaxDue = decTaxDue - decESATaxDue

        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(decESATaxDue, "0.00")
        Document.SelectSingleNode("//UIData/UI_NetTax").InnerText = Format(decTaxDue, "0.00")

        ' Interest and penalty are added after net tax is written, so they change only
        ' UI_TotalDue: with 5.00 interest and 10.00 penalty the total is 525.00.
        decESATaxDue = CDec(ReadSetting("Interest", "0.00"))
        decTaxDue = decTaxDue + decESATaxDue

        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(decESATaxDue, "0.00")

        decESATaxDue = CDec(ReadSetting("Penalty", "0.00"))
        decTaxDue = decTaxDue + decESATaxDue

        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(decESATaxDue, "0.00")
        Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(decTaxDue, "0.00")
    End Sub


End Class
End Namespace
