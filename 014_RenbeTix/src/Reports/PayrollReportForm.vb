' Builds, shows, prints and posts a per-employee payroll summary report as XML on top of
' ReportFileExporter. Interactive use starts with Accept, which checks the permission, asks for
' dates and opens the employee selector. The selector's display, print and post events then call
' BuildReportXml once per employee id, and next/previous navigation rebuilds the report for the
' employee at _currentIndex. RunForPeriod does the same work without prompts, for every employee
' with a paid pay cycle in a given date range. BuildReportXml lays the rows returned by GetRowData
' onto pages, and GetRowData sums each paid pay cycle into per-cycle, per-quarter and grand-total
' rows. Both queries run through the command held by AppState.Session2.CompanyFormats, so its
' parameters are cleared around each use and its reader is closed before the next report is built.
#Region " Imports "

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

#End Region

Namespace Reports

''' <summary>
''' The layout items in _rpItems decide which boxes every heading, detail and total row carries; the
''' employee list and position set by the selector events are the only per-run state kept here.
''' </summary>
Friend Class PayrollReportForm
    Inherits ReportFileExporter

#Region " Private Declarations "

#Region " From Arguments "

    ''' <summary>
    ''' Set by DisplaySelected and read by ShowNext and ShowPrevious; it stays Nothing until the
    ''' selector's display event fires, so navigation relies on that event having run first.
    ''' </summary>
    Private _employeeIds As List(Of Integer)
	' Ids of employees selected by user for reports.
	
#End Region

#Region " Other "

    ''' <summary>
    ''' Zero-based position in _employeeIds of the employee now shown; DisplaySelected resets it to
    ''' 0 and the navigation handlers keep it within 0 to Count - 1. RequiredPermission is shared,
    ''' so every instance and both shared checks test the same permission.
    ''' </summary>
    Private _currentIndex As Integer
    ' Current index within selected employees.
    Private Shared RequiredPermission As UserPermission = UserPermission.RpSummaryByEmployee

#End Region

#End Region

#Region " Process "

#Region " New "

    ''' <summary>
    ''' CanChangeLayout caches the permission result here, and Accept and RunForPeriod both branch
    ''' on that cached value rather than checking again.
    ''' </summary>
    Friend Sub New(ByVal renIdentifier As RpIdentifier)
        MyBase.New()

        ' Set values.
        SetReportIdentifier(renIdentifier)

        ' Set value(s).
        CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
        ' The identifier only picks the help topic string; see GetHelpTopic.
        HelpTopic = GetHelpTopic(renIdentifier)

        ' Set date options available.
        AllowableDates2 = RpAllowableDates.Range
        ' Users may pick a date range, and the prompt opens on the year-to-date range.
        DefaultDates2 = RpDefaultDates.YearToDate

        ' Set flag(s).
        IsInitialized = True
        IsClosing = True

        ' Apply printer settings.
        ApplyPrinterSettings(False, False, "**", 0)

    End Sub

    ''' <summary>
    ''' Maps the subject-wages identifier to its own topic and every other identifier to the
    ''' summary-by-employee topic.
    ''' </summary>
    Private Shared Function GetHelpTopic(ByVal renIdentifier As RpIdentifier) As String

        Select Case renIdentifier
            Case RpIdentifier.TX_SubjectWagesByEmployee
                Return "RpTX_SubjectWagesByEmployee"
            Case Else
                Return "RpSM_ByEmployee"
        End Select

    End Function

    ''' <summary>
    ''' The result depends only on the shared RequiredPermission, so it is the same for every
    ''' identifier passed.
    ''' </summary>
    Public Shared Function IsPermitted(ByVal renIdentifier As RpIdentifier) As Boolean
        Return AppState.Session.Permissions.Checked(RequiredPermission)
    End Function

    ''' <summary>
    ''' Returns the same string as the help topic, e.g. the subject-wages identifier yields
    ''' "RpTX_SubjectWagesByEmployee".
    ''' </summary>
    Public Shared Function GetTitle(ByVal renIdentifier As RpIdentifier) As String
        Return GetHelpTopic(renIdentifier)
    End Function

#End Region

#Region " Void "

    ''' <summary>
    ''' Entry point for interactive use; report building happens later in the EmSelect event
    ''' handlers once the user picks employees. Without permission the report is reset and shown as
    ''' is, with no date prompt.
    ''' </summary>
    Public Sub Accept()

        If Not CanChangeLayout Then
            ' User does not have authority to use this report.
            ResetReport()
            ShowDisplayWindow(True)
            Exit Sub
        End If

        ' User has authority to use this report.
        ' Display date selection to client.
        Select Case PromptDates("")
            ' Only an OK result from the date prompt goes on to the employee selector.
            Case System.Windows.Forms.DialogResult.OK
                ' Display employee selection filter to client.
                ShowEmSelector()

            ' Cancel or any other result pops the session's form stack instead of showing
            ' anything.
            Case Else
                AppState.Session.FormStack.Pop()

        End Select

    End Sub

    ''' <summary>
    ''' Handles the selector's display click: stores the chosen ids, sets header, logo and
    ''' navigation state, and renders the first employee. The list must hold at least one id, since
    ''' element 0 is read without a check.
    ''' </summary>
    Private Sub DisplaySelected(ByVal iIdsEm As List(Of Integer)) Handles EmSelect.ClickDisplay

        ' Set employee list.
        _employeeIds = iIdsEm

        ' Enable next employee navigation.
        If _employeeIds.Count > 1 Then
            ' Header and logo are shown only when several employees were chosen.
            ShowHeader = True
            ShowLogo = True
            PreviousEnabled = False
            ' Inside this branch Count is above 1, so Next always starts enabled and Previous
            ' disabled; e.g. three ids give index 0 with Next on and Previous off.
            NextEnabled = _employeeIds.Count > 1
        Else
            ShowHeader = False
            ShowLogo = False
        End If

        ' Select first employee.
        _currentIndex = 0
        ' The XML for the first id is built before the window is refreshed, so the display always
        ' opens on the first selected employee.
        BuildReportXml(_employeeIds(_currentIndex))

        ' Refresh display.
        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Prints every selected employee in list order, one BuildReportXml then PrintReport each; it
    ''' does not touch _employeeIds or _currentIndex, so display navigation is unaffected.
    ''' </summary>
    Private Sub PrintSelected(ByVal iIdsEm As List(Of Integer)) Handles EmSelect.ClickPrint
        ' Print from employee selector screen.

        ' Set wait cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Begin progress bar.
        AppState.MainForm.ProgressStart("Printing Reports", iIdsEm.Count)

        ' Build and print each employee.
        Dim nIx As Integer
        ' An empty list skips the loop, leaving only the progress start and end; with three ids
        ' the progress bar receives 0, 1 and 2.
        For nIx = 0 To iIdsEm.Count - 1

            ' Extend progress bar.
            AppState.MainForm.ProgressUpdate(nIx, "")

            ' Process current employee.
            BuildReportXml(iIdsEm(nIx))

            ' Print current employee to default printer.
            PrintReport()

        Next nIx

        ' End progress bar.
        AppState.MainForm.ProgressEnd()

        ' Reset cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds and posts each selected employee's report through SaveReport and then shows a tally;
    ''' nothing happens unless the session's current user is valid after Init.
    ''' </summary>
    Private Sub PostSelected(ByVal iIdsEm As List(Of Integer)) Handles EmSelect.ClickPost
        ' Post from employee selector screen.

        ' Initialize session object.
        RenbeTix.AppSession.Init()

        ' When this check fails the method ends with no posting and no message.
        If RenbeTix.AppSession.CurrentUserIsValid() Then

            Dim nIxEm As Integer
            Dim nCtAdded As Integer
            Dim nCtNotAdded As Integer
            ' The counters split the SaveReport results into added and failed, with a separate
            ' flag for the not-available result, which counts toward neither total.
            Dim bPostNotAvail As Boolean = False

            ' Set wait cursor.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Begin progress bar.
            AppState.MainForm.ProgressStart("Posting Reports", iIdsEm.Count)

            ' Build and post each member.
            For nIxEm = 0 To iIdsEm.Count - 1

                ' Extend progress bar.
                AppState.MainForm.ProgressUpdate(nIxEm, "")

                ' Process current member.
                BuildReportXml(iIdsEm(nIxEm))

                ' Post current report.
                Select Case SaveReport()
                    ' Example: results AddedOK, AddedOK and any other non-available result give
                    ' nCtAdded 2 and nCtNotAdded 1.
                    Case RenbeTix.PSR.Result.AddedOK : nCtAdded += 1
                    ' A not-available result only sets the flag; later ones leave it set, and
                    ' posting still goes on for the rest of the list.
                    Case RenbeTix.PSR.Result.NotAvailable : bPostNotAvail = True
                    Case Else : nCtNotAdded += 1
                End Select

            Next nIxEm

            ' End progress bar.
            AppState.MainForm.ProgressEnd()

            ' Reset cursor.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Prepare message.
            Dim sMessage As String

            ' Set header lines.
            sMessage = Period & vbCrLf

            ' Set totals.
            sMessage = sMessage & nCtAdded.ToString & " " &
                "Report(s) posted successfully." & vbCrLf
            ' The failure line is added only when at least one post failed; e.g. 2 added and 1
            ' failed give the period line, "2 Report(s) posted successfully." and "1 Report(s)
            ' failed to post.".
            If nCtNotAdded > 0 Then
                sMessage = sMessage & nCtNotAdded.ToString & " " &
                "Report(s) failed to post." & vbCrLf
            End If

            ' Add not available comment.
            If bPostNotAvail Then
                ' Any not-available result replaces the whole message, so the period and both
                ' totals are dropped; the text is then padded to at least 60 characters and shown
                ' with a warning icon whatever the outcome.
                sMessage = "Reports could not be posted."
            End If

            ' Prepare message.
            sMessage = sMessage.PadRight(60) & vbCrLf & vbCrLf

            ' Show results.
            MessageBox.Show(
                sMessage,
                "Post Reports",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning
                )

        End If

    End Sub

    ''' <summary>
    ''' Moves to the next selected employee and rebuilds its report; at the last index the index
    ''' stays put and the same employee is rebuilt and shown again.
    ''' </summary>
    Private Sub ShowNext() Handles bf_Display.ClickNext

        ' Increment to next.
        If _currentIndex < _employeeIds.Count - 1 Then
            _currentIndex += 1
        End If

        ' Set navigation flags.
        NextEnabled = (_currentIndex < _employeeIds.Count - 1)
        ' Flags are recomputed from the new index: with three ids, moving from 1 to 2 gives Next
        ' off and Previous on.
        PreviousEnabled = (_currentIndex <> 0)

        ' Relaod report.
        Dim iIdEm As Integer = _employeeIds(_currentIndex)
        BuildReportXml(iIdEm)

        ' Display current item.
        ShowDisplayWindow(False)

    End Sub

    ''' <summary>
    ''' Moves back one employee; at index 0 nothing is rebuilt or redrawn.
    ''' </summary>
    Private Sub ShowPrevious() Handles bf_Display.ClickPrevious

        If _currentIndex > 0 Then

            ' Decrement to previous.
            _currentIndex -= 1

            ' Set navigation flags.
            NextEnabled = (_currentIndex < _employeeIds.Count - 1)
            PreviousEnabled = (_currentIndex <> 0)

            ' Relaod report.
            Dim iIdEm As Integer = _employeeIds(_currentIndex)
            BuildReportXml(iIdEm)

            ' Display current item.
            ShowDisplayWindow(False)

        End If

    End Sub

#End Region

#Region " Process with filter data "

#Region " Void With Filter Data "

    ''' <summary>
    ''' Non-interactive run: sets the dates, title and printer, finds every employee with a paid pay
    ''' cycle in the range, and prints or posts (when ibPost is True) one report per employee in
    ''' ListPosition order. Without permission the report is reset and that reset report is saved or
    ''' printed once, with no query.
    ''' </summary>
    Public Sub RunForPeriod(ByVal iDtBegin As Date, ByVal iDtEnd As Date, ByVal iTitle As String, ByVal iPrinterSettings As System.Drawing.Printing.PrinterSettings,
    ByVal ibPost As Boolean)
        ' Post or print employee report(s) using passed filter data.

        If Not CanChangeLayout Then
            ' User does not have authority to use this report.
            ResetReport()
            If ibPost Then
                SaveReport()
            Else
                PrintReport()
            End If
            Exit Sub
        End If

        ' Set filter and title information.
        Dim aIdsEm As New List(Of Integer)
        ' Dates are set before any report is built; GetRowData takes its range from DateStart2 and
        ' DateEnd2.
        SetDatesAndPrinter(iDtBegin, iDtEnd, iTitle, iPrinterSettings)

        ' Generate list of included Employees.
        Dim obCmd As System.Data.OleDb.OleDbCommand = AppState.Session2.CompanyFormats.Cmd
        ' DISTINCT collapses an employee with several paid pay cycles to one row, and ListPosition
        ' is selected too so those rows can be sorted by it. The paid status is inlined as its
        ' integer value, while the dates go through parameters.
        obCmd.CommandText = _
            "SELECT DISTINCT aEm.Id, ListPosition " & _
            "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
            "WHERE PayDate BETWEEN ? AND ?" & _
            " AND aPy.Status =" & CInt(cEnum.PyStatus.Paid) & _
            " ORDER BY ListPosition"
        ' The command object is shared, so leftover parameters from an earlier query are cleared
        ' before these are bound.
        obCmd.Parameters.Clear()
        ' OLE DB binds parameters by position, not by name, so these must be added in the same
        ' order as the ? marks: begin date, then end date.
        obCmd.Parameters.Add("@DtBegin", System.Data.OleDb.OleDbType.Date).Value = iDtBegin
        obCmd.Parameters.Add("@DtEnd", System.Data.OleDb.OleDbType.Date).Value = iDtEnd
        Dim obDrDocInc As System.Data.OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        Do While obDrDocInc.Read
            aIdsEm.Add(CInt(obDrDocInc("Id")))
        Loop
        ' The reader is closed before the loop because BuildReportXml runs another query through
        ' CompanyFormats.Cmd.
        obDrDocInc.Close()
        obCmd.Parameters.Clear()

        ' Build and process each member.
        Dim nIxEm As Integer
        ' Employees with no paid pay cycle in the range never appear, so an empty range prints or
        ' posts nothing.
        For nIxEm = 0 To aIdsEm.Count - 1

            ' Process current employee.
            BuildReportXml(aIdsEm(nIxEm))

            ' Post or print current employee.
            If ibPost Then
                SaveReport()
            Else
                PrintReport()
            End If

        Next nIxEm

    End Sub

#End Region

#Region " sbProcessTaxpayer "

    ''' <summary>
    ''' Builds the whole report document for one employee: base structures first, then a ReportData
    ''' element holding the settings, one Heading row and Page elements filled with the rows from
    ''' GetRowData. Row heights are summed to decide page breaks, and the page count ends in
    ''' LastPage2.
    ''' </summary>
    Public Overloads Sub BuildReportXml(ByVal iIdEm As Integer)

        ' Set wait cursor (since the next statement can take awhile).
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Get print orientation.
        Dim nLinesPerRow As Integer = CInt(ReadDefaultSetting("Lines Per Row", "1"))
        ' Both settings are read as text with defaults 1 and 2 and converted with CInt, so a
        ' non-numeric stored value throws here.
        Dim nColumnsPerPage As Integer = CInt(ReadDefaultSetting("Columns Per Page", "2"))

        ' Set document variables.
        Dim nIxPage As Integer
        Dim xeRowData As System.Xml.XmlElement
        Dim xeItem As System.Xml.XmlElement
        Dim xePage As System.Xml.XmlElement
        Dim xeRow As System.Xml.XmlElement
        Dim xeReportData As System.Xml.XmlElement
        Dim nHeightItem As Single
        Dim nHeightExtra As Single

        ' This "extra" height factor should be removed for more compact reports.
        Select Case nLinesPerRow
            ' Single-line rows get no extra spacing; any other line count adds 0.8 of a body
            ' height per row.
            Case 1 : nHeightExtra = 0.0F
            Case Else : nHeightExtra = 0.8F
        End Select

        ' Report the breadcrumb.
        Filter2 = ": " & Employee.GetFormattedName(iIdEm, AppState.Session2.CompanyFormats.NameFormat)

        ' Build report structures.
        BuildReportXml()
        ' These base writers run before ReportData is built, and ReportData is appended to the
        ' document element only at the end.
        WriteLayoutXml()

        AddCompanyElement(False, False)

        AddReportPeriod()

        ' *** ReportData Node
        ' Set position information.
        xeReportData = Document.CreateElement("ReportData")

        ' Set starting position.
        Dim nHeightTop As Single = Layout.StartPosition

        ' Create LinesPerRow Node
        xeRowData = Document.CreateElement("LinesPerRow")
        ' The integer setting is converted to text implicitly for the XML node.
        xeRowData.InnerText = nLinesPerRow
        xeReportData.AppendChild(xeRowData)

        ' Create ColumnsPerPage Node
        xeRowData = Document.CreateElement("ColumnsPerPage")
        xeRowData.InnerText = nColumnsPerPage
        xeReportData.AppendChild(xeRowData)

        ' *** Add Heading Node
        xeRow = Document.CreateElement("Heading")
        ' One heading Item per layout item, tagged with its Line and Column and showing its
        ' abbreviation.
        For Each irItem As clsRpItem In _rpItems
            xeItem = Document.CreateElement("Item")
            xeItem.SetAttribute("Line", irItem.LinNumber)
            xeItem.SetAttribute("Column", irItem.ColNumber)
            xeItem.InnerText = irItem.Abbreviation
            xeRow.AppendChild(xeItem)
        Next
        xeReportData.AppendChild(xeRow)

        ' Initialize page height.
        nHeightTop += Layout.HeadingHeight * nLinesPerRow + Layout.HeadingHeight / 2

        ' Intialize column structure.
        nIxPage = 0
        ' The first row of each page starts at StartPosition plus HeadingHeight times the lines
        ' per row plus half a heading; e.g. HeadingHeight 0.2 and 2 lines add 0.4 + 0.1 = 0.5.
        ' Each row then adds BodyHeight times (lines per row + extra), e.g. 0.2 × (2 + 0.8) =
        ' 0.56. When one more row of plain BodyHeight times lines per row would pass
        ' BreakPosition, the page is appended and this flag makes the next row open a new page.
        Dim blNewPage As Boolean = True

        ' Start processing detail items.
        For Each xRowData In Me.GetRowData(iIdEm)

            ' Cast row object as row data object.
            Dim irRowData As RowDataType = xRowData

            ' Pages are created only when a row is waiting, so a break after the last row never
            ' yields an empty page, and the final append after the loop is skipped because that
            ' page was already added. GetRowData always returns the grand-total row, so at least
            ' one page exists.
            If blNewPage Then
                ' Starting a new page.

                ' Update page index.
                nIxPage += 1

                ' Reset height to default.
                nHeightItem = nHeightTop

                ' xePage begins a new page (and header).
                xePage = Document.CreateElement("Page")
                ' Page numbers start at 1; nIxPage ends as the page count stored in LastPage2.
                xePage.SetAttribute("Number", nIxPage)

                ' Set page begin flag to false (since it has now begun).
                blNewPage = False

            End If

            ' xeRow contains a collection of xeItems (which represent xeCells)
            xeRow = Document.CreateElement("Row")
            If irRowData.IsTotal Then
                xeRow.SetAttribute("Type", "Total")
            Else
                xeRow.SetAttribute("Type", "Data")
            End If

            ' Process each item of the row.
            For Each xBoxData In irRowData.SmItemAL

                ' Cast item object as item data object.
                Dim irBoxData As SmItemType = xBoxData

                ' xeItem represent xeCells.
                xeItem = Document.CreateElement("Item")

                xeItem.SetAttribute("Line", irBoxData.LinNumber)
                xeItem.SetAttribute("Column", irBoxData.ColNumber)

                ' Define displayed information (xeCell).
                Dim sText As String

                ' Get text to display for item (xeCell).
                Select Case irBoxData.Family
                    Case 2, 10, 12, 14
                        sText = irBoxData.Text
                    ' Family 15 boxes are always blank.
                    Case 15
                        sText = ""
                    Case Else
                        ' Other families are numeric: a box with IdItem 0 is blank, otherwise the
                        ' amount is written with two decimals, e.g. 1234.5 becomes 1234.50 and a
                        ' box nothing matched shows 0.00.
                        If irBoxData.IdItem = 0 Then
                            sText = ""
                        Else
                            sText = Format(irBoxData.Amount, "0.00")
                        End If
                End Select

                ' Add innerText to xeItem (xeCell).
                xeItem.InnerText = sText

                ' Add xeItem (xeCell) to current row.
                xeRow.AppendChild(xeItem)

            Next

            ' Add current row to the current page.
            xePage.AppendChild(xeRow)

            ' Increment height by length of item.
            nHeightItem += Layout.BodyHeight * nLinesPerRow + Layout.BodyHeight * nHeightExtra

            ' Set page end flag to true (if end of page is reached).
            If nHeightItem + Layout.BodyHeight * nLinesPerRow > Layout.BreakPosition Then

                ' Set flag to start a new page on next item.
                blNewPage = True

                ' Add current page to the current report.
                ' This is the best that can be done since the loop will not begin the next page until it has an item to process (i.e. a bird in the bush).
                xeReportData.AppendChild(xePage)

            End If

        Next

        ' Add final page to the current report.
        If Not blNewPage Then
            ' This type of end of report processing is required since a last page can only be processed once the total has been calculated.
            xeReportData.AppendChild(xePage)
        End If

        ' Add ReportData Node
        Document.DocumentElement.AppendChild(xeReportData)

        ' Store the page count.
        Me.LastPage2 = nIxPage

        ' Reset cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#End Region

#End Region

#Region " Private "

#Region " Process "

#Region " Extend rm Base Class "

    ''' <summary>
    ''' Returns the rows for one employee in this order: one row per paid pay cycle in the date
    ''' range, a quarter-total row closing each quarter when more than one quarter is present, and a
    ''' grand-total row last. Each row holds one box per layout item in _rpItems order, so box nIx
    ''' lines up across detail, quarter and grand rows.
    ''' </summary>
    Private Function GetRowData(ByVal iIdEm As Integer) As System.Collections.ArrayList
        ' Builds a row for each pay cycle of an employee.

        ' Setup quarter level results.
        Dim obDrDoc As System.Data.OleDb.OleDbDataReader
        ' Stays Nothing when the employee has no paid pay cycle in the range; the row loop is then
        ' skipped and only the grand-total row is returned.
        Dim aIdsPy() As Integer = Nothing
        Dim nIx As Integer
        Dim nIxPy As Integer
        Dim obPy As PayCheck
        Dim obPyInc As PayrollIncome
        Dim obPyDed As Deduction2
        Dim obPyLv As LeavePolicy
        Dim alRowData As New System.Collections.ArrayList
        Dim irecBox As clsRpItem
        ' Quarter titles are looked up by the value of cGen.Quarter, so that value has to fall in
        ' 0 to 3.
        Dim asTitle(3) As String

        Dim irRowData As RowDataType
        Dim irRowTotal As RowDataType
        Dim irRowGrand As New RowDataType
        Dim irBoxData As SmItemType
        Dim irBoxDx As SmItemType
        Dim irBoxTt As SmItemType

#Region " Get Process Year(s) "

        ' Set quarter titles.
        asTitle(0) = "1st Quarter"
        asTitle(1) = "2nd Quarter"
        asTitle(2) = "3rd Quarter"
        asTitle(3) = "4th Quarter"

        ' Fill array with ids of paid pay cycles of the employee for the period.
        Dim obCmd As System.Data.OleDb.OleDbCommand = AppState.Session2.CompanyFormats.Cmd
        ' Ordered by PayDate so quarters arrive in ascending order, which the new-quarter test
        ' relies on.
        obCmd.CommandText = _
            "SELECT Id, PayDate FROM aPy " & _
            "WHERE aPy.Status = " & CInt(cEnum.PyStatus.Paid) &
            " AND PayDate BETWEEN ? AND ? " &
            "AND IdEm = ? ORDER BY PayDate"
        obCmd.Parameters.Clear()
        ' Bound by position in the order of the ? marks: start date, end date, employee id.
        obCmd.Parameters.Add("@DtStart", System.Data.OleDb.OleDbType.Date).Value = DateStart2
        obCmd.Parameters.Add("@DtEnd", System.Data.OleDb.OleDbType.Date).Value = DateEnd2
        obCmd.Parameters.Add("@IdEm", System.Data.OleDb.OleDbType.Integer).Value = iIdEm
        obDrDoc = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        nIxPy = -1
        Do While obDrDoc.Read
            nIxPy += 1
            ' The array grows by one slot per row read; with three cycles it ends at upper bound
            ' 2.
            ReDim Preserve aIdsPy(nIxPy)
            aIdsPy(nIxPy) = CInt(obDrDoc("Id"))
        Loop
        obDrDoc.Close()
        obCmd.Parameters.Clear()

#End Region

        ' Setup grand totals.
        irRowGrand.SmItemAL = New ArrayList
        For Each irecBox In _rpItems
            irBoxTt = New SmItemType
            irBoxTt.IsInUse = False
            irBoxTt.Family = irecBox.Family
            irBoxTt.IdItem = irecBox.IdItem
            irBoxTt.LinNumber = irecBox.LinNumber
            irBoxTt.ColNumber = irecBox.ColNumber
            irBoxTt.Amount = 0D
            If irecBox.LinNumber = 0 And irecBox.ColNumber = 0 Then
                irBoxTt.Text = "Totals"
            Else
                irBoxTt.Text = ""
            End If
            irRowGrand.SmItemAL.Add(irBoxTt)
        Next

        ' Reset row data array.
        alRowData.Clear()

        ' Starting at -1 means the first pay cycle always opens a quarter, so irRowTotal is set
        ' before any box reads from it.
        Dim renQtCd As Integer = -1     ' Current Quarter
        ' Counts quarters opened; a quarter total is added only once a second quarter exists.
        Dim nPages As Integer = 0       ' Quarters started

        ' Add row for each pay cycle.
        If Not IsNothing(aIdsPy) Then

            For nIxPy = 0 To aIdsPy.GetUpperBound(0)

                ' Initialize pay cycle data.
                obPy = New PayCheck(aIdsPy(nIxPy), False)

                ' Because pay dates ascend, a larger quarter value means the previous quarter is
                ' finished.
                If RenbeTix.Support.cGen.Quarter(obPy.PayDate) > renQtCd Then
                    ' This is a new quarter.

                    ' Set current quarter.
                    renQtCd = RenbeTix.Support.cGen.Quarter(obPy.PayDate)
                    nPages += 1
                    ' Add total row to store results of quarter.
                    ' Only store the last completed Quarter rows, since the current Quarter rows will get added when the next record fails to stop the previous pay cycle.
                    If nPages > 1 Then
                        ' The finished quarter's total row goes in after its detail rows and
                        ' before the first row of the new quarter.
                        alRowData.Add(irRowTotal)
                    End If
                    irRowTotal = New RowDataType
                    irRowTotal.SmItemAL = New ArrayList
                    For Each irecBox In _rpItems
                        irBoxTt = New SmItemType
                        irBoxTt.IsInUse = False
                        irBoxTt.Family = irecBox.Family
                        irBoxTt.IdItem = irecBox.IdItem
                        irBoxTt.LinNumber = irecBox.LinNumber
                        irBoxTt.ColNumber = irecBox.ColNumber
                        irBoxTt.Amount = 0D
                        If irecBox.LinNumber = 0 And irecBox.ColNumber = 0 Then
                            irBoxTt.Text = asTitle(renQtCd)
                        Else
                            irBoxTt.Text = ""
                        End If
                        irRowTotal.SmItemAL.Add(irBoxTt)
                    Next
                End If

                ' Add row structure to collection.
                irRowData = New RowDataType
                ' IdRec holds the position of the cycle in aIdsPy, not the pay-cycle id.
                irRowData.IdRec = nIxPy
                irRowData.SmItemAL = New ArrayList
                For Each irecBox In _rpItems
                    irBoxData = New SmItemType
                    irBoxData.IsInUse = False
                    irBoxData.Family = irecBox.Family
                    irBoxData.IdItem = irecBox.IdItem
                    irBoxData.LinNumber = irecBox.LinNumber
                    irBoxData.ColNumber = irecBox.ColNumber
                    irBoxData.Amount = 0D
                    irBoxData.Text = ""
                    irRowData.SmItemAL.Add(irBoxData)
                Next

                ' Process attributes defined for pay cycle.
                For nIx = 0 To irRowData.SmItemAL.Count - 1

                    ' Each box is taken out together with the matching boxes of the current
                    ' quarter total and the grand total; every match below adds the same value to
                    ' all three and writes each back to its slot, so the three rows stay in step.
                    ' Matches add to the local copy, so two lines hitting the same box are summed.
                    Dim irBox_ As SmItemType = irRowData.SmItemAL(nIx)
                    Dim irBoxx As SmItemType = irRowTotal.SmItemAL(nIx)
                    irBoxDx = irRowGrand.SmItemAL(nIx)

                    ' Family 14 boxes only get text from the pay check: ids 101, 102 and 103 the
                    ' pay, begin and end dates in the company date format, and 100 the check
                    ' number. Their amounts stay zero, so the total rows add nothing for them.
                    If irBox_.Family = 14 Then
                        ' Load Check Information

                        ' Pay Date
                        If irBox_.IdItem = 101 Then
                            irBox_.IsInUse = True
                            irBox_.Text = Format(obPy.PayDate, AppState.Session2.CompanyFormats.DateFormat)
                            irRowData.SmItemAL(nIx) = irBox_
                        End If

                        ' Begin Date
                        If irBox_.IdItem = 102 Then
                            irBox_.IsInUse = True
                            irBox_.Text = Format(obPy.BeginDate, AppState.Session2.CompanyFormats.DateFormat)
                            irRowData.SmItemAL(nIx) = irBox_
                        End If

                        ' End Date
                        If irBox_.IdItem = 103 Then
                            irBox_.IsInUse = True
                            irBox_.Text = Format(obPy.EndDate, AppState.Session2.CompanyFormats.DateFormat)
                            irRowData.SmItemAL(nIx) = irBox_
                        End If

                        ' Check Number
                        If irBox_.IdItem = 100 Then
                            irBox_.IsInUse = True
                            ' A check number of -1 is shown as None.
                            If obPy.CheckNumber = -1 Then
                                irBox_.Text = "None"
                            Else
                                irBox_.Text = obPy.CheckNumber
                            End If
                            irRowData.SmItemAL(nIx) = irBox_
                        End If

                    End If
                    ' Family 1 items 4 and 22 take the pay check's NetPay and Weeks directly; the
                    ' other family 1 items are summed from incomes, deductions and leave below.
                    If irBox_.Family = 1 Then
                        ' Load Salary Information
                        ' NetPay
                        If irBox_.IdItem = 4 Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPy.NetPay
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPy.NetPay
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPy.NetPay
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        ' Weeks
                        If irBox_.IdItem = 22 Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPy.Weeks
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPy.Weeks
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPy.Weeks
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                    End If

                    ' Every income line of the cycle is tested against the box, so one income can
                    ' add to several boxes, e.g. both gross pay and a family 3 box.
                    For Each obPyInc In obPy.IncAL

                        ' Family 3 sums income amounts and family 4 sums income hours, each
                        ' matching the box's IdItem against the income's IdCoInc.
                        If irBox_.Family = 3 And irBox_.IdItem = obPyInc.IdCoInc Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPyInc.Amount
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPyInc.Amount
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPyInc.Amount
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        If irBox_.Family = 4 And irBox_.IdItem = obPyInc.IdCoInc Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPyInc.Hours
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPyInc.Hours
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPyInc.Hours
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        ' Item 1 adds every income amount regardless of kind, so it sums all
                        ' income lines of the cycle.
                        If irBox_.Family = 1 Then

                            ' Gross Pay
                            If irBox_.IdItem = 1 Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyInc.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyInc.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyInc.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' TaxGrossPay
                            If irBox_.IdItem = 3 AndAlso (obPyInc.ReportCode And 32) <> 32 Then
                                ' Item 3 excludes incomes whose ReportCode has bit 32 set: a code
                                ' of 33 gives 33 And 32 = 32 and is skipped, while a code of 1
                                ' gives 0 and is added.
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyInc.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyInc.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyInc.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' TaxGrossPay - Use Calc. Fringes
                            If irBox_.IdItem = 2 AndAlso (obPyInc.ReportCode And 1024) <> 1024 Then
                                ' Item 2 applies the same test with bit 1024, so an income can
                                ' count toward item 3 but not item 2, or the reverse.
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyInc.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyInc.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyInc.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' Regular Hours
                            If irBox_.IdItem = 5 AndAlso (obPyInc.Calculation = cEnum.IncCalculation.Regular Or _
                                obPyInc.Calculation = cEnum.IncCalculation.RegularFrozen) Then
                                ' Hour items 5, 6 and 7 sum hours by calculation kind: Regular and
                                ' RegularFrozen for 5, OT for 6 and Vacation for 7.
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyInc.Hours
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyInc.Hours
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyInc.Hours
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' OT Hours
                            If irBox_.IdItem = 6 AndAlso obPyInc.Calculation = cEnum.IncCalculation.OT Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyInc.Hours
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyInc.Hours
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyInc.Hours
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' Vacation Hours
                            If irBox_.IdItem = 7 AndAlso obPyInc.Calculation = cEnum.IncCalculation.Vacation Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyInc.Hours
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyInc.Hours
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyInc.Hours
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                        End If

                    Next

                    ' Deductions feed families 5 and 6 by amount when IdHook equals the box's
                    ' IdItem.
                    For Each obPyDed In obPy.DeductionItems

                        If irBox_.Family = 5 And irBox_.IdItem = obPyDed.IdHook Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPyDed.Amount
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPyDed.Amount
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPyDed.Amount
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        If irBox_.Family = 6 And irBox_.IdItem = obPyDed.IdHook Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPyDed.Amount
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPyDed.Amount
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPyDed.Amount
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        If irBox_.Family = 11 And irBox_.IdItem = obPyDed.IdHook Then
                            ' Family 11 takes Pot rather than Amount, and only when IdHook matches
                            ' and either the deduction's IdCoDed also equals the item or the
                            ' deduction is paired.
                            If irBox_.IdItem = obPyDed.IdCoDed Or obPyDed.IsPaired Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyDed.Pot
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyDed.Pot
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyDed.Pot
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If
                        End If

                        ' Only employee-paid lines count for items 8, 9 and 10: 8 takes the
                        ' Federal kind, 9 the Deduction kind, and 10 every employee-paid line, so
                        ' one line can add to both 8 and 10.
                        If irBox_.Family = 1 Then
                            ' Total Taxes (employee-paid)
                            If irBox_.IdItem = 8 AndAlso
                                (obPyDed.TaxDed = RenbeTix.Support.cEnum.TaxDeductionKind.Federal And
                                obPyDed.Payer = cEnum.DedPayer.Employee) Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyDed.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyDed.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyDed.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' Total Deductions (employee-paid)
                            If irBox_.IdItem = 9 AndAlso
                                (obPyDed.TaxDed = RenbeTix.Support.cEnum.TaxDeductionKind.Deduction And
                                obPyDed.Payer = cEnum.DedPayer.Employee) Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyDed.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyDed.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyDed.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' Total Taxes and Deductions (employee-paid)
                            If irBox_.IdItem = 10 AndAlso
                                obPyDed.Payer = cEnum.DedPayer.Employee Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyDed.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyDed.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyDed.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                        End If

                    Next

                    ' Leave lines feed family 7 when earned and family 8 when used, each matched
                    ' on IdCoLv.
                    For Each obPyLv In obPy.LeaveItems

                        If irBox_.Family = 7 AndAlso
                            (irBox_.IdItem = obPyLv.IdCoLv And
                            obPyLv.UseEarn = cEnum.LvUseEarn.Earned) Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPyLv.Amount
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPyLv.Amount
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPyLv.Amount
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        If irBox_.Family = 8 AndAlso
                            (irBox_.IdItem = obPyLv.IdCoLv And
                            obPyLv.UseEarn = cEnum.LvUseEarn.Used) Then
                            irBox_.IsInUse = True
                            irBox_.Amount += obPyLv.Amount
                            irRowData.SmItemAL(nIx) = irBox_
                            irBoxx.Amount += obPyLv.Amount
                            irRowTotal.SmItemAL(nIx) = irBoxx
                            irBoxDx.Amount += obPyLv.Amount
                            irRowGrand.SmItemAL(nIx) = irBoxDx
                        End If

                        ' Family 1 items 11 and 12 sum all earned or all used leave amounts with
                        ' no IdCoLv match, so each leave line adds to exactly one of them.
                        If irBox_.Family = 1 Then

                            ' Vacation Pay
                            If irBox_.IdItem = 11 AndAlso
                                obPyLv.UseEarn = cEnum.LvUseEarn.Earned Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyLv.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyLv.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyLv.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                            ' Vacation Used
                            If irBox_.IdItem = 12 AndAlso
                                obPyLv.UseEarn = cEnum.LvUseEarn.Used Then
                                irBox_.IsInUse = True
                                irBox_.Amount += obPyLv.Amount
                                irRowData.SmItemAL(nIx) = irBox_
                                irBoxx.Amount += obPyLv.Amount
                                irRowTotal.SmItemAL(nIx) = irBoxx
                                irBoxDx.Amount += obPyLv.Amount
                                irRowGrand.SmItemAL(nIx) = irBoxDx
                            End If

                        End If

                    Next

                Next

                ' Insert the finished row into storage.
                alRowData.Add(irRowData)

            Next

        End If

        ' Add final quarter total row.
        If nPages > 1 Then
            ' With a single quarter no quarter-total row is added, as its sums would equal the
            ' grand total; e.g. Q1 and Q2 cycles give Q1 rows, Q1 total, Q2 rows, Q2 total, grand
            ' total.
            alRowData.Add(irRowTotal)
        End If
        ' Add grand total row.
        alRowData.Add(irRowGrand)

        ' Return array of rows.
        Return alRowData

    End Function

#End Region

#End Region

#End Region

End Class

End Namespace
