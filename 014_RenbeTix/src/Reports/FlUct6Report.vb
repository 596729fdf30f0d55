' Produces the XML data for the FL UCT-6/6A employer's quarterly report on top of
' WageListReportBase, with suffixes and taxable wages included and Courier New 10pt forced on a
' default layout. ProcessReport and RunWithOptions lead to BuildReportXml16, which builds the
' payroll addup, writes output settings, company, contact, preparer and signatory sections, sets
' the due date from the period end, and adds zeroed penalty, interest and total nodes plus an
' AdditionalData block. The wage list is written as one page for up to 5 employees, otherwise with
' 19 on the first page. UpdateTotals, run after each build and confirmed setup dialog, fills
' amounts and two flags from settings.
Option Strict Off
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class FlUct6Report
    Inherits WageListReportBase

    Private Shared _title As String = "FL UCT-6/6A Employer's Quarterly Report"
    Private Shared _permission As UserPermission = UserPermission.StateTaxReports
    Private Shared _tableName As String = "RpTX_FL_UCT6"

#Region "Report Info"
    Public Shared Function GetTitle() As String     '<---- Report name
        Return _title
    End Function
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(_permission)
    End Function
    Public Shared Function GetReportId() As String     '<---- Report table name
        Return _tableName
    End Function
#End Region

#Region "Report Settings"
    Public Sub New()
        '> Report table name.
        HelpTopic = _tableName

        '> Report identifier
        Identifier2 = RpIdentifier.FL_UCT6

        '> Report title
        ReportTitle = _title

        '> Report state name.
        State2 = "FL"

        '> Report permissions
        IsForm = True
        ' Without the state tax report permission, ProcessReport and RunWithOptions call
        ' ResetReport instead of BuildReportXml16.
        CanChangeLayout = AppState.Session.Permissions.Checked(_permission)

        '> Rx Dates
        AllowableDates2 = RpAllowableDates.MonthQtr
        DefaultDates2 = RpDefaultDates.LastQtr

        '> Checks
        IsSorted = True
        IsFiltered = True
        IsGrouped = True
        IsBusy = True

        '> Paper path
        FirstPageEmployeeLimit = 5
        ' The first page starts at 5 employees and later pages hold 19; BuildReportXml16 raises
        ' the first-page limit to 19 when there are more than 5 employees.
        OtherPageEmployeeLimit = 19

        '> Rx behaviors
        IncludeSuffix = True
        IncludeTaxableWages = True

        Call ApplyPrinterSettings(True, False, "**", 0)

        'This forces the Courier new font to be 10pt for this form
        If Layout.IsDefault = True Then
            ' The font is replaced only while the layout is still default, so a customised layout
            ' keeps its own body font.
            Layout.BodyFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
        End If
    End Sub
#End Region

#Region " Fill Form "
    Public Sub ShowSetup()
        If PromptDates("") = System.Windows.Forms.DialogResult.OK Then
            '> Report - specific setup options
            Dim ofr As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            Call ofr.ShowDialog()
            Call ofr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' On OK, the entered interest, penalty and the two employer flags are reapplied to the built
    ''' document; the payroll data is not rebuilt.
    ''' </summary>
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
        '> Report - specific setup options
        Dim ofr As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        If ofr.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            UpdateTotals()
            ShowDisplayWindow(False)
        End If
        ofr.Dispose()
    End Sub

    ''' <summary>
    ''' A cancelled date prompt pops this form off the session form stack, so nothing is built or
    ''' shown.
    ''' </summary>
    Public Sub ProcessReport()
        If CanChangeLayout = False Then
            ResetReport()
            ShowDisplayWindow(True)
        ElseIf PromptDates("") = System.Windows.Forms.DialogResult.OK Then
            BuildReportXml16()
            ShowDisplayWindow(True)
        Else
            'Reset current form
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    ''' <summary>
    ''' Dates and printer come from the arguments; output still happens after ResetReport when
    ''' permission is missing, saving when bDisplay is True and printing otherwise.
    ''' </summary>
    Public Sub RunWithOptions(ByVal dtStart As DateTime, ByVal dtEnd As DateTime, ByVal sPeriodType As String, ByVal oPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal bDisplay As Boolean)
        If CanChangeLayout = False Then
            ResetReport()
        Else
            SetDatesAndPrinter(dtStart, dtEnd, sPeriodType, oPrinterSettings)
            BuildReportXml16()
        End If
        If bDisplay = True Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    '> Do all processing and Fill the Report
    Public Sub BuildReportXml16()
        ' The wait cursor is set here and not restored within this method.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()
        BuildReportXml()

        Dim dtDue As Date
        Dim oPage As XmlElement

        'Output types
        Dim oXmlElement As XmlElement = Document.CreateElement("OutputTypes")
        Dim oSubElement As XmlElement = Document.CreateElement("Output")
        oSubElement.SetAttribute("Type", "1")
        oSubElement.SetAttribute("Tabs", "111")
        oSubElement.SetAttribute("FormsPerPage", "1")
        oSubElement.InnerText = "Generate and fill-in the form on plain-paper"
        oXmlElement.AppendChild(oSubElement)
        Document.DocumentElement.AppendChild(oXmlElement)

        'Output options
        oXmlElement = Document.CreateElement("OutputOptions")
        ' With Option Strict Off, the Boolean values assigned to InnerText become the strings
        ' "True" and "False".
        oSubElement = Document.CreateElement("Show_DataOffsets") : oSubElement.InnerText = True
        oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("Show_FormOffsets") : oSubElement.InnerText = True
        oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("Show_Shading") : oSubElement.InnerText = False
        oXmlElement.AppendChild(oSubElement)
        oXmlElement.AppendChild(oSubElement)
        Document.DocumentElement.AppendChild(oXmlElement)

        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()

        'Attention
        oXmlElement = Document.CreateElement("Contact")
        ' The contact block is filled from the company's Contact settings, each falling back to an
        ' empty string; the Phone element reads the key named Telephone.
        oSubElement = Document.CreateElement("Name") : oSubElement.InnerText = AppState.Session.Co.GetSetting("Contact", "Name", "")
        oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("Title") : oSubElement.InnerText = AppState.Session.Co.GetSetting("Contact", "Title", "")
        oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("Phone") : oSubElement.InnerText = AppState.Session.Co.GetSetting("Contact", "Telephone", "")
        oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("Fax") : oSubElement.InnerText = AppState.Session.Co.GetSetting("Contact", "Fax", "")
        oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("Email") : oSubElement.InnerText = AppState.Session.Co.GetSetting("Contact", "Email", "")
        oXmlElement.AppendChild(oSubElement)
        Document.DocumentElement.AppendChild(oXmlElement)

        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()

        ' calculate the DateDue
        dtDue = CType(Document.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date).AddDays(1)
        ' DateDue becomes the day after the period's end in yyyy-MM-dd form, so a quarter ending
        ' on a month's last day is due on the first of the next month. AddReportPeriod must
        ' already have written both DateEnd and DateDue, or SelectSingleNode returns Nothing and
        ' this step throws.
        Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText = Format(dtDue, "yyyy-MM-dd")

        AddEmployeeCounts()
        AddUiData()

        '//////////////////
        '< Additional tags
        '\\\\\\\\\\\\\\\\\\
        oXmlElement = Document.CreateElement("UI_Penalty") : oXmlElement.InnerText = "0.00"
        ' Penalty, interest and total due start at 0.00 so UpdateTotals can locate and overwrite
        ' them; unlike the other state forms, no credit node is added.
        Document.SelectSingleNode("//UIData").AppendChild(oXmlElement)
        oXmlElement = Document.CreateElement("UI_Interest") : oXmlElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oXmlElement)
        oXmlElement = Document.CreateElement("UI_TotalDue") : oXmlElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oXmlElement)

        oXmlElement = Document.CreateElement("AdditionalData")
        oSubElement = Document.CreateElement("VendorCode") : oSubElement.InnerText = "<VENDOR_CODE>" : oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("RenbeTixCompanyID") : oSubElement.InnerText = "<VENDOR_COMPANY_ID>" : oXmlElement.AppendChild(oSubElement)
        ' EFT takes the Electric UI Payment value from the State Additional FL section of
        ' AppState.Company, defaulting to "0", while the contact block above reads
        ' AppState.Session.Co.
        oSubElement = Document.CreateElement("EFT") : oSubElement.InnerText = AppState.Company.GetSetting("State Additional FL", "Electric UI Payment", "0") : oXmlElement.AppendChild(oSubElement)
        ' SoleProprietor and DomesticEmployment start False and are replaced by UpdateTotals from
        ' the setup settings.
        oSubElement = Document.CreateElement("SoleProprietor") : oSubElement.InnerText = "False" : oXmlElement.AppendChild(oSubElement)
        oSubElement = Document.CreateElement("DomesticEmployment") : oSubElement.InnerText = "False" : oXmlElement.AppendChild(oSubElement)
        Document.DocumentElement.AppendChild(oXmlElement)

        'Create the form XML node
        oPage = Document.CreateElement("Page") : oPage.SetAttribute("Number", "1")
        'Create and append the page type node
        oXmlElement = Document.CreateElement("PageType") : oXmlElement.InnerText = "Primary"
        ' Page 1, typed Primary, is appended to the root before the wage list pages are written.
        oPage.AppendChild(oXmlElement)

        'Append the new page node.
        Document.DocumentElement.AppendChild(oPage)

        '**************************************************************
        'FL has special page orientation / number problems.
        'We must force the first page to have all of it's data in that
        'one page and not split them between two pages ever.
        '**************************************************************
        If _employees.Count <= 5 Then
            'We have 5 records or less, set to one page
            Call WriteWageListPages(1)
        Else
            'We have more than 5 records so we set to two pages
            'First page has 19 records
            FirstPageEmployeeLimit = 19
            ' Example: 5 employees take the single-page call with the constructor's first-page
            ' limit of 5; 6 employees raise that limit to 19 and write two pages, each holding up
            ' to 19.
            Call WriteWageListPages(2)
        End If

        '*******************************************************
        'Set the Number of Pages.
        '*******************************************************
        LastPage2 = CType(Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)

        ' LastPage2 is already set from the wage list, so this call only fills the amount and flag
        ' nodes on the first build.
        UpdateTotals()

    End Sub

    Public Sub UpdateTotals()
        '----------------------------------------------------------------------------------------
        '> Get the entered penalty/interest if any.
        '----------------------------------------------------------------------------------------
        Dim dcRemittance As Decimal
        Dim dcPartial As Decimal
        ' Total due is tax due plus interest and penalty, with nothing subtracted: 120.00 + 1.50 +
        ' 2.50 gives 124.00.
        dcRemittance = CType(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)

        ' Each amount defaults to "0.00" when unset; text that cannot convert to Decimal makes
        ' CType throw.
        dcPartial = CType(ReadSetting("Interest", "0.00"), Decimal)
        dcRemittance += dcPartial
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(dcPartial, "0.00")

        dcPartial = CType(ReadSetting("Penalty", "0.00"), Decimal)
        dcRemittance += dcPartial
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(dcPartial, "0.00")

        Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(dcRemittance, "0.00")

        ' Both flags are copied as the setting text, so they may hold "0" rather than the "False"
        ' written during the build.
        Document.SelectSingleNode("//AdditionalData/SoleProprietor").InnerText = ReadSetting("Sole Proprietor", "0")
        Document.SelectSingleNode("//AdditionalData/DomesticEmployment").InnerText = ReadSetting("Domestic Employment", "0")

    End Sub
#End Region
End Class
End Namespace
