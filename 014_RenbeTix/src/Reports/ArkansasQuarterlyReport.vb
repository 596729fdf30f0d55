' Builds the Arkansas quarterly contribution and wage report as an XML document for the shared
' wage-list base class, using the same permission, date and build flow as the other state reports.
' The build calls base-class helpers for output types and for company, contact, preparer and
' signer data. It then adds zeroed adjustment fields and empty bar-code nodes.
' FillAmountsAndBarCode fills those nodes with a bar code built from the state account number, the
' report year and MaxRows. It also fills a chain of amounts running from tax due to the
' remittance, less deposit payments found by a database query. The setup dialog reruns that
' method, so changed settings appear without a rebuild.
Option Strict Off
Option Explicit On

Namespace Reports
Friend Class ArkansasQuarterlyReport
	Inherits WageListReportBase

    Private Shared msPropTitle As String = "AR DWS-ARK 209B/C Employer's Quarterly Contribution and Wage Report"
	Private Shared miPropPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.TaxReportsAR
	Private Shared msPropRxName As String = "RpTX_AR_209B"


    Public Sub New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.P09ARita
        ReportTitle = msPropTitle
        State2 = "AR"
        HelpTopic = msPropRxName
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(miPropPermission)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.Quarter
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.LastQuarter
        IsFiltered = True
        IsBusy = True
        IsSorted = True
        ' This report carries far more per-employee fields than the Alabama and Alaska reports,
        ' from taxable wages and address to withholding.
        IncludeTaxableWages = True
        IncludeAddress = True
        IncludeDateHired = True
        IncludeDateTerminated = True
        IncludeWeeks = True
        IncludeSeasonal = True
        IncludeWithholding = True
        IncludeWithholdingWages = True
        FirstPageEmployeeLimit = 8
        OtherPageEmployeeLimit = 25
        ' No font override follows, unlike the other two reports, so the layout keeps whatever
        ' font it has.
        ApplyPrinterSettings(True, False, "**", 0)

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
            ' The dialog result is ignored here, so amounts and bar code are not refreshed;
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

        If frm.ShowDialog = DialogResult.OK Then
            ' On OK the bar code and every amount are recomputed from the current settings before
            ' the display is redrawn.
            FillAmountsAndBarCode()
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
        ' Payroll totals for the period come first; no wait cursor is set, unlike in the other two
        ' reports.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()

        BuildReportXml()

        AddTaxStateElement()
        WriteLayoutXml()
        AddOutputTypes(True, True, False)
        AppendCompanyElement()
        AppendContactElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()

        ' These are zero placeholders for each amount that FillAmountsAndBarCode writes. It
        ' assigns InnerText on the node that SelectSingleNode finds, so each node must exist
        ' first.
        Dim oRateNode As Xml.XmlElement = Document.CreateElement("UI_PriorAmountDue")
        oRateNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oRateNode)

        oRateNode = Document.CreateElement("UI_Credit")
        oRateNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oRateNode)

        oRateNode = Document.CreateElement("UI_Interest")
        oRateNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oRateNode)

        oRateNode = Document.CreateElement("UI_Penalty")
        oRateNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oRateNode)

        oRateNode = Document.CreateElement("UI_AmountDue")
        oRateNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oRateNode)

        oRateNode = Document.CreateElement("UI_Remittance")
        oRateNode.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oRateNode)

        'Create bar code blank
        oRateNode = Document.CreateElement("BarCode")
        ' The bar-code nodes go under //Company, which must already exist; they start empty and
        ' are filled at the end of the build.
        oRateNode.InnerText = ""
        Document.SelectSingleNode("//Company").AppendChild(oRateNode)
        oRateNode = Document.CreateElement("BarCodeDesc")
        oRateNode.InnerText = ""
        Document.SelectSingleNode("//Company").AppendChild(oRateNode)

        WriteWageListPages(1)
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)
        ' The amounts and bar code are filled last, when the UIData and Company nodes they write
        ' are in place.
        FillAmountsAndBarCode()
    End Sub

    '*****************************************************************************
    ' FillAmountsAndBarCode
    '*****************************************************************************
    Public Sub FillAmountsAndBarCode()
        Dim decOption As Decimal
        Dim decTotalDue As Decimal
        Dim sBar As String = ""
        Dim sBarDesc As String = ""
        ' This fixed four-digit value ends the bar code and fills the UID field of the
        ' description.
        Dim sRight As String = "9999"
        ' These are the two-digit year of the period end, used in both the bar code and its
        ' description.
        Dim sYear As String = Format(DateEnd2, "yy")

        'Compute bar code
        sBar = "WRS209B+" + Document.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' Appends the year digits and MaxRows + 1. With account 123456 and MaxRows 2 the full code
        ' is WRS209B+123456, then the year digits, then 3, then 9999.
        sBar = sBar & sYear & CStr(MaxRows + 1)
        sBar = sBar & sRight
        'set the description.
        sBarDesc = "WRS209B!SER:" + Document.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' The description labels the same pieces, giving WRS209B!SER:123456!YYQ: plus the year
        ' digits and 3, then !UID:9999!Page: with the page value left empty.
        sBarDesc = sBarDesc & "!YYQ:" & sYear & CStr(MaxRows + 1)
        sBarDesc = sBarDesc & "!UID:" & sRight
        sBarDesc = sBarDesc & "!Page:"

        'Attach Barcode Info
        Document.SelectSingleNode("//Company/BarCode").InnerText = sBar
        Document.SelectSingleNode("//Company/BarCodeDesc").InnerText = sBarDesc

        'set the total due offset
        decTotalDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        'Get Values from options and attach to dataset
        decOption = CDec(ReadSetting("Prior Amount", "0.00"))
        ' The prior amount is added, the credit subtracted, then interest and penalty added. For
        ' example, tax 800.00 plus prior 50.00 minus credit 25.00 plus interest 10.00 plus penalty
        ' 15.00 gives 850.00 for UI_AmountDue.
        decTotalDue = decTotalDue + decOption
        Document.SelectSingleNode("//UIData/UI_PriorAmountDue").InnerText = Format(decOption, "0.00")

        decOption = CDec(ReadSetting("Credit", "0.00"))
        decTotalDue = decTotalDue - decOption
        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(decOption, "0.00")

        decOption = CDec(ReadSetting("Interest", "0.00"))
        decTotalDue = decTotalDue + decOption
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(decOption, "0.00")

        decOption = CDec(ReadSetting("Penalty", "0.00"))
        decTotalDue = decTotalDue + decOption
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(decOption, "0.00")

        Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(decTotalDue, "0.00")

        'Subtract Remittance Amount from total due
        decTotalDue = decTotalDue - mpComputeAmountEnclosedDPO()

        ' The remittance is the amount due less deposits already paid, so 850.00 less 600.00 gives
        ' 250.00. If the deposits exceed the amount due, the value goes negative, since nothing
        ' clamps it.
        Document.SelectSingleNode("//UIData/UI_Remittance").InnerText = Format(decTotalDue, "0.00")

    End Sub

    '*****************************************************************************
    ' mpComputeAmountEnclosedDPO
    '*****************************************************************************
    Private Function mpComputeAmountEnclosedDPO() As Decimal
        Dim decAmount As Decimal
        ' Sums payment line amounts for active payments whose deposit record is an Arkansas
        ' deposit payment and whose QuarterApply equals the quarter of DateEnd2. The enum values
        ' and the quarter are concatenated straight into the SQL text.
        With AppState.Session.Co.Cmd
            .CommandText = "SELECT Sum([Amount]) AS Total " & _
            "FROM (aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo) INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt " & _
            "WHERE aPmt.Status = " & RenbeTix.Support.cEnum.GenericStatus.Active & " AND aCoDpo.Anchor = " & RenbeTix.Support.cEnum.PyrChgDesc.DepositPayment & _
            " AND aCoDpo.TaxState = 'AR' AND aPmt.QuarterApply = " & RenbeTix.Support.cGen.Quarter(DateEnd2)
        End With
        ' SUM over no matching rows returns NULL, which ExecuteScalar reports as DBNull, so the
        ' enclosed amount falls back to 0.
        If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
            decAmount = 0
        Else
            decAmount = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
        End If
        mpComputeAmountEnclosedDPO = decAmount
    End Function

End Class
End Namespace
