Option Strict On
Option Explicit On

Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class GaDol4NPartIReport
    Inherits WageListReportBase

    ' ############################################################
    ' ########             Declarations / Properties      ########
    ' ############################################################

    Private Shared msRpName As String = "GA DOL-4 N Employer's Quarterly Tax and Wage Report - Part I"
    Private Shared mePermission As UserPermission = UserPermission.Prnt_StateForms
    ''' <summary>
    ''' This is the same code string as Part II, so ReportCode and HelpTopic match across both
    ''' classes.
    ''' </summary>
    Private Shared msRpDBName As String = "RpTX_GA_DOL4N"

    ' ############################################################
    ' ########             Run Overrides                  ########
    ' ############################################################

    Public Sub New()
        MyBase.New()

        ' This is Part I's own identifier, but the adjustment settings below are read under
        ' Report_GA_DOL4N_Part2, not under this one.
        Identifier2 = RpIdentifier.Report_GA_DOL4N     ' The Rp Number
        ReportTitle = msRpName
        State2 = "GA"                                  ' The State Abbrev. or ** for all.
        HelpTopic = msRpDBName                         ' The table name in the DB to store the window settings
        IsForm = True
        FormAsWorksheet = True

        CanChangeLayout = AppState.Session.Permissions.Checked(mePermission)

        AllowableDates2 = RpAllowableDates.Qtr_Plus
        DefaultDates2 = RpDefaultDates.SecondDate_PreviousFirst

        IsFiltered = False
        IsSorted = True
        IsBusy = True
        ' Both the first and every later wage-list page are given a capacity of 15 employees, and
        ' IncludeDateOfBirth is set only in this report.
        FirstPageEmployeeLimit = 15
        OtherPageEmployeeLimit = 15
        IncludeDateOfBirth = True

        ApplyPrinterSettings(True, False, "**", 0)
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

    ' This function just shells the processing of the run section.
    Public Sub RunReport()
        ' Users without the permission get a reset report in the display window. A cancelled date
        ' prompt pops this form off the session form stack.
        If Not CanChangeLayout Then
            ResetReport()
            Call ShowDisplayWindow(True)
        Else
            If PromptDates("") = DialogResult.OK Then
                BuildPartIXml()                        ' Process the wage list.
                Call ShowDisplayWindow(True)           ' Replace the image on the form.
            Else
                AppState.Session.FormStack.Pop()       ' Pop the form stack if the report is canceled.
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caller supplies the dates and printer. bBypassPreview chooses SaveReport over
    ''' PrintReport, and that step runs whichever branch was taken.
    ''' </summary>
    Public Sub RunReportWithPrinter(ByVal dtFrom As Date, ByVal dtTo As Date, _
                     ByVal sOrgName As String, ByVal ps As Printing.PrinterSettings, _
                     ByVal bBypassPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            Call SetDatesAndPrinter(dtFrom, dtTo, sOrgName, ps)
            BuildPartIXml()
        End If
        If bBypassPreview Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub

#Region "*** Process Report Methods ***"

    ' ############################################################
    ' ########                 Run Reports                ########
    ' ############################################################

    Public Sub BuildPartIXml()
        Dim nAmount As Decimal
        Dim TotalAmtDue As Decimal
        Dim CodeAA As Integer
        Dim CodeFTA As Integer
        Dim oPageNode As XmlElement

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The AA and FTA amounts below are read from this addup, so it is built first.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)
        Call LoadEmployees()
        Call BuildReportXml()

        'Output types
        Dim oElement As XmlElement = Document.CreateElement("OutputTypes")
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
        ' CStr turns each Boolean into the text "True" or "False".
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

        ' Unlike Part II, there are no preparer or signatory sections, and the contact section
        ' follows the counts. A //UIData element must exist after AddUiData, or the
        ' SelectSingleNode appends below throw.
        Call AddTaxStateElement()
        Call WriteLayoutXml()
        Call AppendCompanyElement()
        Call AddReportPeriod()
        Call AddEmployeeCounts()
        Call AppendContactElement()
        Call AddUiData()

        ' The id returned for the GA AA anchor indexes DedData. A rate of 0.026 formats as 0.026,
        ' and 2.7 formats as 2.70.
        CodeAA = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Anchor_AA, "GA")
        oElement = Document.CreateElement("UI_AARate")
        oElement.InnerText = Format(AddupType.DedData(CodeAA).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)
        oElement = Document.CreateElement("UI_AAAmount")
        oElement.InnerText = Format(AddupType.DedData(CodeAA).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        CodeFTA = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Anchor_FTA, "GA")
        oElement = Document.CreateElement("UI_TotalRate")
        ' The total rate is the FTA rate plus the AA rate, for example 2.7 + 0.08 = 2.78.
        oElement.InnerText = Format(AddupType.DedData(CodeFTA).Rate + AddupType.DedData(CodeAA).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        ' TotalAmtDue stays an unrounded Decimal while the adjustments are added, so the only
        ' rounding happens when it is finally formatted.
        TotalAmtDue = AddupType.DedData(CodeAA).Amount + AddupType.DedData(CodeFTA).Amount
        Dim TotalTaxDue As String = Format(TotalAmtDue, "0.00")
        oElement = Document.CreateElement("UI_TotalTaxDue")
        oElement.InnerText = TotalTaxDue
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Add the Interest then update text and Balance total
        oElement = Document.CreateElement("UI_Interest")
        ' The Part II identifier, state "GA", 0 and MaxRows select the value stored for the Part
        ' II report, defaulting to "0.00". CDec throws if that text is not numeric.
        nAmount = CDec(ReadSetting(RpIdentifier.Report_GA_DOL4N_Part2, "GA", 0, MaxRows, "Interest", "0.00"))
        TotalAmtDue = TotalAmtDue + nAmount
        oElement.InnerText = Format(nAmount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Add the Penalty then update text and Balance total
        oElement = Document.CreateElement("UI_Penalty")
        nAmount = CDec(ReadSetting(RpIdentifier.Report_GA_DOL4N_Part2, "GA", 0, MaxRows, "Penalty", "0.00"))
        TotalAmtDue = TotalAmtDue + nAmount
        oElement.InnerText = Format(nAmount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Add the Balance Due then update text and Balance total
        oElement = Document.CreateElement("UI_Balance")
        nAmount = CDec(ReadSetting(RpIdentifier.Report_GA_DOL4N_Part2, "GA", 0, MaxRows, "Balance", "0.00"))
        TotalAmtDue = TotalAmtDue + nAmount
        oElement.InnerText = Format(nAmount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Adds total tax due to the grand total then update the text
        oElement = Document.CreateElement("UI_TotalAmountDue")
        oElement.InnerText = Format(TotalAmtDue, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(oElement)

        'Add page node
        oPageNode = Document.CreateElement("Page")
        oPageNode.SetAttribute("Number", "1")
        oElement = Document.CreateElement("PageType")
        oElement.InnerText = "Primary"
        oPageNode.AppendChild(oElement)
        Document.DocumentElement.AppendChild(oPageNode)

        ' The wage-list pages are written starting at page 1, after the primary page node has been
        ' appended.
        Call WriteWageListPages(1)
        ' The last page is read from //WageList/LastPage once the wage list is written; if that
        ' node is absent, SelectSingleNode returns Nothing and this line throws.
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

    End Sub

#End Region

End Class
End Namespace
