' Builds the Vermont C-101 quarterly wage report as an XML document, then fills in its scan line
' and amount-due fields. The constructor sets the page limits and which wage columns appear. Both
' the interactive and the batch entry points end in BuildVtReport, which assembles the document
' sections, adds zeroed placeholder nodes, writes the wage-list pages and then calls
' FillVtScanLine. FillVtScanLine only overwrites nodes that BuildVtReport created, so it must run
' after a build. The setup button reruns it alone to apply changed settings without rebuilding.
Imports System.Xml
Imports RenbeTix

Namespace Reports
Class VtQuarterlyWageReport
    Inherits WageListReportBase

    Private Shared ReadOnly ReportName As String = "VT Form C-101 Employer's Quarterly Wage & Contribution Report"
    Private Shared ReadOnly ReportPermission As Support.cEnum.UserPermission = Support.cEnum.UserPermission.RpTaxState
    Private Shared ReadOnly MemoryFileName As String = "RpTX_VT_C101"

#Region " 'STATIC' PROPERTIES AND METHODS "

    Public Sub New()

        'INITIALIZE DEFAULT REPORT IDENT AND NAME
        Identifier2 = Support.cEnum.RpIdentifier.VT_C101
        ReportTitle = ReportName

        'INITIALIZE DEFAULT STATE CODE
        State2 = "VT"

        HelpTopic = MemoryFileName

        'CHECK FOR AUTHORIZED MODULE FUNCTION
        IsForm = True
        ' The print methods read this flag to decide between building the report and resetting it.
        CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermission)

        'AT RUN TIME, SET ALLOWABLE DATE RANGE (0=None, 1=Year, 2=Month, 3=Quarter, 4=User)
        'At load time, set default dates 0=Empty, 1=Current, 2=PrevMonth, 3=PrevQtr
        AllowableDates2 = Support.cEnum.RpAllowableDates.Quarter
        DefaultDates2 = Support.cEnum.RpDefaultDates.PrevMonth

        'SET OPTIONAL VARIABLES
        IsFiltered = True
        IsSorted = True
        IsBusy = True

        ' Employee rows per wage-list page: 16 on the first page and 29 on each later one.
        FirstPageEmployeeLimit = 16
        OtherPageEmployeeLimit = 29
        IncludeHours = True
        IncludeTaxableWages = True
        IncludeSex = True

        ApplyPrinterSettings(True, False, "**", 0)

    End Sub
    Public Shared Function GetVtReportTitle() As String
        Return ReportName
    End Function
    Public Shared Function CheckVtPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ReportPermission)
    End Function

    Public Shared Function GetVtReportId() As String
        Return MemoryFileName
    End Function

#End Region

    ''' <summary>
    ''' Asks for dates first and stops unless the dialog is confirmed; the setup form's own result
    ''' is ignored here and nothing is rebuilt.
    ''' </summary>
    Public Sub OpenVtSetup()

        If PromptDates("") <> DialogResult.OK Then Exit Sub

        'RUN STATE SPECIFIC SETUP FORM
        Dim setupForm As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        setupForm.ShowDialog()
        setupForm.Dispose()

    End Sub
    ''' <summary>
    ''' On OK, reruns only FillVtScanLine against the document already built, so changed settings
    ''' reach the scan line and totals without reloading employees; on cancel the document is left
    ''' as it was.
    ''' </summary>
    Private Sub OnSetupClick() Handles bf_Display.ClickSetup

        Using setupForm As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            If setupForm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        FillVtScanLine()
        ShowDisplayWindow(False)

    End Sub
    Public Sub PrintVtReport()

        ' Without the state-tax permission, the report is reset and displayed instead of being
        ' built.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)  'Refresh Display
            Return
        End If

        'RUN CHECKS EVERY TIME INITIALIZED
        If PromptDates("") <> DialogResult.OK Then
            ' A cancelled date prompt pops the session form stack before leaving.
            AppState.Session.FormStack.Pop()
            Exit Sub
        End If

        BuildVtReport()
        ShowDisplayWindow(True)

    End Sub
    ''' <summary>
    ''' Non-interactive path: the caller supplies dates, company and printer. The report is saved
    ''' when bPreview is True and printed otherwise, even when the permission check skipped the
    ''' build.
    ''' </summary>
    Public Sub PrintVtReportInRange(ByVal dateBegin As Date, ByVal dateEnd As Date, ByVal co As String, ByVal settings As Printing.PrinterSettings, ByVal bPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(dateBegin, dateEnd, co, settings)
            BuildVtReport()
        End If
        If bPreview Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub
    Public Sub BuildVtReport()

        'SET 'WORKING' CURSOR
        Cursor.Current = Cursors.WaitCursor
        ' Payroll totals for DateStart2 to DateEnd2 are built before any XML section is written.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AddReportPeriod()

        AddOutputTypes(True, True, False)
        'SEND A LINE TO SCAN LINE

        Dim nodElement As XmlElement
        ' An empty ScanLine is placed under the first Company node that SelectSingleNode finds,
        ' for FillVtScanLine to overwrite later.
        nodElement = Document.CreateElement("ScanLine")
        nodElement.InnerText = ""
        Document.SelectSingleNode("//Company").AppendChild(nodElement)

        AddEmployeeCounts()
        AddUiData()
        ' The five UI amount nodes start at 0.00 and must exist before FillVtScanLine runs,
        ' because it selects them and sets InnerText directly.
        nodElement = Document.CreateElement("UI_Credit")
        nodElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(nodElement)
        nodElement = Document.CreateElement("UI_SutaDue")
        nodElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(nodElement)
        nodElement = Document.CreateElement("UI_UncoveredFTE")
        nodElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(nodElement)
        nodElement = Document.CreateElement("UI_HCContrib")
        nodElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(nodElement)
        nodElement = Document.CreateElement("UI_TotalDue")
        nodElement.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(nodElement)

        ' No Page element is appended before the wage list here, and it is started with argument
        ' 1; the resulting LastPage is read back into LastPage2.
        Call WriteWageListPages(1)

        'SET THE LASTPAGE NUMBER FOR THE LAST CO
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)

        FillVtScanLine()
    End Sub
    Public Sub FillVtScanLine()

        'Get UI Account by other means
        Dim accnt As String = clsCoState.GetAccountUI("VT")
        ' Separators are stripped, so an account such as 123-4567 becomes 1234567 before the
        ' length and numeric checks.
        accnt = accnt.Replace("-", "").Replace("/", "").Replace(" ", "")
        Dim accntCheck As String
        ' An account that is shorter than seven characters or not numeric yields seven zeros with
        ' no spacing and no check digit.
        If accnt.Length < 7 Or Not IsNumeric(accnt) Then
            accntCheck = "0000000"
        Else
            'Must calculate the check digit
            accntCheck = accnt.Substring(0, 7)
            ' The multiplier starts at 3 but is advanced before each use, so the seven digits are
            ' weighted 7, 1, 3, 7, 1, 3, 7.
            Dim multiplier As Integer = 3
            Dim workTotal As Integer = 0
            Dim workDigit As Integer
            'Perform Modulus 10 algorithm
            accnt = ""
            For i As Integer = 0 To accntCheck.Length - 1
                If multiplier = 7 Then
                    multiplier = 1
                ElseIf multiplier = 1 Then
                    multiplier = 3
                Else
                    multiplier = 7
                End If
                workDigit = CType(accntCheck.Substring(i, 1), Double) * multiplier
                workTotal += workDigit
            Next
            ' Mod binds tighter than subtraction, so this is 10 minus the sum's last digit, and a
            ' sum ending in 0 gives 10, which becomes 0 below. For example, 1234567 gives
            ' 7+2+9+28+5+18+49 = 118, so the check digit is 10-8 = 2.
            workTotal = 10 - workTotal Mod 10
            If workTotal = 10 Then
                workTotal = 0
            End If
            ' The digits are split 3 and 4, followed by two spaces and then the check digit, so
            ' 1234567 becomes "123 4567  2  ".
            accntCheck = accntCheck.Substring(0, 3) & " " & accntCheck.Substring(3, accntCheck.Length - 3) & "  "
            accntCheck += workTotal.ToString & "  "
        End If

        'Append Quarter
        accntCheck += (MaxRows + 1).ToString & " "

        'Year YY, of the period's end
        Dim periodEndDate As Date = CDate(Document.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        ' Year, end date and due date all come from the ReportPeriod node, which must already hold
        ' parseable dates, or CDate throws.
        accntCheck += Format(periodEndDate, "yy") & "  "

        'End Date MMDDYY
        Dim datesEnd As String = Format(periodEndDate, "MM dd yy")
        accntCheck += datesEnd & "  "

        'Due Date MMDDYY
        Dim datesDue As String = Format(CDate(Document.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM dd yy")
        accntCheck += datesDue & "  "

        'Credit
        Dim creditAmount As String = ReadSetting("Credit", "0.00").Replace(".", "").PadLeft(8, "0"c)
        accntCheck += creditAmount & "  "

        'Rate
        Dim utRate As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText)
        ' The rate is rounded by Support.cGen.Round and written as four digits without the point,
        ' so 1.10 becomes 0110.
        utRate = Support.cGen.Round(utRate, Support.cEnum.Round.Nearest)
        Dim rateX As String = Format(utRate, "0.00").Replace(".", "").PadLeft(4, "0"c)
        accntCheck += rateX

        ' Assignment replaces the placeholder, so repeated calls overwrite rather than append.
        Document.SelectSingleNode("//Company/ScanLine").InnerText = accntCheck

        ' The SUTA amount is tax due less the credit, floored at zero, so a 600 credit against 500
        ' tax gives 0.00. The HCContribution setting is then added to reach the total, so 50 more
        ' gives UI_TotalDue 50.00.
        Dim cnt As Decimal = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        Dim eaf As Decimal = CDec(ReadSetting("Credit", "0.00"))
        cnt -= eaf
        Document.SelectSingleNode("//UIData/UI_Credit").InnerText = Format(eaf, "0.00")
        If cnt < 0 Then cnt = 0
        Document.SelectSingleNode("//UIData/UI_SutaDue").InnerText = Format(cnt, "0.00")
        'Uncovered FTE
        Document.SelectSingleNode("//UIData/UI_UncoveredFTE").InnerText = ReadSetting("UncoveredFTE", "0")
        'HC Contrib
        eaf = CDec(ReadSetting("HCContribution", "0.00"))
        cnt += eaf
        Document.SelectSingleNode("//UIData/UI_HCContrib").InnerText = Format(eaf, "0.00")
        Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(cnt, "0.00")
    End Sub
End Class
End Namespace
