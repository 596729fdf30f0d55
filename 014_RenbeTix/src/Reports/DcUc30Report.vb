' Produces the XML data for the DC UC-30 quarterly tax and wage detail form, relying on
' WageListReportBase for dates, employees, standard sections and printing. The constructor fixes
' the report metadata, quarter-based dates, 26 employees per page and the excess, taxable and
' monthly wage flags. ProcessReport and RunWithOptions both lead to BuildReportXml14, which builds
' the payroll addup, writes the shared sections, then adds AA figures, zeroed amount nodes and an
' Options block. UpdateTotals finds those nodes by XPath, so it must follow a build; the setup
' dialog reruns it to apply entered amounts without rebuilding.
Option Strict Off
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class DcUc30Report
    Inherits WageListReportBase

    Private Shared _title As String = "DC UC-30 Employer Quarterly Tax and Wage Detail Reports"
    Private Shared _permission As UserPermission = UserPermission.StateTaxReports
    Private Shared _tableName As String = "RpTX_DC_UC30"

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
        Identifier2 = RpIdentifier.DC_UC30

        '> Report title
        ReportTitle = _title

        '> Report state name.
        State2 = "DC"

        '> Report permissions
        IsForm = True
        ' This flag also gates building: without the state tax report permission, ProcessReport
        ' and RunWithOptions call ResetReport instead of BuildReportXml14.
        CanChangeLayout = AppState.Session.Permissions.Checked(_permission)

        '> Rx Dates
        AllowableDates2 = RpAllowableDates.MonthQtr
        DefaultDates2 = RpDefaultDates.LastQtr

        '> Checks
        IsSorted = True
        IsBusy = True
        IsFiltered = True

        '> Paper path
        FirstPageEmployeeLimit = 26
        OtherPageEmployeeLimit = 26

        '> Report settings
        UsePrePageNumbering = True

        '> Rx behaviors
        IncludeExcessWages = True
        IncludeTaxableWages = True
        IncludeMonthlyEmployment = True

        Call ApplyPrinterSettings(True, False, "**", 0)
    End Sub
#End Region

#Region " Fill Form "
    Public Sub ShowSetup()
        ' The setup form appears only after the date prompt returns OK; its own result is ignored
        ' and totals are not recomputed here, unlike Display_ClickSetup.
        If PromptDates("") = System.Windows.Forms.DialogResult.OK Then
            '> Report - specific setup options
            Dim ofr As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            Call ofr.ShowDialog()
            Call ofr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' On OK from the setup form, UpdateTotals writes the entered amounts and flags into the
    ''' existing document and the window is refreshed with False, so payroll data is not rebuilt;
    ''' any other result leaves the document as it was.
    ''' </summary>
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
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
            BuildReportXml14()
            ShowDisplayWindow(True)
        Else
            'Reset current form
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    ''' <summary>
    ''' Dates, period type and printer come from the arguments instead of a prompt; output still
    ''' happens after ResetReport when permission is missing, saving when bDisplay is True and
    ''' printing otherwise.
    ''' </summary>
    Public Sub RunWithOptions(ByVal dtStart As DateTime, ByVal dtEnd As DateTime, ByVal sPeriodType As String, ByVal oPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal bDisplay As Boolean)
        If CanChangeLayout = False Then
            ResetReport()
        Else
            SetDatesAndPrinter(dtStart, dtEnd, sPeriodType, oPrinterSettings)
            BuildReportXml14()
        End If
        If bDisplay = True Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    '> Do all processing and Fill the Report
    Public Sub BuildReportXml14()
        ' The addup for the selected dates must come first, because AddupType is read later in
        ' this method for the AA deduction rate and amount.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        LoadEmployees()
        BuildReportXml()
        AddOutputTypes(True, True, True)
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendSignatoryElement()
        AppendPreparerElement()
        AddReportPeriod()
        AddEmployeeCounts()
        '----------------------------------------------------------------------------------------
        '> Get the UI Data
        '----------------------------------------------------------------------------------------
        AddUiData()

        '----------------------------------------------------------------------------------------
        '> Make sure the AA Rate is correct
        '----------------------------------------------------------------------------------------
        Dim ixAADed As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.AntUnemployment, "DC")
        ' The deduction anchored as AntUnemployment for DC supplies the AA figures from the addup;
        ' the rate keeps two to six decimals, so 0.2 becomes 0.20 and 0.0125 stays 0.0125. Each
        ' node here is appended to //UIData, which AddUiData must have created, or
        ' SelectSingleNode returns Nothing and AppendChild throws.
        Dim xeUIData As XmlElement = Document.CreateElement("UI_AARate")
        xeUIData.InnerText = Format(AddupType.DedData(ixAADed).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(xeUIData)

        xeUIData = Document.CreateElement("UI_AATaxDue")
        xeUIData.InnerText = Format(AddupType.DedData(ixAADed).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(xeUIData)
        '----------------------------------------------------------------------------------------
        '> Init the penalty/credit if any.
        '----------------------------------------------------------------------------------------
        xeUIData = Document.CreateElement("UI_Interest")
        ' Interest, penalty, credit and remittance start at 0.00 only so the nodes exist;
        ' UpdateTotals overwrites each one.
        xeUIData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(xeUIData)

        xeUIData = Document.CreateElement("UI_Penalty")
        xeUIData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(xeUIData)

        xeUIData = Document.CreateElement("UI_Credit")
        xeUIData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(xeUIData)

        xeUIData = Document.CreateElement("UI_Remittance")
        xeUIData.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(xeUIData)


        Dim xeOptions As XmlElement = Document.CreateElement("Options")

        xeUIData = Document.CreateElement("MagMedia")
        xeUIData.InnerText = "False"
        xeOptions.AppendChild(xeUIData)

        xeUIData = Document.CreateElement("SelfInsured")
        xeUIData.InnerText = "False"
        xeOptions.AppendChild(xeUIData)

        Document.DocumentElement.AppendChild(xeOptions)
        Call WriteWageListPages(2)
        ' The page count written by WriteWageListPages is read back as text; a missing LastPage
        ' node or non-numeric text makes this line throw.
        LastPage2 = CType(Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
        UpdateTotals()
    End Sub

    Public Sub UpdateTotals()
        '----------------------------------------------------------------------------------------
        '> Get the entered penalty/credit if any.
        '----------------------------------------------------------------------------------------
        Dim dcRemittance As Decimal
        Dim dcPartial As Decimal

        ' Remittance is tax due plus AA tax due plus interest and penalty, minus credit: 100.00 +
        ' 5.00 + 2.00 + 3.00 − 10.00 gives 100.00.
        dcRemittance = CType(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)
        dcRemittance += CType(Document.SelectSingleNode("//UIData/UI_AATaxDue").InnerText, Decimal)

        ' Each setting falls back to "0" when unset; text that cannot convert to Decimal makes
        ' CType throw.
        dcPartial = CType(ReadSetting("Interest", "0"), Decimal)
        dcRemittance += dcPartial
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(dcPartial, "0.00")

        dcPartial = CType(ReadSetting("Penalty", "0"), Decimal)
        dcRemittance += dcPartial
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(dcPartial, "0.00")

        dcPartial = CType(ReadSetting("Credit", "0"), Decimal)
        dcRemittance -= dcPartial
        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(dcPartial, "0.00")

        Document.SelectSingleNode("//UIData/UI_Remittance").InnerText = Format(dcRemittance, "0.00")
        ' The flags are copied as the setting text, so these nodes may hold "0" rather than the
        ' "False" written during the build.
        Document.SelectSingleNode("//Options/MagMedia").InnerText = ReadSetting("Mag Media", "0")
        Document.SelectSingleNode("//Options/SelfInsured").InnerText = ReadSetting("Self Insured", "0")

    End Sub
#End Region
End Class
End Namespace
