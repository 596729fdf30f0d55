' Two report classes turn in-memory results into ReportData XML and show it in the display window.
' SummaryEmailLogReport lists each emailed payee with address and status. TimesheetLogReport lists
' timesheet processing results under a heading with the pay date, period and totals. Both builders
' page the same way: a running vertical position grows by BodyHeight per row, and a Page element
' is closed once the position passes a limit. LastPage2 receives the page count for printing.
Namespace Reports
#Region "General"
    Friend Class SummaryEmailLogReport : Inherits ReportPrinterBase
        'S U M M A R Y   E M A I L   L O G   R E P O R T
        '===============================================
        Friend Sub New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.GenerateSummaryEmailLogReport
            ReportTitle = "Summary Email Log"
            CanChangeLayout = True : IsPageNumbered = False
            ' Period is fixed to today's date in the company's date format.
            HelpTopic = "" : Period = Format(Today, AppState.Session.Co.DateFormat)
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub
        Friend Sub RunSummaryReport(ByVal b As List(Of CheckEmailer.ResultType))
            'Processes the Payslip Email Logging Report
            BuildSummaryXml(b) : ShowDisplayWindow(True)
        End Sub

        Private Sub BuildSummaryXml(ByVal b As List(Of CheckEmailer.ResultType))
            'Sets up the XML for the Payslip Email Report
            Dim c As Boolean : Dim aa As Integer : Dim ab As CheckEmailer.ResultType
            Dim ac As Xml.XmlElement = Nothing : Dim ad As Xml.XmlElement : Dim ae As Xml.XmlElement
            Dim af As Single
            'CONSTRUCT XML
            'DATA
            BuildReportXml() : WriteLayoutXml() : AddCompanyElement(False, False) : AddReportPeriod()
            ad = Document.CreateElement("ReportData")
            aa = 0 : c = True
            For Each ab In b
                If c Then
                    aa += 1 : ac = Document.CreateElement("Page")
                    ac.SetAttribute("Number", aa) : c = False
                    ' Every page, not only the first, starts at the start position plus 1.3
                    ' heading heights.
                    af = Layout.StartPosition : af += CSng(Layout.HeadingHeight * 1.3)
                End If
                'TABLE
                'ROW
                ae = Document.CreateElement("Result")
                ae.SetAttribute("Payee", ab.Payee)
                ae.SetAttribute("Address", ab.Address)
                ae.InnerText = ab.Status
                ac.AppendChild(ae)
                'POSITION CHECK
                af += Layout.BodyHeight
                ' Closes the page once the position passes 70 units short of the usable height, so
                ' the next result opens a new page.
                If af > Layout.UsableHeight - 70 Then ad.AppendChild(ac) : c = True
            Next
            ' With an empty list no Page is written and LastPage2 stays 0, since this report has
            ' no one-page minimum.
            If Not c Then ad.AppendChild(ac)
            Document.DocumentElement.AppendChild(ad)
            'SET GLOBAL VARIABLES FOR PRINTING
            LastPage2 = aa
        End Sub
    End Class

#End Region

Friend Class TimesheetLogReport : Inherits ReportPrinterBase
    'T I M E S H E E T   P R O C E S S   L O G
    '=========================================

    Friend Structure TmLogType
        Public PayDate As Date
        Public StartDate As Date
        Public EndDate As Date
        Public TotalEmployees As Integer
        Public TotalPyRecords As Integer
        Public EmList As List(Of TmLogEmType)
    End Structure

    Friend Structure TmLogEmType
        Public Name As String
        Public RecordCount As Integer
        Public Result As String
        Public NetPay As Decimal
    End Structure

    ''' <summary>
    ''' These are shared so the shared getters below can return the title, permission and help key
    ''' without an instance.
    ''' </summary>
    Private Shared LogTitle As String = "Timesheet Processing Log"
    Private Shared LogPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.TimesheetProcessLog
    Private Shared HelpKey As String = "TM_Processing"

    Friend Sub New()
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.TimesheetProcessingLog
        ReportTitle = LogTitle
        ' Layout changes are allowed only when the session holds the timesheet log permission.
        CanChangeLayout = AppState.Session.Permissions.Checked(LogPermission)
        HelpTopic = HelpKey
        IsPageNumbered = False
        Period = ""
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub
    Public Shared Function GetLogTitle() As String
        Return LogTitle
    End Function
    Public Shared Function HasTimesheetPermission() As Boolean
        Return AppState.Session.Permissions.Checked(LogPermission)
    End Function
    Public Shared Function GetReportKey() As String
        Return HelpKey
    End Function

    Friend Sub RunTimesheetLog(ByVal b As TimesheetLogReport.TmLogType)
        'Processes the Timesheet Processing Log Report
        BuildTimesheetXml(b) : ShowDisplayWindow(True)
    End Sub

    Private Sub BuildTimesheetXml(ByVal b As TimesheetLogReport.TmLogType)
        'Sets up the XML for the Timesheet Processing Log Report
        Dim c As Boolean : Dim aa As Integer : Dim ab As TmLogEmType
        Dim ac As Xml.XmlElement : Dim ad As Xml.XmlElement : Dim ae As Xml.XmlElement
        Dim af As Single
        'CONSTRUCT XML 
        'DATA
        BuildReportXml() : WriteLayoutXml() : AddCompanyElement(False, False) : AddReportPeriod()
        ac = Document.CreateElement("ReportData")
        'HEADING
        ae = Document.CreateElement("Heading")
        ' The pay date is the heading text, and the start and end dates use the same company date
        ' format.
        ae.InnerText = Format(b.PayDate, AppState.Session.Co.DateFormat)
        ae.SetAttribute("StartDate", Format(b.StartDate, AppState.Session.Co.DateFormat))
        ae.SetAttribute("EndDate", Format(b.EndDate, AppState.Session.Co.DateFormat))
        ae.SetAttribute("Employees", b.TotalEmployees)
        ae.SetAttribute("Records", b.TotalPyRecords)
        ac.AppendChild(ae)
        ' ReportData is attached to the document before the pages are built; pages appended to ac
        ' later still appear under it.
        Document.DocumentElement.AppendChild(ac)
        'LINES
        aa = 0 : c = True
        For Each ab In b.EmList
            If c Then
                aa += 1
                ae = Document.CreateElement("Page")
                ae.SetAttribute("Number", aa) : c = False
                If aa = 1 Then
                    ' The first page starts nine body lines down, below the heading block, while
                    ' later pages start at the start position.
                    af = Layout.StartPosition + (Layout.BodyHeight * 9)
                Else
                    af = Layout.StartPosition
                End If
            End If

            ad = Document.CreateElement("Line")
            ad.InnerText = ab.Name
            ad.SetAttribute("Records", ab.RecordCount)
            ad.SetAttribute("Result", ab.Result)
            ae.AppendChild(ad)
            'POSITION CHECK
            af += Layout.BodyHeight
            ' Looks one line ahead. With StartPosition 100, BodyHeight 20 and BreakPosition 400,
            ' page 1 starts at 280 and closes after its sixth line, when af is 400 and 420 would
            ' pass the break.
            If af + Layout.BodyHeight > Layout.BreakPosition Then ac.AppendChild(ae) : c = True
        Next

        ' An empty employee list writes no Page, and the count is then raised to one.
        If Not c Then ac.AppendChild(ae)
        'SET GLOBAL VARIABLES FOR PRINTING
        If aa = 0 Then aa = 1
        LastPage2 = aa
        ' Ends the main form's progress display and restores the default cursor before
        ' RunTimesheetLog shows the window.
        AppState.MainForm.ProgressEnd()
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class

End Namespace
