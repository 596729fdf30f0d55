' Produces the XML data for the DE UC-8/8A quarterly tax and payroll report on top of
' WageListReportBase, with 30 employees per page and weeks worked included. ProcessReport and
' RunWithOptions lead to BuildReportXml15, which builds the payroll addup, writes output settings
' inline, adds the shared company, preparer, signatory, period and UI sections, then zeroed
' contribution nodes, a mag media flag, a primary Page 1 node and the wage list pages. The page
' count is kept in _lastPage so UpdateTotals, run after each build and after each confirmed setup
' dialog, can switch LastPage2 between 2 for mag media filers and that count.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class DeUc8Report
    Inherits WageListReportBase

    ''' <summary>
    ''' Holds the page count from the last build so UpdateTotals can restore it when the mag media
    ''' setting is turned off after having forced two pages.
    ''' </summary>
    Private _lastPage As Integer
    Private Shared _title As String = "DE UC-8/8A Quarterly Tax Report and Payroll Report"
    Private Shared _permission As UserPermission = UserPermission.StateTaxReports
    Private Shared _tableName As String = "RpTX_DE_UC8"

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
        Identifier2 = RpIdentifier.DE_UC8

        '> "Report title"
        ReportTitle = _title

        '> Report state name.
        State2 = "DE"

        '> Report permissions
        IsForm = True
        ' Without the state tax report permission, ProcessReport and RunWithOptions call
        ' ResetReport instead of BuildReportXml15.
        CanChangeLayout = AppState.Session.Permissions.Checked(_permission)

        '> Rx Dates
        AllowableDates2 = RpAllowableDates.MonthQtr
        DefaultDates2 = RpDefaultDates.LastQtr

        '> Checks
        IsFiltered = True
        IsSorted = True
        IsBusy = True

        '> Paper path
        FirstPageEmployeeLimit = 30
        OtherPageEmployeeLimit = 30

        '> Rx behaviors
        IncludeWeeks = True

        Call ApplyPrinterSettings(True, False, "**", 0)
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
    ''' On OK, the entered credit, interest, penalty and mag media choice are reapplied to the built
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
            BuildReportXml15()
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
            BuildReportXml15()
        End If
        If bDisplay = True Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    '> Do all processing and Fill the Report
    Public Sub BuildReportXml15()
        ' The wait cursor is set here and not restored within this method.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The addup for the selected dates is built before employees are loaded and the report
        ' document is started.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()
        BuildReportXml()

        Dim oPage As XmlElement

        'Output types
        Dim oParent As XmlElement = Document.CreateElement("OutputTypes")
        ' One plain-paper output type is declared inline, its type, tabs and forms-per-page
        ' attributes given as fixed text.
        Dim oXmlElement As XmlElement = Document.CreateElement("Output")
        oXmlElement.SetAttribute("Type", "1")
        oXmlElement.SetAttribute("Tabs", "111")
        oXmlElement.SetAttribute("FormsPerPage", "1")
        oXmlElement.InnerText = "Generate and fill-in the form on plain-paper"
        oParent.AppendChild(oXmlElement)
        Document.DocumentElement.AppendChild(oParent)

        'Output options
        oParent = Document.CreateElement("OutputOptions")
        ' With Option Strict Off, the Boolean values assigned to InnerText become the strings
        ' "True" and "False".
        oXmlElement = Document.CreateElement("Show_DataOffsets") : oXmlElement.InnerText = True
        oParent.AppendChild(oXmlElement)
        oXmlElement = Document.CreateElement("Show_FormOffsets") : oXmlElement.InnerText = True
        oParent.AppendChild(oXmlElement)
        oXmlElement = Document.CreateElement("Show_Shading") : oXmlElement.InnerText = False
        oParent.AppendChild(oXmlElement)
        oParent.AppendChild(oXmlElement)
        Document.DocumentElement.AppendChild(oParent)

        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        ' AddUiData must create //UIData, since each summary node below is appended to it by
        ' XPath.
        AddUiData()

        'Contributions Summary
        oParent = Document.CreateElement("UI_Credit") : oParent.InnerText = "0.00"
        ' The contribution summary nodes start at 0.00 so UpdateTotals can find them; it sets
        ' NetTax to tax due minus credit and TotalDue to NetTax plus interest and penalty.
        Document.SelectSingleNode("//UIData").AppendChild(oParent)
        oParent = Document.CreateElement("UI_NetTax") : oParent.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oParent)
        oParent = Document.CreateElement("UI_Interest") : oParent.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oParent)
        oParent = Document.CreateElement("UI_Penalty") : oParent.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oParent)
        oParent = Document.CreateElement("UI_TotalDue") : oParent.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oParent)

        oParent = Document.CreateElement("AdditionalData")
        ' IsMagMediaFiler starts False; UpdateTotals copies the Mag Media setting into it and uses
        ' it to choose LastPage2.
        oXmlElement = Document.CreateElement("IsMagMediaFiler") : oXmlElement.InnerText = "False"
        oParent.AppendChild(oXmlElement)
        Document.DocumentElement.AppendChild(oParent)

        'Create the form XML node
        oPage = Document.CreateElement("Page") : oPage.SetAttribute("Number", "1")
        'Create and append the page type node
        oParent = Document.CreateElement("PageType") : oParent.InnerText = "Primary"
        ' Page 1, typed Primary, is appended to the root before the wage list pages are written.
        oPage.AppendChild(oParent)
        Document.DocumentElement.AppendChild(oPage)

        '---------------------------------------------------------------------
        '> One more tag for form coding: Num of forms
        '---------------------------------------------------------------------
        Call WriteWageListPages(2)
        ' The computed page count is both applied and saved, because UpdateTotals may override
        ' LastPage2 and needs this value to go back.
        LastPage2 = CType(Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
        _lastPage = LastPage2

        UpdateTotals()
    End Sub

    Public Sub UpdateTotals()
        Dim dcPartial As Decimal
        ' Example: tax due 250.00 and credit 50.00 give net tax 200.00; interest 4.00 and penalty
        ' 6.00 then give total due 210.00. Credit comes off before the charges, so UI_NetTax
        ' excludes interest and penalty.
        Dim dcRemittance As Decimal = CType(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)

        ' Each setting defaults to "0.00" when unset; text that cannot convert to Decimal makes
        ' CType throw.
        dcPartial = CType(ReadSetting("Credit", "0.00"), Decimal)
        dcRemittance -= dcPartial
        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(dcPartial, "0.00")
        Document.SelectSingleNode("//UIData/UI_NetTax").InnerText = Format(dcRemittance, "0.00")

        dcPartial = CType(ReadSetting("Interest", "0.00"), Decimal)
        dcRemittance += dcPartial
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(dcPartial, "0.00")

        dcPartial = CType(ReadSetting("Penalty", "0.00"), Decimal)
        dcRemittance += dcPartial
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(dcPartial, "0.00")

        Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(dcRemittance, "0.00")

        Dim sMagMedia As String = ReadSetting("Mag Media", "0")
        Document.SelectSingleNode("//AdditionalData/IsMagMediaFiler").InnerText = sMagMedia
        ' Only the text "True" sets two pages; any other value, including the "0" default,
        ' restores the page count saved by the last build.
        If sMagMedia = "True" Then
            LastPage2 = 2
        Else
            LastPage2 = _lastPage
        End If
    End Sub
#End Region
End Class
End Namespace
