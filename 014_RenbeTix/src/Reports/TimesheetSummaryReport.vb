' Builds the Timesheet Summary report. For a date range it totals timesheet quantities per
' employee, splitting them by entry mode into hours, pieces, sales and amount, and then lays the
' rows out as paged XML. The constructor sets the report's identity, permission and date rules.
' Execute either shows the report at once or asks for dates and calls BuildReport. BuildReport
' reads the options saved by the setup form and picks one of four queries by the employee-scope
' setting. It then folds the grouped rows into one record per employee, adds a closing total and
' writes everything into the document with page breaks.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports
    Friend Class TimesheetSummaryReport
        Inherits ReportPrinterBase

        Private Shared ReportTitleText As String = "Timesheet Summary Report"
        Private Shared ReportPermission As cEnum.UserPermission = cEnum.UserPermission.RpTimesheetSummary
        Private Shared ReportName As String = "RpTM_Summary"

        ''' <summary>
        ''' One output row. The same shape serves for each employee and for the running grand total.
        ''' </summary>
        Private Structure TmDataType
            Dim Name As String
            Dim Hours, Pieces, Sales, Amount As Decimal
        End Structure

        ' Timesheet Summary Report
        Friend Sub New()
            ' These properties must be set in all sub-class Reports.

            Identifier2 = cEnum.RpIdentifier.TM_Summary
            ReportTitle = ReportTitleText
            ' This flag also decides in Execute whether the date prompt is offered at all.
            CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermission)
            AllowableDates2 = cEnum.RpAllowableDates.ThisWeek
            DefaultDates2 = cEnum.RpDefaultDates.ThisWeekToDate
            HelpTopic = ReportName

            ' This will be the initialization of the report.
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        ' Declare this function to return a string for the report title for APR exports
        Public Shared Function GetReportTitle() As String
            Return ReportTitleText
        End Function

        ' Declare this function to return a boolean value for the report permission
        Public Shared Function HasPermission() As Boolean
            Return AppState.Session.Permissions.Checked(ReportPermission)
        End Function

        ' Declare this function to return a string for the report identifier for the APR exports
        Public Shared Function GetReportCode() As String
            Return ReportName
        End Function

        ' Declare this sub to process the report
        Public Sub Execute()
            ' Without layout permission, the report is reset and displayed straight away, with no
            ' date prompt and no call to BuildReport here.
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
                Exit Sub
            End If

            If PromptDates("") = DialogResult.OK Then
                BuildReport()
                ShowDisplayWindow(True)
            Else
                ' On cancel, the top entry of the session form stack is popped and no window is
                ' shown.
                AppState.Session.FormStack.Pop()
                Exit Sub
            End If
        End Sub

        ' Declare this sub to create the report's output
        Public Sub BuildReport()
            ' Create the selection criteria text section
            Dim FromDateTime As Date
            ' Moving the start to midnight and the end to 23:59:59 lets the BETWEEN filter take
            ' every punch from the first day through the last second of the last day, whatever
            ' time the chosen dates carry.
            With DateStart2
                FromDateTime = New Date(.Year, .Month, .Day, 0, 0, 0)
            End With
            Dim ToDateTime As Date
            With DateEnd2
                ToDateTime = New Date(.Year, .Month, .Day, 23, 59, 59)
            End With

            ' Get the settings
            Dim IncludeEmployees As Integer = ReadDefaultSetting("Include Employees", "1")
            Dim IncludeHours As Boolean = ReadDefaultSetting("Include Hours", "1")
            Dim IncludePieces As Boolean = ReadDefaultSetting("Include Pieces", "0")
            Dim IncludeSales As Boolean = ReadDefaultSetting("Include Sales", "0")
            Dim IncludeAmount As Boolean = ReadDefaultSetting("Include Amount", "0")

            Dim ReportData As New List(Of TmDataType)
            ' Total takes every amount added in the loop, across all employees, and is appended as
            ' the final row named "Total".
            Dim Total As New TmDataType
            Total.Name = "Total"

            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = AppState.Company.Connection
            Dim Hours As Decimal
            Dim dr As OleDb.OleDbDataReader
            Dim ThisData As New TmDataType
            Dim SqlStatement As String
            ' Each query groups by EntryMode, so one employee can return several rows. The loop
            ' below relies on those rows arriving together, so the ordering here is by
            ' ListPosition and then by employee Id.
            Select Case IncludeEmployees
                ' Only this case starts from the employee table with an outer join and filters on
                ' employee status. The other three join from the timesheet table, and cases 2 and
                ' Else also filter on timesheet status.
                Case 0
                    ' (Active Employees)
                    SqlStatement = "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix," _
                    & " EntryMode, SUM(Hours) as TotalHours" _
                    & " FROM aEm LEFT JOIN aTm ON aEm.Id = aTm.IdEm" _
                    & " WHERE PunchIn BETWEEN ? AND ?" _
                    & " AND aEm.Status = " & cEnum.AemStatus.Active _
                    & " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, ListPosition ORDER BY ListPosition, aEm.Id"
                Case 1
                    ' (All Employees)
                    SqlStatement = "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix," _
                    & " EntryMode, SUM(Hours) as TotalHours" _
                    & " FROM aTm INNER JOIN aEm ON aTm.IdEm = aEm.Id" _
                    & " WHERE PunchIn BETWEEN ? AND ?" _
                    & " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, ListPosition ORDER BY ListPosition, aEm.Id"
                Case 2
                    ' (Employees with unprocessed data)
                    SqlStatement = "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix," _
                    & " EntryMode, SUM(Hours) as TotalHours" _
                    & " FROM aTm INNER JOIN aEm ON aTm.IdEm = aEm.Id" _
                    & " WHERE PunchIn BETWEEN ? AND ?" _
                    & " AND aTm.Status = " & cEnum.AtmStatus.HourAssisted _
                    & " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, ListPosition ORDER BY ListPosition, aEm.Id"
                Case Else
                    ' (Employees with processed data)
                    SqlStatement = "SELECT aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix," _
                    & " EntryMode, SUM(Hours) as TotalHours" _
                    & " FROM aTm INNER JOIN aEm ON aTm.IdEm = aEm.Id" _
                    & " WHERE PunchIn BETWEEN ? AND ?" _
                    & " AND aTm.Status = " & cEnum.AtmStatus.Processed _
                    & " GROUP BY aEm.Id, Prefix, FirstName, MiddleName, LastName, Suffix, EntryMode, ListPosition ORDER BY ListPosition, aEm.Id"
            End Select

            cmd.CommandText = SqlStatement
            ' OleDb binds ? placeholders by position rather than by name, so these must stay in
            ' this order: start first, then end.
            cmd.Parameters.Add("@FromDateTime", OleDb.OleDbType.Date).Value = FromDateTime
            cmd.Parameters.Add("@ToDateTime", OleDb.OleDbType.Date).Value = ToDateTime
            dr = cmd.ExecuteReader
            Dim IdPrevious As Integer
            Try
                While dr.Read
                    ' A group whose hours sum to null counts as zero.
                    If IsDBNull(dr("TotalHours")) Then
                        Hours = 0
                    Else
                        Hours = dr("TotalHours")
                    End If
                    ' A changed Id marks the first row of the next employee. IdPrevious starts at
                    ' 0, so on the first row nothing is stored yet.
                    If CInt(dr("Id")) <> IdPrevious Then
                        ' TmDataType is a structure, so Add stores a copy, and resetting ThisData
                        ' just below leaves the stored row unchanged.
                        If IdPrevious <> 0 Then
                            ' Store the previous Employee
                            ReportData.Add(ThisData)
                        End If
                        IdPrevious = dr("Id")
                        ThisData = New TmDataType
                        ThisData.Name = cGen.FormatName(AppState.Company.NameFormat, dr("FirstName"), dr("MiddleName"), dr("LastName"), dr("Prefix"), dr("Suffix"))
                        ' A row with a null EntryMode still creates the employee's row with its
                        ' name but adds no amount to it.
                        If Not IsDBNull(dr("EntryMode")) Then
                            ' Calculate the hours for this row.
                            ' This is all for Hour Assisted employees.
                            Select Case CInt(dr("EntryMode"))
                                ' The first row of an employee assigns values because ThisData was
                                ' just reset, and later rows for the same Id add in the ElseIf
                                ' branch. For example, rows (Id 7, mode 41, 3) and then (Id 7,
                                ' another mode, 8) give Pieces 3.00 and Hours 8.00.
                                Case 41, 71, 101, 111
                                    'Pieces
                                    ThisData.Pieces = Hours
                                    Total.Pieces += Hours
                                Case 42, 72, 102, 112
                                    'Sales
                                    ThisData.Sales = Hours
                                    Total.Sales += Hours
                                Case 43, 73, 103, 113
                                    'Amount
                                    ThisData.Amount = Hours
                                    Total.Amount += Hours
                                ' Any mode outside the three lists above is counted as hours.
                                Case Else
                                    'Hours
                                    ThisData.Hours = Hours
                                    Total.Hours += Hours
                            End Select
                        End If
                    ElseIf Not IsDBNull(dr("EntryMode")) Then
                        ' Accumulate to the current Employee
                        Select Case CInt(dr("EntryMode"))
                            Case 41, 71, 101, 111
                                'Pieces
                                ThisData.Pieces += Hours
                                Total.Pieces += Hours
                            Case 42, 72, 102, 112
                                'Sales
                                ThisData.Sales += Hours
                                Total.Sales += Hours
                            Case 43, 73, 103, 113
                                'Amount
                                ThisData.Amount += Hours
                                Total.Amount += Hours
                            Case Else
                                'Hours
                                ThisData.Hours += Hours
                                Total.Hours += Hours
                        End Select
                    End If
                End While
            Finally
                ' Closing the reader and disposing the command run even if a conversion in the
                ' loop throws. The shared company connection is not closed here.
                dr.Close()
                cmd.Dispose()
            End Try
            ' The last employee has no following Id change to store it, so it is added here. If
            ' the query returned no rows, IdPrevious is still 0 and only the total row is output.
            If IdPrevious <> 0 Then
                ' Store the previous Employee
                ReportData.Add(ThisData)
            End If
            ' Store the total
            ReportData.Add(Total)

            ' Create the report
            BuildReportXml()
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()
            Dim PageElement As XmlElement = Nothing
            Dim SubElement As XmlElement
            Dim ReportElement As XmlElement = Document.CreateElement("ReportData")
            Dim Element As XmlElement
            Element = Document.CreateElement("Heading")

            SubElement = Document.CreateElement("IncludeHours")
            ' A Boolean assigned to InnerText becomes "True" or "False". The heading records which
            ' attributes each Item carries.
            SubElement.InnerText = IncludeHours
            Element.AppendChild(SubElement)
            SubElement = Document.CreateElement("IncludePieces")
            SubElement.InnerText = IncludePieces
            Element.AppendChild(SubElement)
            SubElement = Document.CreateElement("IncludeSales")
            SubElement.InnerText = IncludeSales
            Element.AppendChild(SubElement)
            SubElement = Document.CreateElement("IncludeAmount")
            SubElement.InnerText = IncludeAmount
            Element.AppendChild(SubElement)
            ReportElement.AppendChild(Element)
            Dim pagenum As Integer = 0
            Dim NewPage As Boolean = True
            Dim Position As Single
            ' ThisData can be reused as the loop variable because the list holds copies.
            For Each ThisData In ReportData
                If NewPage Then
                    pagenum += 1
                    PageElement = Document.CreateElement("Page")
                    PageElement.SetAttribute("Number", pagenum)
                    NewPage = False
                    Position = Layout.StartPosition
                End If
                Element = Document.CreateElement("Item")
                Element.InnerText = ThisData.Name
                If IncludeHours Then Element.SetAttribute("Hours", Format(ThisData.Hours, "0.00"))
                If IncludePieces Then Element.SetAttribute("Pieces", Format(ThisData.Pieces, "0.00"))
                If IncludeSales Then Element.SetAttribute("Sales", Format(ThisData.Sales, "0.00"))
                If IncludeAmount Then Element.SetAttribute("Amount", Format(ThisData.Amount, "0.00"))
                PageElement.AppendChild(Element)
                ' Each item moves Position down by the body height, and a page closes once
                ' Position passes UsableHeight less 50. With StartPosition 100, BodyHeight 20 and
                ' UsableHeight 1000, Position after item k is 100 + 20k. That first exceeds 950 at
                ' k = 43, so each page holds 43 items.
                Position += Layout.BodyHeight
                If Position > Layout.UsableHeight - 50 Then
                    ReportElement.AppendChild(PageElement)
                    NewPage = True
                End If
            Next
            ' A partly filled last page is appended here. A page that the final item filled was
            ' already appended in the loop, and NewPage stops it from being added twice.
            If Not NewPage Then
                ReportElement.AppendChild(PageElement)
            End If
            Document.DocumentElement.AppendChild(ReportElement)
            ' The total row is always present, so pagenum is at least 1.
            LastPage2 = pagenum
        End Sub

    End Class
End Namespace
