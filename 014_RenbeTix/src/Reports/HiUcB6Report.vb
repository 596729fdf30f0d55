' Produces the HI UC-B6 quarterly report as an XML document holding a tax summary and a paged
' employee wage list. BuildHiXml builds the payroll addup and appends the shared sections. It then
' writes the rate and amount for the HI deduction found by the ETA anchor, the combined ETA and
' FTA amount, five zero placeholders and the wage-list pages. UpdateTotals overwrites those
' placeholders from the Overpayment, Penalty, Interest and Remittance settings; it runs at the end
' of the build and again when the setup dialog closes with OK. Option Strict is off in this file,
' so implicit narrowing conversions compile.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class HiUcB6Report
    Inherits WageListReportBase

#Region "*** Report Properties ***"
    ' ############################################################
    ' ########          Report Properties               ########
    ' ############################################################
    Private Shared msRpName As String = "HI UC-B6 Quarterly Wage, Contribution and Employment and Training Assessment Report"
    Private Shared mePermission As UserPermission = UserPermission.Prnt_StateForms
    Private Shared msRpDBName As String = "RpTX_HI_UCB6"

#End Region

#Region "*** Report Run Sections ***"
    ' ############################################################
    ' ########             The Initialization Sub         ########
    ' ############################################################
    Public Sub New()
        MyBase.New()

        ' The setup dialog is opened with this identifier, so its stored values belong to this
        ' report.
        Identifier2 = RpIdentifier.Report_HI_UCB6
        ReportTitle = msRpName
        ' THE STATE ABREV. OR ** FOR ALL
        State2 = "HI"
        ' THE TABLE NAME IN THE DB TO STORE THE WINDOW SETTINGS
        HelpTopic = msRpDBName

        ' Unlike the GA classes, FormAsWorksheet is not set here.
        IsForm = True

        CanChangeLayout = AppState.Session.Permissions.Checked(mePermission)
        'default date settings
        AllowableDates2 = RpAllowableDates.Qtr_Plus
        DefaultDates2 = RpDefaultDates.SecondDate_PreviousFirst
        ' The report is both filtered and sorted, and the wage list gets a capacity of 8 employees
        ' on the first page and 14 on each later page.
        IsFiltered = True
        IsSorted = True
        IsBusy = True
        FirstPageEmployeeLimit = 8
        OtherPageEmployeeLimit = 14
        ' Required Initialization Call
        Call ApplyPrinterSettings(True, False, "**", 0)

        'Set default font for report.
        If Layout.IsDefault = True Then
            Layout.BodyFont = New Font("Courier New", 12, FontStyle.Regular)
        End If
    End Sub

    ' Return the RP Name 
    Public Shared Function GetTitle() As String
        ' THIS IS THE REPORT NAME THAT APEARS IN THE REPORT LIST
        Return msRpName
    End Function

    ' Does the user have permission to run the report.
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(mePermission)
    End Function

    ' Return the name of the Database table used for report settings.
    Public Shared Function ReportCode() As String
        Return msRpDBName
    End Function

#End Region

    ' ############################################################
    ' ########             Run Overrides                  ########
    ' ############################################################

    Public Sub ShowSetup()
        Dim frmR As RenbeTix.frmRxTX_XX_Setup

        ' A cancelled date prompt skips the dialog, and the dialog's result is not checked on this
        ' path.
        If PromptDates("") = DialogResult.OK Then
            frmR = New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            frmR.ShowDialog()
            frmR.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' On OK this recomputes the totals in the existing document and redraws without rebuilding, so
    ''' BuildHiXml must have run first. The dialog is disposed whichever button closed it.
    ''' </summary>
    Private Sub Button_Setup_Click() Handles bf_Display.ClickSetup
        Dim frmR As RenbeTix.frmRxTX_XX_Setup
        frmR = New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")

        If frmR.ShowDialog() = DialogResult.OK Then
            UpdateTotals()
            ShowDisplayWindow(False)
        End If
        frmR.Dispose()
    End Sub

    ' This function just shells the processing of the run section.
    Public Sub RunReport()
        ' Users without the permission get a reset report in the display window. With it, a
        ' cancelled date prompt pops the form stack.
        If Not CanChangeLayout Then
            ResetReport()
            Call ShowDisplayWindow(True)
        Else
            If PromptDates("") = DialogResult.OK Then
                BuildHiXml()                           ' Process the wage list.
                Call ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()       ' Pop the form stack if the report is canceled.
            End If
        End If

    End Sub

    ''' <summary>
    ''' Dates and printer come from the caller. bBypassPreview chooses SaveReport over PrintReport,
    ''' and that step follows either branch.
    ''' </summary>
    Public Sub RunReportWithPrinter(ByVal dtFrom As Date, ByVal dtTo As Date, _
                     ByVal sOrgName As String, ByVal ps As Printing.PrinterSettings, _
                     ByVal bBypassPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            Call SetDatesAndPrinter(dtFrom, dtTo, sOrgName, ps)
            BuildHiXml()
        End If
        If bBypassPreview Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    Public Sub BuildHiXml()
        Dim CodeETA As Integer
        Dim CodeFTA As Integer
        Dim CombinedTaxDue As String
        Dim oPageNode As XmlElement

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The ETA and FTA figures below are read from this addup, so it is built before the
        ' document.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        Call LoadEmployees()
        Call BuildReportXml()

        'Output types
        Dim oElement As XmlElement = Document.CreateElement("OutputTypes")
        ' These are the same three output choices as the GA reports, with literal Type, Tabs and
        ' FormsPerPage strings.
        Dim oChildElement As XmlElement = Document.CreateElement("Output")
        oChildElement.SetAttribute("Type", "1")
        oChildElement.SetAttribute("Tabs", "111")
        oChildElement.SetAttribute("FormsPerPage", "1")
        oChildElement.InnerText = "Print the report as a worksheet on plain-paper"
        oElement.AppendChild(oChildElement)
        oChildElement = Document.CreateElement("Output")
        oChildElement.SetAttribute("Type", "2")
        oChildElement.SetAttribute("Tabs", "100")
        oChildElement.SetAttribute("FormsPerPage", "1")
        oChildElement.InnerText = "Fill-in the data on an existing blank form"
        oElement.AppendChild(oChildElement)
        oChildElement = Document.CreateElement("Output")
        oChildElement.SetAttribute("Type", "3")
        oChildElement.SetAttribute("Tabs", "100")
        oChildElement.SetAttribute("FormsPerPage", "1")
        oChildElement.InnerText = "Fill-in the data on an existing preaddressed form"
        oElement.AppendChild(oChildElement)
        Document.DocumentElement.AppendChild(oElement)

        'Output options
        oElement = Document.CreateElement("OutputOptions")
        oChildElement = Document.CreateElement("Show_DataOffsets")
        oChildElement.InnerText = CStr(True)
        oElement.AppendChild(oChildElement)
        oChildElement = Document.CreateElement("Show_FormOffsets")
        oChildElement.InnerText = CStr(False)
        oElement.AppendChild(oChildElement)
        oChildElement = Document.CreateElement("Show_Shading")
        oChildElement.InnerText = CStr(False)
        oElement.AppendChild(oChildElement)
        oElement.AppendChild(oChildElement)
        Document.DocumentElement.AppendChild(oElement)

        ' Every UI_ node below is appended to the first //UIData element, which must exist after
        ' these calls; otherwise SelectSingleNode returns Nothing and the append throws.
        Call AddTaxStateElement()
        Call WriteLayoutXml()
        Call AppendCompanyElement()
        Call AppendPreparerElement()
        Call AppendSignatoryElement()
        Call AddReportPeriod()
        Call AddEmployeeCounts()
        Call AddUiData()

        ' The FTA deduction contributes only its amount to the combined total, and only the ETA
        ' rate is written out.
        CodeFTA = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Anchor_FTA, "HI")
        CodeETA = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Anchor_ETA, "HI")

        oElement = Document.CreateElement("UI_ETA_Rate")
        ' The rate keeps two to six decimals, so 0.01 prints as 0.01 and 0.0125 prints as 0.0125.
        oElement.InnerText = Format(AddupType.DedData(CodeETA).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_ETA_Amount")
        oElement.InnerText = Format(AddupType.DedData(CodeETA).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Create formated string of combined codeds
        CombinedTaxDue = Format(AddupType.DedData(CodeETA).Amount + AddupType.DedData(CodeFTA).Amount, "0.00")
        oElement = Document.CreateElement("UI_CombinedTaxAmount")
        oElement.InnerText = CombinedTaxDue
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Placeholders, filled in by UpdateTotals
        oElement = Document.CreateElement("UI_Overpayment")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_TaxMinusOverpayment")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_PenaltyAndInterest")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_TotalAmountDue")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_Remittance")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        oPageNode = Document.CreateElement("Page")
        oPageNode.SetAttribute("Number", "1")
        oElement = Document.CreateElement("PageType")
        oElement.InnerText = "Primary"
        oPageNode.AppendChild(oElement)
        Document.DocumentElement.AppendChild(oPageNode)

        ' Create the Primary Pages.
        Call WriteWageListPages(1)
        ' The last page is read from //WageList/LastPage; a missing node makes this line throw.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

        ' This call runs last because it needs UI_CombinedTaxAmount and every placeholder above.
        UpdateTotals()

    End Sub

    ''' <summary>
    ''' Recomputes from UI_CombinedTaxAmount on each call without changing it, so repeated runs do
    ''' not pile up. For example, 400.00 - overpayment 50.00 = 350.00, then penalty 10.00 + interest
    ''' 5.00 = 15.00, giving a total of 365.00. An overpayment larger than the tax makes both
    ''' figures negative, since nothing clamps them.
    ''' </summary>
    Public Sub UpdateTotals()
        Dim nAmount As Decimal
        Dim TotalAmtDue As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_CombinedTaxAmount").InnerText)

        'subtract Overpayment from total tax amount
        nAmount = CDec(ReadSetting("Overpayment", "0.00"))
        TotalAmtDue = TotalAmtDue - nAmount
        Document.SelectSingleNode("//UIData/UI_Overpayment").InnerText = Format(nAmount, "0.00")
        Document.SelectSingleNode("//UIData/UI_TaxMinusOverpayment").InnerText = Format(TotalAmtDue, "0.00")

        'add Penalty and Interest to the total amount
        nAmount = CDec(ReadSetting("Penalty", "0.00"))
        nAmount = nAmount + CDec(ReadSetting("Interest", "0.00"))
        Document.SelectSingleNode("//UIData/UI_PenaltyAndInterest").InnerText = Format(nAmount, "0.00")
        TotalAmtDue = TotalAmtDue + nAmount
        Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(TotalAmtDue, "0.00")

        ' Remittance is only echoed into its node and takes no part in any total.
        nAmount = CDec(ReadSetting("Remittance", "0.00"))
        Document.SelectSingleNode("//UIData/UI_Remittance").InnerText = Format(nAmount, "0.00")

    End Sub

End Class
End Namespace
