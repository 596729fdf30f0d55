' Produces Part II of the GA DOL-4 N form as an XML document that the base report class shows,
' prints or saves. BuildPartIIXml builds the payroll addup for the chosen dates and appends the
' shared sections. It then writes the rates and amounts for the GA deductions found by the AA and
' FTA anchors, plus four adjustment nodes set to 0.00. UpdateTotals fills those four nodes from
' the Interest, Penalty and Balance setup values, so it can run only after BuildPartIIXml has
' created them. Closing the setup dialog with OK runs UpdateTotals and redraws the display without
' rebuilding the addup.
Option Strict On
Option Explicit On

Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class GaDol4NPartIIReport
    Inherits WageListReportBase

    ' ############################################################
    ' ########             Declarations / Properties      ########
    ' ############################################################

    Private Shared msRpName As String = "GA DOL-4 N Employer's Quarterly Tax and Wage Report - Part II"
    Private Shared mePermission As UserPermission = UserPermission.Prnt_StateForms
    Private Shared msRpDBName As String = "RpTX_GA_DOL4N"

    Public Sub New()
        MyBase.New()

        Identifier2 = RpIdentifier.Report_GA_DOL4N_Part2     ' The Rp Number
        ReportTitle = msRpName
        State2 = "GA"                                        ' The State Abbrev. or ** for all.
        HelpTopic = msRpDBName                               ' The table name in the DB to store the window settings
        IsForm = True
        FormAsWorksheet = True

        ' Without this permission, RunReport and RunReportWithPrinter call ResetReport and do not
        ' build the XML.
        CanChangeLayout = AppState.Session.Permissions.Checked(mePermission)

        AllowableDates2 = RpAllowableDates.Qtr_Plus
        DefaultDates2 = RpDefaultDates.SecondDate_PreviousFirst

        IsFiltered = True
        IsSorted = False
        IsBusy = True
        Call ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    Public Shared Function GetTitle() As String
        Return msRpName
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(mePermission)
    End Function

    Public Shared Function ReportCode() As String
        Return msRpDBName
    End Function

    ' ############################################################
    ' ########             Run Overrides                  ########
    ' ############################################################

    Public Sub ShowSetup()
        Dim frmS As RenbeTix.frmRxTX_XX_Setup

        ' The dates are asked for first so the dialog receives the current Period; if the date
        ' prompt is cancelled, no dialog opens. The dialog's result is ignored here, unlike in
        ' Button_Setup_Click.
        If PromptDates("") = DialogResult.OK Then
            frmS = New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            frmS.ShowDialog()
            frmS.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Handles the display window's setup button. On OK it re-reads the adjustments into the
    ''' existing document and redraws with ShowDisplayWindow(False), so the UIData nodes from
    ''' BuildPartIIXml must already exist. On cancel the document is left unchanged, and the dialog
    ''' is disposed either way.
    ''' </summary>
    Private Sub Button_Setup_Click() Handles bf_Display.ClickSetup
        Dim frmS As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        If frmS.ShowDialog() = DialogResult.OK Then
            UpdateTotals()
            ShowDisplayWindow(False)
        End If
        frmS.Dispose()
    End Sub

#Region "*** Process Report Methods ***"

    ' This function just shells the processing of the run section.
    Public Sub RunReport()
        ' Users without the permission get a reset report in the display window. With the
        ' permission, a cancelled date prompt pops this form off the session form stack instead of
        ' showing it.
        If Not CanChangeLayout Then
            ResetReport()
            Call ShowDisplayWindow(True)
        Else
            If PromptDates("") = DialogResult.OK Then
                BuildPartIIXml()                       ' Process the report.
                Call ShowDisplayWindow(True)           ' Replace the image on the form.
            Else
                AppState.Session.FormStack.Pop()       ' Pop the form stack if the report is canceled.
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the non-interactive path: the caller supplies the dates, organisation name and
    ''' printer instead of PromptDates. bBypassPreview chooses SaveReport over PrintReport, and that
    ''' final step runs in both branches of the permission check.
    ''' </summary>
    Public Sub RunReportWithPrinter(ByVal dtFrom As Date, ByVal dtTo As Date, _
                     ByVal sOrgName As String, ByVal ps As Printing.PrinterSettings, _
                     ByVal bBypassPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            Call SetDatesAndPrinter(dtFrom, dtTo, sOrgName, ps)
            BuildPartIIXml()
        End If
        If bBypassPreview Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub

    Public Sub BuildPartIIXml()

        Dim TotalAmtDue As Decimal
        Dim CodeAA As Integer
        Dim CodeFTA As Integer
        Dim oPageNode As XmlElement

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The DedData lookups below read this addup for DateStart2 through DateEnd2, so it is
        ' built before anything else.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        Call LoadEmployees()
        Call BuildReportXml()

        'Output types
        Dim oElement As XmlElement = Document.CreateElement("OutputTypes")
        ' Three output choices are offered: a plain-paper worksheet, or filling in an existing
        ' blank or preaddressed form. The Type, Tabs and FormsPerPage values are written as
        ' literal strings.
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
        ' CStr on a Boolean yields "True" or "False", and that text is what each option node
        ' stores.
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

        ' The UI_ nodes below are appended to the first //UIData element, so one must exist by the
        ' time these calls finish. SelectSingleNode returns Nothing when there is no match, and
        ' the append would then throw.
        Call AddTaxStateElement()
        Call WriteLayoutXml()
        Call AppendCompanyElement()
        Call AppendPreparerElement()
        Call AppendSignatoryElement()
        Call AddReportPeriod()
        Call AddEmployeeCounts()
        Call AddUiData()

        ' FindIdByAnchor returns the GA deduction id used to index DedData. The format "0.00####"
        ' gives two to six decimals, so a rate of 0.026 prints as 0.026 and 2.7 prints as 2.70.
        CodeAA = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Anchor_AA, "GA")
        oElement = Document.CreateElement("UI_AARate")
        oElement.InnerText = Format(AddupType.DedData(CodeAA).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_AAAmount")
        oElement.InnerText = Format(AddupType.DedData(CodeAA).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        CodeFTA = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Anchor_FTA, "GA")
        oElement = Document.CreateElement("UI_TotalRate")
        ' The total rate is the sum of the FTA and AA rates; for example, 2.7 + 0.08 prints as
        ' 2.78.
        oElement.InnerText = Format(AddupType.DedData(CodeFTA).Rate + AddupType.DedData(CodeAA).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        ' The tax due is rounded to two decimals only by Format, and UpdateTotals later parses
        ' this text back as its starting figure.
        TotalAmtDue = AddupType.DedData(CodeAA).Amount + AddupType.DedData(CodeFTA).Amount
        Dim TotalTaxDue As String = Format(TotalAmtDue, "0.00")
        oElement = Document.CreateElement("UI_TotalTaxDue")
        oElement.InnerText = TotalTaxDue
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Placeholders, filled in by UpdateTotals
        oElement = Document.CreateElement("UI_Interest")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_Penalty")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_Balance")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_TotalAmountDue")
        oElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Add page node
        oPageNode = Document.CreateElement("Page")
        oPageNode.SetAttribute("Number", "1")
        oElement = Document.CreateElement("PageType")
        oElement.InnerText = "Primary"
        oPageNode.AppendChild(oElement)
        Document.DocumentElement.AppendChild(oPageNode)

        LastPage2 = 1
        ' This call comes last because it needs UI_TotalTaxDue and the four placeholders above.
        UpdateTotals()

    End Sub

    ''' <summary>
    ''' Starts again from UI_TotalTaxDue on every call and never writes that node, so repeated runs
    ''' after setup changes do not pile up. Each setting defaults to "0.00", and CDec throws if the
    ''' stored text is not numeric.
    ''' </summary>
    Public Sub UpdateTotals()
        Dim nAmount As Decimal
        Dim TotalAmtDue As Decimal

        TotalAmtDue = CDec(Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText)

        'Add the Interest then update text and Balance total
        nAmount = CDec(ReadSetting("Interest", "0.00"))
        TotalAmtDue = TotalAmtDue + nAmount
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(nAmount, "0.00")

        'Add the Penalty then update text and Balance total
        nAmount = CDec(ReadSetting("Penalty", "0.00"))
        TotalAmtDue = TotalAmtDue + nAmount
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(nAmount, "0.00")

        'Add the Balance Due then update text and Balance total
        nAmount = CDec(ReadSetting("Balance", "0.00"))
        TotalAmtDue = TotalAmtDue + nAmount
        Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(nAmount, "0.00")

        'Adds total tax due to the grand total then update the text
        Document.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText = Format(TotalAmtDue, "0.00")
    End Sub

#End Region

End Class
End Namespace
