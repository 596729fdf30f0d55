' Builds the XML data document for Maryland's quarterly UI tax and wage detail reports and works
' out the amount due. BuildReportData relies on the base class for employees, layout, company,
' counts and UI data. It then appends zeroed adjustment nodes under UIData, one primary page and
' the wage list pages, and calls ComputeTotals last. ComputeTotals reads the Interest, Penalty,
' Balance and Credit settings, rewrites those nodes and derives UI_AmountDue. The setup dialog
' reruns only ComputeTotals.
Option Explicit On
Option Strict On

Imports System.Xml
Imports RenbeTix.Support.cEnum


Namespace Reports
Friend Class MarylandOuiReport

    Inherits WageListReportBase

    Private Shared ReportName As String = "MD OUI 15/16 Employer Quarterly Tax and Wage Detail Reports"
    Private Shared ReportPermission As UserPermission = UserPermission.TX_MD_OUI15
    Private Shared ReportHelpTopic As String = "RpTX_MD_OUI15"


#Region "Methods"

    '''<summary>
    ''' New
    '''</summary>
    Public Sub New()

        ' Report Identifiers
        Identifier2 = RpIdentifier.TX_MD_OUI15
        ReportTitle = ReportName
        State2 = "MD"
        HelpTopic = ReportHelpTopic
        IsForm = True

        ' Configuration
        CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermission)
        AllowableDates2 = RpAllowableDates.BeginEndQuarters
        DefaultDates2 = RpDefaultDates.QuarterToDate

        IsFiltered = True
        IsBusy = True
        RoundUiData = True
        RoundUiWages = True
        RoundPageTotals = True
        RoundGrandTotals = True
        IsSorted = True
        ' The first page and the later wage list pages share the same limit of 22 employees.
        FirstPageEmployeeLimit = 22
        OtherPageEmployeeLimit = 22

        ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    '''<summary>
    ''' Get report title
    '''</summary>
    Public Shared Function GetTitle() As String
        Return ReportName
    End Function

    '''<summary>
    ''' CheckPermission
    '''</summary>
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ReportPermission)
    End Function

    '''<summary>
    ''' Get report code
    '''</summary>
    Public Shared Function GetCode() As String
        Return ReportHelpTopic
    End Function

    '''<summary>
    ''' MenuSetup
    '''</summary>
    Public Sub ConfirmAndShowSetup()
        If PromptDates("") = DialogResult.OK Then
            ' The Using block disposes the dialog even if ShowDialog throws.
            Using setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
                setupForm.ShowDialog()
            End Using
        End If
    End Sub

    '''<summary>
    ''' Setup button clicked
    ''' </summary>
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
        Using setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            If setupForm.ShowDialog = DialogResult.OK Then
                ' Only the adjustment nodes and the amount due change, so the existing document is
                ' updated without rebuilding it.
                ComputeTotals()
                ShowDisplayWindow(False)
            End If
        End Using
    End Sub

    '''<summary>
    ''' Document
    ''' </summary>
    Public Sub Run()

        ' Check if can view report
        If Not CanChangeLayout Then
            ' Without layout permission, the report is reset and shown without a date prompt or a
            ' data build.
            ResetReport()
            ShowDisplayWindow(True)
            Return
        End If

        ' Check if open report Setup form
        If PromptDates("") = DialogResult.OK Then
            BuildReportData()
            ShowDisplayWindow(True)
        Else
            ' User cancelled report
            AppState.Session.FormStack.Pop()
        End If

    End Sub

    '''<summary>
    ''' Document Alternate
    '''</summary>
    Public Sub RunForPeriod(ByVal startDate As Date, ByVal endDate As Date, ByVal printerName As String, ByVal printerSettings As Printing.PrinterSettings, ByVal saveOnly As Boolean)

        ' Process if constructor failed permissions test
        If Not CanChangeLayout Then
            ' Without permission, the reset report is still saved or printed.
            ResetReport()
        Else
            ' Collect info for this report
            SetDatesAndPrinter(startDate, endDate, printerName, printerSettings)
            BuildReportData()
        End If

        If saveOnly Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub


    Public Sub BuildReportData()
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AddOutputTypes(True, True, False)
        AppendCompanyElement()
        AppendContactElement()
        AddReportPeriod()
        AddEmployeeCounts()
        AddUiData()

        ' Interest
        Dim node As XmlElement = Document.CreateElement("UI_Interest")
        ' These five nodes start at 0.00 so that ComputeTotals can find and overwrite them by
        ' XPath.
        node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(node)

        ' Penalty
        node = Document.CreateElement("UI_Penalty")
        node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(node)

        ' Balance
        node = Document.CreateElement("UI_Balance")
        node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(node)

        ' Credit
        node = Document.CreateElement("UI_Credit")
        node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(node)

        ' Amount Due
        node = Document.CreateElement("UI_AmountDue")
        node.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(node)

        ' Add page
        Dim pgnode As XmlElement = Document.CreateElement("Page")
        pgnode.SetAttribute("Number", "1")
        node = Document.CreateElement("PageType")
        node.InnerText = "Primary"
        pgnode.AppendChild(node)
        Document.DocumentElement.AppendChild(pgnode)

        ' Determine how many additional pages needed
        WriteWageListPages(2)

        ' Here LastPage2 is the wage list's last page as written, with no page subtracted.
        LastPage2 = (CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText))

        ' Compute Interest/Penalty/Credit
        ComputeTotals()
    End Sub

    '''<summary>
    ''' Performs the money math
    '''</summary>
    Public Sub ComputeTotals()
        Dim tax, moxie As Decimal
        ' The amount due is UI_TaxDue plus Interest, Penalty and Balance, minus Credit. For
        ' example, 500.00 + 10.00 + 5.00 + 0.00 - 20.00 gives 495.00. Each setting defaults to
        ' "0.00", so a setting that was never saved changes nothing.
        tax = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)

        ' Interest
        moxie = CDec(ReadSetting("Interest", "0.00"))
        tax += moxie
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(moxie, "0.00")

        ' Penalty
        moxie = CDec(ReadSetting("Penalty", "0.00"))
        tax += moxie
        Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(moxie, "0.00")

        ' Balance
        moxie = CDec(ReadSetting("Balance", "0.00"))
        tax += moxie
        Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(moxie, "0.00")

        ' Credit
        moxie = CDec(ReadSetting("Credit", "0.00"))
        ' Credit is the only adjustment that is subtracted, so a credit larger than the other
        ' amounts makes UI_AmountDue negative.
        tax -= moxie
        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(moxie, "0.00")

        ' Amount Due
        Document.SelectSingleNode("//UIData/UI_AmountDue").InnerText = Format(tax, "0.00")

    End Sub


#End Region

End Class
End Namespace
