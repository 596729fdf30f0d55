Imports System.Data.OleDb
Imports System.Xml
Imports System.Drawing.Printing

Namespace Reports
Partial Friend Class LeaveDetailsReport
    Inherits ReportPrinterBase

#Region " Declarations "

    ''' <summary>
    ''' Ids chosen in the employee selector. mCurrentIndex is the position shown in the display
    ''' window and moves with Next and Previous.
    ''' </summary>
    Private mEmployeeIds As List(Of Integer)
    Private mCurrentIndex As Integer

#End Region

#Region " Structures "

    ''' <summary>
    ''' Rows with UseEarn 1.
    ''' </summary>
    Private Structure EarnedDataType
        Dim PayDate As Date
        Dim Amount As Decimal
        Dim Title As String
    End Structure

    ''' <summary>
    ''' Any other UseEarn value. The begin and end dates print blank when they hold 1/1/1753.
    ''' </summary>
    Private Structure UsedDataType
        Dim PayDate As Date
        Dim Amount As Decimal
        Dim Title As String
        Dim BeginDate As Date
        Dim EndDate As Date
    End Structure

#End Region

#Region " Constructors and Finalizers "

    ''' <summary>
    ''' CanChangeLayout comes from the report permission. Without it, the refresh and print methods
    ''' reset the report instead of loading employee data.
    ''' </summary>
    Friend Sub New()

        '-- Initialize your variables.
        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RpLV_Details
        ReportTitle = mReportName
        CanChangeLayout = AppState.Session2.Permissions.Checked(mPermission)
        HelpTopic = mReportKey
        IsInitialized = True
        IsClosing = True
        Me.ApplyPrinterSettings(False, False, "**", 0)

    End Sub

#End Region

#Region " Report Properties "

    Private Shared mReportName As String = "Leave Details Report"

    Public Shared Function GetReportName() As String
        Return mReportName
    End Function

    Private Shared mPermission As RenbeTix.Support.cEnum.UserPermission = &H38S

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(mPermission)
    End Function

    Private Shared mReportKey As String = "RpLV_Details"

    Public Shared Function GetReportKey() As String
        Return mReportKey
    End Function

#End Region

#Region " Methods "

#Region " Process Reports - Emulate FOR...NEXT "

    ''' <summary>
    ''' With permission this only opens the selector. Its Display, Print and Post events then load
    ''' and output the chosen employees.
    ''' </summary>
    Public Sub RefreshReport()

        '-- display the report.
        If Not CanChangeLayout Then

            '-- reset the report.
            Me.ResetReport()

            '-- display the report window.
            Me.ShowDisplayWindow(True)

        Else

            '-- select the employees.
            Me.ShowEmSelector()

        End If

    End Sub

    Public Sub RefreshEmployee(ByVal employeeId As Integer)

        If Not CanChangeLayout Then

            '-- reset the report.
            Me.ResetReport()

            '-- display the report window.
            Me.ShowDisplayWindow(True)

        Else

            '-- create the report.
            LoadEmployeeReport(employeeId)

            '-- display the report window.
            Me.ShowDisplayWindow(True)

        End If

    End Sub

    ''' <summary>
    ''' Active employees are those with Status 1, in ListPosition order. Filter2 and LastPage2 are
    ''' set for each employee on load, so each report is printed or posted before the next one is
    ''' loaded.
    ''' </summary>
    Public Sub PrintAllEmployees(ByVal printerSettings As PrinterSettings, ByVal post As Boolean)

        '-- process report.
        If Not CanChangeLayout Then

            '-- reset the report.
            Me.ResetReport()

            If post Then

                '-- post report.
                Me.SaveReport()

            Else

                '-- print the report.
                Me.PrintReport()

            End If

        Else

            '-- declarations.
            Dim employeeIds As New List(Of Integer)

            '-- initialize report properties without display.
            Me.SetDatesAndPrinter(Now, Now, "2009", printerSettings)

            '-- get the employee Ids.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT aEm.Id FROM aEm " & _
             "WHERE aEm.Status =" & 1 & _
             " ORDER BY ListPosition"

            '-- read
            Dim reader As OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            ' LoadEmployeeReport reuses this same command, so all ids are read and the reader is
            ' closed before any report is built.
            While reader.Read
                employeeIds.Add(reader("Id"))
            End While

            '-- close reader.
            reader.Close()

            '-- add reports.
            For Each id As Integer In employeeIds

                '-- process the report.
                LoadEmployeeReport(id)

                If post Then

                    '-- post report.
                    Me.SaveReport()

                Else

                    '-- print the report.
                    Me.PrintReport()

                End If

            Next

        End If

    End Sub

    Public Sub PrintEmployee(ByVal employeeId As Integer)

        '-- create the report.
        LoadEmployeeReport(employeeId)

        '-- print the report.
        Me.PrintReport()

    End Sub

#End Region

#End Region

#Region " Report Delegate Methods "

    ''' <summary>
    ''' Expects at least one id, since index 0 is loaded unconditionally.
    ''' </summary>
    Private Sub DisplayEmployees(ByVal employeeIds As List(Of Integer)) Handles EmSelect.ClickDisplay

        '-- save the employees.
        mEmployeeIds = employeeIds

        '-- check for multiple.
        If mEmployeeIds.Count > 1 Then

            '-- enable navigation commands.
            ShowHeader = True
            ShowLogo = True
            PreviousEnabled = False
            ' Count is above 1 in this branch, so Next always starts enabled and Previous disabled
            ' on the first employee.
            NextEnabled = mEmployeeIds.Count > 1

        Else

            '-- disable navigation commands.
            ShowHeader = False
            ShowLogo = False

        End If

        '-- start the element counter.
        mCurrentIndex = 0

        '-- create report data.
        LoadEmployeeReport(mEmployeeIds(mCurrentIndex))

        '-- display.
        Me.ShowDisplayWindow(True)

    End Sub

    Private Sub PrintEmployees(ByVal employeeIds As List(Of Integer)) Handles EmSelect.ClickPrint

        '-- start the wait cursor.
        Cursor.Current = Cursors.WaitCursor

        '-- begin the progress updates.
        AppState.MainForm.ProgressStart("Printing Reports", employeeIds.Count)

        Dim index As Integer = 0
        ' The index sent is zero-based and goes out before the employee is loaded, so the last
        ' update is Count - 1.
        For index = 0 To employeeIds.Count - 1 Step 1

            '-- update the progress.
            AppState.MainForm.ProgressUpdate(index, "")

            '-- create report data.
            LoadEmployeeReport(employeeIds(index))

            '-- print.
            Me.PrintReport()

        Next

        '-- end the progress updates.
        AppState.MainForm.ProgressEnd()

        '-- reset the cursor.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Nothing is posted and no message is shown when the current user is not valid.
    ''' </summary>
    Private Sub PostEmployees(ByVal employeeIds As List(Of Integer)) Handles EmSelect.ClickPost

        RenbeTix.AppSession.Init()

        If RenbeTix.AppSession.CurrentUserIsValid() Then
            Dim notAvailable As Boolean = False

            '-- initialize variables.
            Dim index As Integer
            Dim postedCount As Integer
            Dim failedCount As Integer

            '-- start the wait cursor.
            Cursor.Current = Cursors.WaitCursor

            '-- begin the progress updates.
            AppState.MainForm.ProgressStart("Posting Reports", employeeIds.Count)

            For index = 0 To employeeIds.Count - 1 Step 1

                '-- update the progress.
                AppState.MainForm.ProgressUpdate(index, "")

                '-- create report data.
                LoadEmployeeReport(employeeIds(index))

                ' NotAvailable is counted neither as posted nor as failed.
                Select Case Me.SaveReport()

                    Case RenbeTix.PSR.Result.AddedOK
                        postedCount += 1

                    Case RenbeTix.PSR.Result.NotAvailable

                        '-- trap.
                        notAvailable = True

                    Case Else

                        '-- failed to post report.
                        failedCount += 1

                End Select

            Next

            '-- end the progress updates.
            AppState.MainForm.ProgressEnd()

            '-- reset the cursor.
            Cursor.Current = Cursors.Default

            '-- add summary to message.
            Dim message As String = Period & vbCrLf
            message &= postedCount.ToString & " Report(s) posted successfully." & vbCrLf
            If failedCount > 0 Then
                message &= failedCount.ToString & " Report(s) failed to post." & vbCrLf
            End If

            '-- new message for trapped errors.
            If notAvailable Then

                ' Replaces the whole summary, including the count of reports that did post.
                message = "Reports could not be posted."

            End If

            '-- add a closing and display.
            message = message.PadRight(60) & vbCrLf & vbCrLf
            MessageBox.Show(message, "Post Reports", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If

    End Sub

    ''' <summary>
    ''' At the last employee the index stays put and that employee is reloaded. Previous instead
    ''' does nothing at the first employee.
    ''' </summary>
    Private Sub MoveNextEmployee() Handles bf_Display.ClickNext

        '-- move to next index number.
        If mCurrentIndex < mEmployeeIds.Count - 1 Then

            mCurrentIndex = mCurrentIndex + 1

        End If

        '-- update display.
        NextEnabled = mCurrentIndex < mEmployeeIds.Count - 1
        PreviousEnabled = mCurrentIndex <> 0

        '-- create report data.
        LoadEmployeeReport(mEmployeeIds(mCurrentIndex))

        '-- display.
        Me.ShowDisplayWindow(False)

    End Sub

    Private Sub MovePreviousEmployee() Handles bf_Display.ClickPrevious

        '-- move to previous index number.
        If mCurrentIndex > 0 Then

            mCurrentIndex = mCurrentIndex - 1

            '-- update display.
            NextEnabled = mCurrentIndex < mEmployeeIds.Count - 1
            PreviousEnabled = mCurrentIndex <> 0

            '-- create report data.
            LoadEmployeeReport(mEmployeeIds(mCurrentIndex))

            '-- display.
            Me.ShowDisplayWindow(False)

        End If

    End Sub

#End Region

#Region " Report Structure "

    ''' <summary>
    ''' Builds the report XML for one employee. ReportData holds Page elements numbered from 1, each
    ''' holding a Summary section or side-by-side Earned and Used sections. LastPage2 ends as the
    ''' page count.
    ''' </summary>
    ' The leaves shown are the employee's own (Employee.LvAL, read below); nothing to gather first.
    Private Sub Rp_Lv_List(ByVal employeeId As Integer)
    End Sub

    Public Sub LoadEmployeeReport(ByVal employeeId As Integer)

        '-- declarations.
        Dim reader As OleDbDataReader
        Dim includeAnniversary As Boolean
        Dim includeEarned As Boolean
        Dim includeSummary As Boolean
        Dim includeUsed As Boolean
        Dim includeUseOrLose As Boolean
        Dim pageBreak As Boolean
        Dim earnedStart As Integer
        Dim pageNumber As Integer
        Dim usedStart As Integer
        Dim earned As EarnedDataType
        Dim used As UsedDataType

        '-- initialize variables.
        Dim earnedList As List(Of EarnedDataType) = New List(Of EarnedDataType)
        Dim earnedDone As Boolean = False
        Dim usedList As List(Of UsedDataType) = New List(Of UsedDataType)
        Dim usedDone As Boolean = False

        '-- set report options.
        includeSummary = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.RpLV_Details, "Include Summary", "1")
        ' Summary, earned and used default to on; anniversary and use-or-lose default to off.
        includeAnniversary = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.RpLV_Details, "Include Anniversary", "0")
        includeUseOrLose = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.RpLV_Details, "Include Use or Lose", "0")
        includeEarned = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.RpLV_Details, "Include Earned", "1")
        includeUsed = ReportPrinterBase.ReadDefaultSetting(RenbeTix.Support.cEnum.RpIdentifier.RpLV_Details, "Include Used", "1")

        '-- create a collection of all leaves to be displayed.
        Rp_Lv_List(employeeId)

        '-- employee information.
        Dim employeeInfo As New Employee(employeeId, True)

        '-- add employee name to the title.
        Filter2 = ": " & employeeInfo.Name.FormattedAs(AppState.Session2.CompanyFormats.NameFormat)

        '-- build the report document.
        Me.BuildReportXml()

        '-- write the layout.
        Me.WriteLayoutXml()

        '-- add the company.
        Me.AddCompanyElement(False, False)

        '-- add the report period.
        Me.AddReportPeriod()

        '-- create report data.
        Dim reportData As XmlElement = Document.CreateElement("ReportData")

        '-- initialize variables.
        pageNumber = 0
        ' Starts True so the first section opens page 1.
        pageBreak = True

        '-- summary.
        Dim page As XmlElement = Nothing
        Dim section As XmlElement
        Dim item As XmlElement
        Dim node As XmlElement
        ' Each row adds BodyHeight to position, and a page breaks once one more row would pass
        ' BreakPosition. Example: with start 100, height 20 and break 200, position is 200 after
        ' the fifth row and 220 exceeds 200, so five rows fit per page.
        Dim position As Single = Layout.StartPosition
        Dim startPosition As Single
        ' And binds tighter than Or. A single empty page is written when the employee has no leave
        ' types, or when summary, earned and used are all off. With no leave types, the earned and
        ' used detail is skipped too.
        If employeeInfo.LvAL.Count = 0 Or Not includeSummary And Not includeEarned And Not includeUsed Then

            pageNumber += 1
            page = Document.CreateElement("Page")
            page.SetAttribute("Number", CStr(pageNumber))

            '-- reset the page break state.
            pageBreak = False

        Else

            ' pageBreak is still True on the first leave, so the Summary made here is replaced by
            ' the one created for page 1 inside the loop. Every page gets its own Summary with the
            ' same attributes.
            If includeSummary = True Then

                '-- create the element.
                section = Document.CreateElement("Summary")

                '-- add attributes.
                section.SetAttribute("IncludeAnniversary", CStr(includeAnniversary))
                section.SetAttribute("IncludeUseOrLose", CStr(includeUseOrLose))

                For Each leave As EmployeeLeave In employeeInfo.LvAL

                    If pageBreak = True Then

                        pageNumber += 1
                        page = Document.CreateElement("Page")
                        page.SetAttribute("Number", CStr(pageNumber))

                        '-- create element.
                        section = Document.CreateElement("Summary")

                        '-- add attributes.
                        section.SetAttribute("IncludeAnniversary", CStr(includeAnniversary))
                        section.SetAttribute("IncludeUseOrLose", CStr(includeUseOrLose))

                        '-- reset pagebreak variable.
                        pageBreak = False

                        '-- initilize BOP position.
                        position = Layout.StartPosition

                    End If

                    '-- create sub-instance of class.
                    Dim balance As New LeaveBalance(leave.IdCoLv, employeeId, DateEnd2)

                    '-- set properties.
                    item = Document.CreateElement("Item")
                    node = Document.CreateElement("Title")
                    node.InnerText = RenbeTix.CompensatoryLeave.GetTitle(leave.IdCoLv)
                    item.AppendChild(node)
                    If includeAnniversary = True Then
                        node = Document.CreateElement("Anniversary")

                        '-- check for null value.
                        If balance.AccrueDate = #1/1/1753# Then

                            '-- enter empty string.
                            node.InnerText = ""

                        Else

                            '-- set anniversary date.
                            node.InnerText = Format(balance.AccrueDate, AppState.Session2.CompanyFormats.DateFormat)

                        End If

                        '-- add.
                        item.AppendChild(node)
                    End If

                    node = Document.CreateElement("Beginning")
                    node.InnerText = Format(balance.BeginningBalance, "0.00")
                    item.AppendChild(node)
                    node = Document.CreateElement("TotalEarned")
                    node.InnerText = Format(balance.TotalEarned, "0.00")
                    item.AppendChild(node)
                    node = Document.CreateElement("TotalUsed")
                    node.InnerText = Format(balance.TotalUsed, "0.00")
                    item.AppendChild(node)
                    node = Document.CreateElement("Balance")
                    node.InnerText = Format(balance.Balance, "0.00")
                    item.AppendChild(node)
                    If includeUseOrLose = True Then
                        node = Document.CreateElement("UseOrLose")

                        '-- check for unlimited value.
                        If balance.UseOrLose = -1 Then

                            node.InnerText = "N/A"

                        Else

                            node.InnerText = Format(balance.UseOrLose, "0.00")

                        End If

                        item.AppendChild(node)
                    End If

                    '-- add the child to the page's parent.
                    section.AppendChild(item)

                    '-- increment the BOP counter.
                    position += Layout.BodyHeight

                    '-- check for page break.
                    If (position + Layout.BodyHeight) > Layout.BreakPosition Then

                        '-- reset page break state.
                        pageBreak = True

                        '-- append to parent.
                        page.AppendChild(section)

                        '-- append the page to its parent node.
                        reportData.AppendChild(page)

                    End If

                Next

                '-- append to parent.
                page.AppendChild(section)

            End If

            '-- check for details to be displayed.
            If includeEarned = True Or includeUsed = True Then

                '-- check for page break.
                If pageBreak = True Then

                    '-- trap for new page.
                    pageNumber += 1

                    ' Reached when the summary's last row broke the page, so the details start on
                    ' a fresh page.
                    page = Document.CreateElement("Page")
                    page.SetAttribute("Number", CStr(pageNumber))

                    '-- create node.. pass paramaters for summary.
                    section = Document.CreateElement("Summary")
                    section.SetAttribute("IncludeAnniversary", CStr(includeAnniversary))
                    section.SetAttribute("IncludeUseOrLose", CStr(includeUseOrLose))

                    pageBreak = False

                    '-- reset while loop counter.
                    position = Layout.StartPosition

                End If

                '-- read the data.
                Dim command As OleDbCommand = AppState.Session2.CompanyFormats.Cmd
                ' Only Status 1 pay rows with a non-zero amount, ordered by pay date and then by
                ' the leave type's list position.
                command.CommandText = _
                 "SELECT aPy.PayDate, aCoLv.ShortTitle, aPyLv.UseEarn, aPyLv.BeginDate, aPyLv.EndDate, aPyLv.Amount " & _
                 "FROM aCoLv INNER JOIN (aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy) ON aCoLv.Id = aPyLv.IdCoLv " & _
                 "WHERE aPy.Status = " & 1 & _
                 " AND aPy.IdEm = " & employeeId & _
                 " AND aPyLv.Amount <> 0 " & _
                 "ORDER BY aPy.PayDate, aCoLv.ListPosition"

                '-- open the data reader.
                reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader

                Do While reader.Read

                    ' 1 is earned; every other value is treated as used.
                    Select Case CByte(reader("UseEarn"))

                        Case 1

                            earned = New EarnedDataType
                            With earned
                                .PayDate = reader("PayDate")
                                .Title = reader("ShortTitle")
                                .Amount = reader("Amount")
                            End With
                            earnedList.Add(earned)

                        Case Else

                            used = New UsedDataType
                            With used
                                .PayDate = reader("PayDate")
                                .Title = reader("ShortTitle")
                                .Amount = reader("Amount")
                                .BeginDate = reader("BeginDate")
                                .EndDate = reader("EndDate")
                            End With
                            usedList.Add(used)

                    End Select

                Loop

                '-- close reader.
                reader.Close()

                '-- set counter.
                earnedStart = 0
                usedStart = 0

                '-- check for empty list.
                If earnedList.Count = 0 Then
                    earnedDone = True
                End If

                If usedList.Count = 0 Then
                    usedDone = True
                End If

                startPosition = position
                ' Each pass fills one page. Earned and Used both start at startPosition as two
                ' columns, each stopping at the break and saving where to resume in earnedStart or
                ' usedStart. The loop ends once both lists are fully written.
                Do While (earnedDone = False Or usedDone = False)

                    '-- ready for a new page.
                    pageBreak = False

                    If earnedDone = False Then

                        ' Resets to the top of this page's detail area for the Earned column.
                        position = startPosition

                        '-- add earned.
                        earnedDone = True

                        '-- process.
                        If includeEarned And earnedList.Count > 0 Then

                            section = Document.CreateElement("Earned")
                            For earnedIndex As Integer = earnedStart To earnedList.Count - 1 Step 1

                                '-- get the current earned item.
                                earned = earnedList(earnedIndex)

                                '-- add item node.
                                item = Document.CreateElement("Item")

                                '-- add attributes.
                                node = Document.CreateElement("PayDate")
                                node.InnerText = Format(earned.PayDate, AppState.Session2.CompanyFormats.DateFormat)
                                item.AppendChild(node)
                                node = Document.CreateElement("Title")
                                node.InnerText = earned.Title
                                item.AppendChild(node)
                                node = Document.CreateElement("Amount")
                                node.InnerText = Format(earned.Amount, "0.00")
                                item.AppendChild(node)

                                '-- append to parent.
                                section.AppendChild(item)

                                '-- add to BOP.
                                position += Layout.BodyHeight

                                '-- check for current page.
                                If (position + Layout.BodyHeight) > Layout.BreakPosition And earnedIndex < earnedList.Count - 1 Then

                                    '-- set the page break.
                                    pageBreak = True

                                    '-- close the current node.
                                    earnedStart = earnedIndex + 1

                                    '-- append to current page.
                                    page.AppendChild(section)

                                    '-- reset the header code.
                                    earnedDone = False

                                    ' earnedDone stays False, so the next pass continues from
                                    ' earnedStart on a new page.
                                    Exit For

                                End If

                            Next

                            '-- append to current page.
                            page.AppendChild(section)
                        End If

                    End If

                    ' Used restarts at startPosition so its rows line up beside the Earned rows,
                    ' not below them.
                    If usedDone = False Then

                        '-- reload the BOP.
                        position = startPosition

                        '-- toggle the used flag.
                        usedDone = True

                        '-- add uses.
                        If includeUsed And usedList.Count > 0 Then

                            section = Document.CreateElement("Used")
                            For usedIndex As Integer = usedStart To usedList.Count - 1 Step 1

                                '-- get the current used item.
                                used = usedList(usedIndex)

                                '-- add item node.
                                item = Document.CreateElement("Item")

                                '-- add attributes.
                                node = Document.CreateElement("PayDate")
                                node.InnerText = Format(used.PayDate, AppState.Session2.CompanyFormats.DateFormat)
                                item.AppendChild(node)
                                node = Document.CreateElement("Title")
                                node.InnerText = used.Title
                                item.AppendChild(node)
                                node = Document.CreateElement("Amount")
                                node.InnerText = Format(used.Amount, "0.00")
                                item.AppendChild(node)

                                '-- check for null value.
                                node = Document.CreateElement("BeginDate")
                                If used.BeginDate = #1/1/1753# Then

                                    '-- enter empty string.
                                    node.InnerText = ""

                                Else

                                    '-- set begin date.
                                    node.InnerText = Format(used.BeginDate, AppState.Session2.CompanyFormats.DateFormat)

                                End If

                                item.AppendChild(node)

                                '-- check for null value.
                                node = Document.CreateElement("EndDate")
                                If used.EndDate = #1/1/1753# Then

                                    '-- enter empty string.
                                    node.InnerText = ""

                                Else

                                    '-- set end date.
                                    node.InnerText = Format(used.EndDate, AppState.Session2.CompanyFormats.DateFormat)

                                End If

                                item.AppendChild(node)

                                '-- append to parent.
                                section.AppendChild(item)

                                '-- add to BOP.
                                position += Layout.BodyHeight

                                '-- check for current page.
                                If (position + Layout.BodyHeight) > Layout.BreakPosition And usedIndex < usedList.Count - 1 Then

                                    '-- set the page break.
                                    pageBreak = True

                                    '-- close the current node.
                                    usedStart = usedIndex + 1

                                    '-- append to current page.
                                    page.AppendChild(section)

                                    '-- reset the header code.
                                    usedDone = False

                                    ' usedDone stays False, so the next pass continues from
                                    ' usedStart on a new page.
                                    Exit For

                                End If

                            Next

                            '-- append to current page.
                            page.AppendChild(section)

                        End If

                    End If

                    '-- check for new page and add page to parent.
                    If pageBreak = True Then

                        '-- append the page to its parent node.
                        reportData.AppendChild(page)

                        '-- get new page.
                        pageNumber += 1
                        ' Continuation pages carry no summary, so their details start at
                        ' StartPosition.
                        page = Document.CreateElement("Page")
                        page.SetAttribute("Number", CStr(pageNumber))

                        '-- reset paging code.
                        pageBreak = False

                        '-- reset BOP.
                        position = Layout.StartPosition

                        '-- set this position.
                        startPosition = position

                    End If

                    '-- restore cursor.
                    Cursor.Current = Cursors.Default

                Loop

            End If

        End If

        '-- add page node to parent.
        If (pageBreak = False) Then

            ' pageBreak is True here only when the summary's last row broke the page and no
            ' details followed; that page was already appended.
            reportData.AppendChild(page)

        End If

        '-- append to document.
        Document.DocumentElement.AppendChild(reportData)

        '-- get total pages.
        LastPage2 = pageNumber

    End Sub

#End Region

End Class
End Namespace
