' Builds a one-table report of local tax deductions taken from closed pay records whose pay date
' falls in the chosen range, with one row per deduction (subject wages and tax withheld) and a
' totals row, and can display, print, save or export it to a delimited text file. The constructor
' sets the report definition, then ShowReport or GenerateReport either resets the report, when the
' user lacks the layout permission, or fixes the dates and calls BuildReportData. BuildReportData
' writes Page/Item elements into the shared Document. The display window's ClickFile event opens
' the file form, whose ClickCreateFile event runs WriteReportFile, which reads those same Item
' nodes back out of Document.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Xml
Imports RenbeTix

Namespace Reports
Friend Class CombinedLocalTaxReport
    Inherits ReportPrinterBase

    'Report Definition
    Private Shared st_ReportTitle As String = "Combined Local Tax Report"
    Private Shared en_Permission As Support.cEnum.UserPermission = Support.cEnum.UserPermission.RpTotals
    Private Shared st_ReportFilename As String = "RpTX_LocalCombined"

    '********************************************************************************
    'Properties
    '********************************************************************************
    Protected WithEvents bf_File As frmRxToFile

    '********************************************************************************
    'Constructor
    '********************************************************************************
    Friend Sub New()
        Identifier2 = Support.cEnum.RpIdentifier.CombinedLocal
        ReportTitle = st_ReportTitle
        HelpTopic = st_ReportFilename
        ' The layout permission decides the run path: without it, ShowReport and GenerateReport
        ' call ResetReport instead of prompting for dates and rebuilding the data.
        CanChangeLayout = AppState.Session.Permissions.Checked(en_Permission)
        AllowableDates2 = Support.cEnum.RpAllowableDates.DateRange
        DefaultDates2 = Support.cEnum.RpDefaultDates.CurrentQuarter
        HasData2 = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    '********************************************************************************
    'Public Methods
    '********************************************************************************
    Public Shared Function GetReportTitle() As String
        GetReportTitle = st_ReportTitle
    End Function
    '********************************************************************************
    Public Shared Function HasPermission() As Boolean
        HasPermission = AppState.Session.Permissions.Checked(en_Permission)
    End Function
    '********************************************************************************
    Public Shared Function GetReportCode() As String
        GetReportCode = st_ReportFilename
    End Function

    '********************************************************************************
    'Wrapper Subs
    '********************************************************************************
    Friend Sub ShowReport()
        If CanChangeLayout = False Then
            ResetReport()
            ShowDisplayWindow(True)
            Return
        End If
        ' The selection form pushes itself onto the form stack before calling ShowReport, so a
        ' cancelled date prompt pops that entry here before returning.
        If PromptDates("") <> DialogResult.OK Then AppState.Session.FormStack.Pop() : Return
        BuildReportData()
        ShowDisplayWindow(True)
    End Sub
    '********************************************************************************
    Friend Sub GenerateReport(ByVal DateFrom As Date, ByVal DateTo As Date, ByVal Id As String, ByVal PrinterCurrent As Printing.PrinterSettings, ByVal OptionPreview As Boolean)
        If CanChangeLayout = False Then
            ResetReport()
        Else
            ' Dates stored here become DateStart2 and DateEnd2, which BuildReportData binds into
            ' its query.
            SetDatesAndPrinter(DateFrom, DateTo, Id, PrinterCurrent)
            BuildReportData()
        End If
        ' A preview request ends in SaveReport and anything else goes to the printer.
        If OptionPreview = True Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    '********************************************************************************
    'Create print data
    '********************************************************************************
    Friend Sub BuildReportData()

        Dim rd As OleDb.OleDbDataReader
        Dim bf_FirstPage As Boolean
        Dim ClTotalPot As Decimal
        Dim ClTotalAmount As Decimal
        Dim in_NumberPages As Integer
        Dim db_YPosition As Single
        Dim xn_Page As Xml.XmlElement = Nothing
        Dim xe_NewElement As Xml.XmlElement
        Dim xn_Report As Xml.XmlElement

        'Initialize Routine
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()
        xn_Report = Document.CreateElement("ReportData")

        'Count Type
        With AppState.Session.Co.Cmd
            ' OleDb binds the ? placeholders by position, so the start-date parameter must be
            ' added before the end-date one. Grouping also by Id and ListPosition keeps two
            ' deductions that share a title as separate rows, and ListPosition sets the row order.
            .CommandText = "SELECT Title, SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
             "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " & _
             "WHERE aCoDed.IsLocalTax <> 0 " & _
             "AND aPy.Status = " & Support.cEnum.RpStatus.asClosed & " " & _
             "AND aPy.PayDate BETWEEN ? AND ? " & _
             "GROUP BY aCoDed.Title, aCoDed.Id, aCoDed.ListPosition " & _
             "ORDER BY aCoDed.ListPosition"
            ' The command object is shared through the session, so parameters from an earlier
            ' query are cleared before these two are added.
            .Parameters.Clear()
            .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = DateStart2
            .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = DateEnd2
            rd = .ExecuteReader
        End With

        'Process each page
        in_NumberPages = 0
        ' bf_FirstPage means the next row must open a new Page element; it starts True so the
        ' first row creates page 1.
        bf_FirstPage = True
        ClTotalPot = 0
        ClTotalAmount = 0
        While rd.Read
            If bf_FirstPage Then
                in_NumberPages += 1
                xn_Page = Document.CreateElement("Page")
                xn_Page.SetAttribute("Number", in_NumberPages)
                bf_FirstPage = False
                ' The first row on each page starts below the heading, at 1.3 heading heights past
                ' StartPosition.
                db_YPosition = Layout.StartPosition + Layout.HeadingHeight * 1.3
            End If

            xe_NewElement = Document.CreateElement("Item")
            xe_NewElement.InnerText = rd("Title")
            xe_NewElement.SetAttribute("Pot", VB.Format(CDec(rd("TotalPot")), "0.00"))
            xe_NewElement.SetAttribute("Amount", VB.Format(CDec(rd("TotalAmount")), "0.00"))
            xn_Page.AppendChild(xe_NewElement)

            db_YPosition += Layout.BodyHeight
            ' Totals are summed from the unrounded database values, not from the two-decimal
            ' strings written to the rows above.
            ClTotalPot += CDec(rd("TotalPot"))
            ClTotalAmount += CDec(rd("TotalAmount"))

            ' The page closes when one more row would cross BreakPosition. With StartPosition 100,
            ' HeadingHeight 20, BodyHeight 10 and BreakPosition 160, Y starts at 126 and becomes
            ' 136, 146 and then 156 after the third row; 156 + 10 exceeds 160, so each page holds
            ' three rows.
            If db_YPosition + Layout.BodyHeight > Layout.BreakPosition Then
                xn_Report.AppendChild(xn_Page)
                bf_FirstPage = True
            End If

        End While

        rd.Close()
        AppState.Session.Co.Cmd.Parameters.Clear()

        ' A new page is needed when the query returned no rows (xn_Page is still Nothing) or when
        ' the last row closed its page. Otherwise the totals row goes onto the page that is still
        ' open.
        If bf_FirstPage Or IsNothing(xn_Page) Then
            in_NumberPages += 1
            xn_Page = Document.CreateElement("Page")
            xn_Page.SetAttribute("Number", in_NumberPages)
        End If

        xe_NewElement = Document.CreateElement("Item")
        xe_NewElement.InnerText = "Totals:"
        xe_NewElement.SetAttribute("Pot", VB.Format(ClTotalPot, "0.00"))
        xe_NewElement.SetAttribute("Amount", VB.Format(ClTotalAmount, "0.00"))
        xn_Page.AppendChild(xe_NewElement)

        ' Pages closed inside the loop are already attached, so only this last page is appended
        ' here.
        xn_Report.AppendChild(xn_Page)

        Document.DocumentElement.AppendChild(xn_Report)

        'Return Data
        LastPage2 = in_NumberPages

    End Sub

    '********************************************************************************
    'Display Report file
    '********************************************************************************
    Friend Sub OpenOutputForm() Handles bf_Display.ClickFile

        'Initialize file output form
        bf_File = New frmRxToFile(Identifier2)
        bf_File.txtReport.Text = ReportTitle
        bf_File.MdiParent = AppState.Session.fPrimary
        bf_File.Show()

    End Sub

    '********************************************************************************
    'Create Report file
    '********************************************************************************
    Friend Sub WriteReportFile() Handles bf_File.ClickCreateFile
        Dim cn_File As New cRpFile(Identifier2)
        Dim sw_Output As IO.StreamWriter
        Dim st_Quote As String
        Dim st_Delimiter As String
        Dim xe_Detail As XmlNode
        Dim nv_Err_DirNotFound As System.IO.DirectoryNotFoundException
        Dim nv_Err_FileAccess As UnauthorizedAccessException

        'Determine Run Parameters
        If cn_File.OptionQuotes Then st_Quote = Chr(34) Else st_Quote = ""
        ' An unknown delimiter setting leaves fields with no separator between them.
        Select Case cn_File.Delimiter
            Case Support.cEnum.RpDelimiter.Tab : st_Delimiter = Chr(9)
            Case Support.cEnum.RpDelimiter.Comma : st_Delimiter = Chr(44)
            Case Support.cEnum.RpDelimiter.Semicolon : st_Delimiter = Chr(59)
            Case Support.cEnum.RpDelimiter.Space : st_Delimiter = Chr(32)
            Case Else : st_Delimiter = ""
        End Select

        ' The quote character, when the option is on, wraps every field, including the heading
        ' labels.
        Try
            'Initialize Output file
            sw_Output = New IO.StreamWriter(cn_File.FileSpec)

            'Write Headings if necessary
            If cn_File.OptionHeading Then
                sw_Output.Write(st_Quote & "Local Tax" & st_Quote)
                sw_Output.Write(st_Delimiter)
                sw_Output.Write(st_Quote & "Subject Wages" & st_Quote)
                sw_Output.Write(st_Delimiter)
                sw_Output.Write(st_Quote & "Tax Withheld" & st_Quote)
                sw_Output.WriteLine("")
            End If

            'Write Detail
            For Each xe_Detail In Document.SelectNodes("//Page/Item")
                sw_Output.Write(st_Quote)
                sw_Output.Write(xe_Detail.InnerText)
                sw_Output.Write(st_Quote)
                sw_Output.Write(st_Delimiter)

                sw_Output.Write(st_Quote)
                sw_Output.Write(xe_Detail.Attributes("Pot").Value)
                sw_Output.Write(st_Quote)
                sw_Output.Write(st_Delimiter)

                sw_Output.Write(st_Quote)
                sw_Output.Write(xe_Detail.Attributes("Amount").Value)
                sw_Output.Write(st_Quote)

                sw_Output.WriteLine("")
            Next xe_Detail

            'Close file
            sw_Output.Close()

            'Show file created message
            MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch nv_Err_DirNotFound
            ' Directory and access failures get specific messages, and any other exception shows
            ' its full text.
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Catch nv_Err_FileAccess
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Catch xe As Exception
            MessageBox.Show(xe.ToString)
        End Try

    End Sub

End Class
End Namespace
