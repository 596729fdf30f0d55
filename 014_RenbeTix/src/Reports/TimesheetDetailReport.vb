' Builds the Timesheet Detail by Employee report: for the chosen period and one employee at a
' time, it reads that employee's timesheet entries, sorts each entry's quantity into hours,
' pieces, sales or amount according to its entry mode, and adds a total row. It then renders those
' rows as XML pages, with a Heading element that records which columns are switched on. The
' employee selector's Display, Print and Post events each call LoadEmployee before showing,
' printing or saving, because LoadEmployee rebuilds both ReportRows and the shared XML Document.
' ExportToFile reads its columns and values back from that same Document, so it exports whichever
' employee was loaded last.
Imports RenbeTix.Support
Imports RenbeTix.TGeneral

Namespace Reports
''' <summary>
''' One instance serves one report session: its fields hold the current employee selection, the
''' position within it, and the rows of the most recently loaded employee.
''' </summary>
Friend Class TimesheetDetailReport
    Inherits ReportItemBase

    ''' <summary>
    ''' One printed line of the report. Hours, Pieces, Sales and Amount are all filled from the same
    ''' database Hours column, chosen by EntryMode, so a data row carries a value in only one of
    ''' them. Name holds the formatted punch-in date for data rows and "Total" for the closing row.
    ''' </summary>
    Private Structure RpDataType
        Dim EntryMode As RenbeTix.TGeneral.ppTmMode
        Dim Status As RenbeTix.Support.cEnum.Status
        Dim Name As String
        Dim Department As String
        Dim JobCode As String
        Dim JobClass As String
        Dim JobCategory As String
        Dim Income As String
        Dim PunchIn As Date
        Dim PunchOut As Date
        Dim Hours As Decimal
        Dim Pieces As Decimal
        Dim Sales As Decimal
        Dim Rate As Decimal
        Dim Amount As Decimal
    End Structure

    ''' <summary>
    ''' Used both as the value GetTitle returns and as the ReportTitle set in the constructor.
    ''' </summary>
    Private Shared TitleText As String = "Timesheet Detail by Employee Report"
    ''' <summary>
    ''' This permission decides HasPermission and also, in the constructor, whether the user may
    ''' change the layout, which in turn picks the branch RunReport takes.
    ''' </summary>
    Private Shared PermissionId As RenbeTix.Support.cEnum.UserPermission = cEnum.UserPermission.Timesheet_Report_Detail_Employee
    ''' <summary>
    ''' Serves as the report code returned by GetReportCode and as the HelpTopic.
    ''' </summary>
    Private Shared IdentifierText As String = "RpTM_Employee"

#Region " Global Commands and Methods, APPLICATION SPECIFIC "
    ' ------------------------------------------------------------------------------------------------------------
    '   Global Commands and Methods, APPLICATION SPECIFIC
    ' ------------------------------------------------------------------------------------------------------------
    Public Shared Function GetTitle() As String
        GetTitle = TitleText
    End Function
    Public Shared Function HasPermission() As Boolean
        ' Uses the same permission check as the constructor's CanChangeLayout, so a user without
        ' it gets false here and also skips the date prompt in RunReport.
        HasPermission = AppState.Session2.Permissions.Checked(PermissionId)
    End Function
    Public Shared Function GetReportCode() As String
        GetReportCode = IdentifierText
    End Function
#End Region

#Region " Global Commands and Methods, NON APPLICATION SPECIFIC "
    ' ------------------------------------------------------------------------------------------------------------
    '   Global Commands and Methods, Non APPLICATION SPECIFIC
    ' ------------------------------------------------------------------------------------------------------------
    Public Sub RunReport()

        ' Without layout permission the date prompt and employee selector are skipped, and the
        ' report is reset and shown at once.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        ElseIf PromptDates("") = DialogResult.OK Then
            ShowEmSelector()
        Else
            ' If the date prompt is cancelled, this report's form is popped off the session form
            ' stack.
            AppState.Session2.FormStack.Pop()
        End If

    End Sub
    ''' <summary>
    ''' Loads one employee for the current date range and prints straight away, without opening the
    ''' display window or touching the navigation state.
    ''' </summary>
    Public Sub ShowItem(ByVal id As Integer)

        LoadEmployee(id)
        PrintReport()
    End Sub
#End Region

    ''' <summary>
    ''' Assigned by ClickDisplay. Next and Previous index into it through CurrentOrdinal, so it must
    ''' be set before either can run.
    ''' </summary>
    Private SelectedEmployeeIds As List(Of Integer)
    ''' <summary>
    ''' Zero-based position in SelectedEmployeeIds; the navigation handlers keep it between 0 and
    ''' Count - 1.
    ''' </summary>
    Private CurrentOrdinal As Integer
    ''' <summary>
    ''' Replaced on every LoadEmployee call. Its last entry is always the total row, so it is never
    ''' empty once loaded.
    ''' </summary>
    Private ReportRows As List(Of RpDataType)

#Region " Selection Specific "
    ' ------------------------------------------------------------------------------------------------------------
    '   Print Selections
    ' ------------------------------------------------------------------------------------------------------------
    Private Sub EmSelect_ClickDisplay(ByVal EmployeeIds As List(Of Integer)) Handles EmSelect.ClickDisplay
        ' Header and logo are shown only when more than one employee is chosen; a single employee
        ' gets a bare report.
        SelectedEmployeeIds = EmployeeIds
        If SelectedEmployeeIds.Count > 1 Then
            ShowHeader = True
            ShowLogo = True
            PreviousEnabled = False
            NextEnabled = SelectedEmployeeIds.Count > 1
        Else
            ShowHeader = False
            ShowLogo = False
        End If

        ' Always starts on the first employee, so the list needs at least one id for Item(0).
        CurrentOrdinal = 0
        LoadEmployee(SelectedEmployeeIds.Item(CurrentOrdinal))
        ' Passes True here, while the Next and Previous handlers pass False when they redisplay.
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Loads and prints each selected employee in turn, with a progress bar whose position is the
    ''' zero-based ordinal.
    ''' </summary>
    Private Sub EmSelect_ClickPrint(ByVal EmployeeIds As List(Of Integer)) Handles EmSelect.ClickPrint

        Dim EmployeeOrdinal As Integer
        ' Shows the wait cursor for the whole batch; it is restored only after the progress bar
        ' ends.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        AppState.MainForm.ProgressStart("Printing Reports", EmployeeIds.Count)
        For EmployeeOrdinal = 0 To EmployeeIds.Count - 1
            AppState.MainForm.ProgressUpdate(EmployeeOrdinal, "")
            LoadEmployee(EmployeeIds.Item(EmployeeOrdinal))
            PrintReport()
        Next
        AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads each selected employee and saves its report, tallying the outcomes, then shows one
    ''' summary message.
    ''' </summary>
    Private Sub EmSelect_ClickPost(ByVal EmployeeIds As List(Of Integer)) Handles EmSelect.ClickPost

        Dim EmployeeOrdinal As Integer
        Dim PostReport As String
        Dim CantPostReports As Boolean = False
        Dim SuccessCount As Integer = 0
        Dim FailCount As Integer = 0

        ' Can we post reports for this App?
        RenbeTix.AppSession.Init()
        ' Init runs first so the validity check reflects the current session; an invalid user ends
        ' the routine silently, before any progress bar is shown.
        If RenbeTix.AppSession.CurrentUserIsValid = False Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        AppState.MainForm.ProgressStart("Posting Reports", EmployeeIds.Count)
        For EmployeeOrdinal = 0 To EmployeeIds.Count - 1
            AppState.MainForm.ProgressUpdate(EmployeeOrdinal, "")
            LoadEmployee(EmployeeIds.Item(EmployeeOrdinal))
            ' AddedOK counts as a success and NotAvailable only raises a flag. Any other result
            ' counts as a failure, and the loop carries on through every employee in each case.
            Select Case SaveReport()
                Case RenbeTix.PSR.Result.AddedOK : SuccessCount += 1
                Case RenbeTix.PSR.Result.NotAvailable : CantPostReports = True
                Case Else : FailCount += 1
            End Select
        Next
        AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Example: 3 posted and 1 failed gives the period, then "3 Report(s) posted
        ' successfully.", then "1 Report(s) failed to post.", each on its own line.
        PostReport = Period & ControlChars.CrLf
        PostReport &= SuccessCount.ToString & " Report(s) posted successfully." & ControlChars.CrLf
        If FailCount > 0 Then PostReport &= FailCount.ToString & " Report(s) failed to post." & ControlChars.CrLf
        ' A single NotAvailable result anywhere in the batch replaces the whole summary with this
        ' one sentence.
        If CantPostReports = True Then PostReport = "Reports could not be posted."
        ' PadRight(60) makes the message at least 60 characters long before the two trailing blank
        ' lines are added.
        PostReport = PostReport.PadRight(60) & ControlChars.CrLf & ControlChars.CrLf
        MessageBox.Show(PostReport, "Post Reports", MessageBoxButtons.OK, MessageBoxIcon.Warning)

    End Sub
    ''' <summary>
    ''' The increment is guarded, so the ordinal never passes the last index. Both button states are
    ''' then recomputed from the new position; for example, with 3 ids, moving from 1 to 2 disables
    ''' Next and enables Previous.
    ''' </summary>
    Private Sub Display_ClickNext() Handles bf_Display.ClickNext
        If CurrentOrdinal < SelectedEmployeeIds.Count - 1 Then CurrentOrdinal += 1
        NextEnabled = (CurrentOrdinal < SelectedEmployeeIds.Count - 1)
        PreviousEnabled = Not (CurrentOrdinal = 0)
        LoadEmployee(SelectedEmployeeIds.Item(CurrentOrdinal))
        ShowDisplayWindow(False)
    End Sub
    ''' <summary>
    ''' Does nothing on the first employee; otherwise it steps back and recomputes both button
    ''' states the same way Next does.
    ''' </summary>
    Private Sub Display_ClickPrevious() Handles bf_Display.ClickPrevious
        If CurrentOrdinal > 0 Then
            CurrentOrdinal -= 1
            NextEnabled = (CurrentOrdinal < SelectedEmployeeIds.Count - 1)
            PreviousEnabled = Not (CurrentOrdinal = 0)
            LoadEmployee(SelectedEmployeeIds.Item(CurrentOrdinal))
            ShowDisplayWindow(False)
        End If
    End Sub
#End Region

#Region " Report Specific "
    ' ------------------------------------------------------------------------------------------------------------
    '   Report Specific
    ' ------------------------------------------------------------------------------------------------------------
    Friend Sub New()
        ' Fixes the report's identity and date rules: only period-end dates are allowed, and the
        ' current period is the default.
        Identifier2 = cEnum.RpIdentifier.Timesheet_Report_Detail_Employee
        ReportTitle = TitleText
        ' Drives the branch in RunReport, where users without this permission skip the date prompt
        ' and the selector.
        CanChangeLayout = AppState.Session2.Permissions.Checked(PermissionId)
        AllowableDates2 = cEnum.RpAllowableDates.PeriodEnd
        DefaultDates2 = cEnum.RpDefaultDates.PeriodCurrent
        IsInitialized = True
        IsClosing = True
        HasData2 = True
        HelpTopic = IdentifierText
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Rebuilds ReportRows for one employee over DateStart2..DateEnd2, appends the totals row, and
    ''' then regenerates the XML Document through InitReportXml. Callers rely on this to refresh
    ''' everything before displaying, printing or posting.
    ''' </summary>
    Public Sub LoadEmployee(ByVal EmployeeId As Integer)

        Dim SmartTitle As String
        Dim SqlStatement As String
        Dim Reader As OleDb.OleDbDataReader
        Dim nd As RpDataType
        Dim nListTotals As RpDataType
        Dim cSd As Decimal
        Dim cPd As Decimal
        Dim cAd As Decimal
        Dim cHd As Decimal

        ' Get the employee's name for the page title
        SmartTitle = Employee.GetFormattedName(EmployeeId, AppState.Session2.CompanyFormats.NameFormat)
        ' Filter2 is set to ": " followed by the employee's name, formatted with the company's
        ' name format.
        Filter2 = ": " & SmartTitle

        ' List
        ReportRows = New List(Of RpDataType)
        ' The four running totals start at zero for each employee and feed only the total row.
        cSd = 0
        cPd = 0
        cAd = 0
        cHd = 0

        ' The range is widened to whole days, from midnight on the start date to 23:59:59 on the
        ' end date. This way BETWEEN includes punch-ins made late on the last day whatever time of
        ' day DateEnd2 carries.
        Dim cPd1 As Date = New Date(DateStart2.Year, DateStart2.Month, DateStart2.Day, 0, 0, 0)
        Dim cPd2 As Date = New Date(DateEnd2.Year, DateEnd2.Month, DateEnd2.Day, 23, 59, 59)

        ' The nested RIGHT JOINs keep every aTm row even when its department, job or income lookup
        ' is missing; the IsDBNull checks below handle those gaps. Rows are ordered by punch-in,
        ' then entry mode, then income list position.
        SqlStatement = "SELECT aTm.EntryMode, aTm.Status, aTm.PunchIn, aTm.PunchOut, aTm.Hours, aTm.Rate, " & _
                        "aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, " & _
                        "aCoInc.Abbreviation, aDp.Abbreviation, aJ1.Abbreviation, aJ2.Abbreviation, aJ3.Abbreviation " & _
                        "FROM aCoInc RIGHT JOIN (aDp RIGHT JOIN (aJ3 RIGHT JOIN (aJ2 RIGHT JOIN (aJ1 RIGHT JOIN (aEm RIGHT JOIN aTm ON aEm.Id = aTm.IdEm) ON aJ1.Id = aTm.IdJ1) ON aJ2.Id = aTm.IdJ2) ON aJ3.Id = aTm.IdJ3) ON aDp.Id = aTm.IdDp) ON aCoInc.Id = aTm.IdCoInc " & _
                        "WHERE PunchIn BETWEEN ? AND ? AND IdEm = ? " & _
                        "ORDER BY  aTm.PunchIn, aTm.EntryMode, aCoInc.ListPosition"
        ' The command object is shared through CompanyFormats, so its parameters are cleared
        ' before use. OleDb binds the ? markers by position, so the order start, end, employee
        ' must match the SQL.
        AppState.Session2.CompanyFormats.Cmd.CommandText = SqlStatement
        AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()
        AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@PunchStart", OleDb.OleDbType.Date).Value = cPd1
        AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@PunchEnd", OleDb.OleDbType.Date).Value = cPd2
        AppState.Session2.CompanyFormats.Cmd.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = EmployeeId
        Reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        ' The Finally block closes the reader even if a field conversion throws partway through
        ' the rows.
        Try
            Do While Reader.Read = True

                nd = New RpDataType
                nd.EntryMode = Reader.Item("EntryMode")
                nd.Status = Reader.Item("Status")
                ' This formatted date becomes the item text in the XML and the Date column in the
                ' export.
                nd.Name = Format(CDate(Reader.Item("PunchIn")), AppState.Company.DateFormat)
                ' A missing lookup row gives DBNull here, which is stored as an empty string.
                If IsDBNull(Reader.Item("aDp.Abbreviation")) Then nd.Department = "" Else nd.Department = Reader.Item("aDp.Abbreviation")
                If IsDBNull(Reader.Item("aJ1.Abbreviation")) Then nd.JobCode = "" Else nd.JobCode = Reader.Item("aJ1.Abbreviation")
                If IsDBNull(Reader.Item("aJ2.Abbreviation")) Then nd.JobClass = "" Else nd.JobClass = Reader.Item("aJ2.Abbreviation")
                If IsDBNull(Reader.Item("aJ3.Abbreviation")) Then nd.JobCategory = "" Else nd.JobCategory = Reader.Item("aJ3.Abbreviation")
                If IsDBNull(Reader.Item("aCoInc.Abbreviation")) Then nd.Income = "" Else nd.Income = Reader.Item("aCoInc.Abbreviation")
                nd.PunchIn = Reader.Item("PunchIn")
                nd.PunchOut = Reader.Item("PunchOut")

                ' Get the data
                Select Case nd.EntryMode
                    Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode, ppTmMode.KPiece_Mode
                        nd.Pieces = Reader.Item("Hours")
                        cPd += nd.Pieces
                    Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, ppTmMode.JSales_Mode, ppTmMode.KSales_Mode
                        nd.Sales = Reader.Item("Hours")
                        cSd += nd.Sales
                    Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, ppTmMode.JOther_Mode, ppTmMode.KOther_Mode
                        nd.Amount = Reader.Item("Hours")
                        cAd += nd.Amount
                    Case Else
                        nd.Hours = Reader.Item("Hours")
                        cHd += nd.Hours
                End Select
                ' A null rate is stored as 0.
                If IsDBNull(Reader.Item("Rate")) Then nd.Rate = 0 Else nd.Rate = Reader.Item("Rate")

                ' Add to report data
                ReportRows.Add(nd)
            Loop
        Finally
            Reader.Close()
        End Try
        ' The parameters are cleared again so they do not stay on the shared command for its next
        ' user.
        AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

        ' Add the total line
        nListTotals = New RpDataType
        nListTotals.EntryMode = ppTmMode.Total
        nListTotals.Status = CType(17, cEnum.Status)
        nListTotals.Name = "Total"
        nListTotals.Department = ""
        nListTotals.JobCode = ""
        nListTotals.JobClass = ""
        nListTotals.JobCategory = ""
        nListTotals.Income = ""
        nListTotals.Hours = cHd
        nListTotals.Pieces = cPd
        nListTotals.Sales = cSd
        nListTotals.Rate = 0
        nListTotals.Amount = cAd
        ReportRows.Add(nListTotals)

        ' Must run after ReportRows is complete, because it renders the whole list into a new
        ' Document.
        InitReportXml()

    End Sub
    ''' <summary>
    ''' Turns ReportRows into the ReportData element: first a Heading holding the column flags, then
    ''' Page elements holding Item elements whose attributes hold only the enabled columns, with
    ''' each value blanked for modes where it does not apply.
    ''' </summary>
    Private Sub InitReportXml()
        Dim ReportRow As Single

        Dim IncludeMode As Boolean
        Dim IncludeStatus As Boolean
        Dim IncludeDp As Boolean
        Dim IncludeJ1 As Boolean
        Dim IncludeJ2 As Boolean
        Dim IncludeJ3 As Boolean
        Dim IncludeIncome As Boolean
        Dim IncludePunchIn As Boolean
        Dim IncludePunchOut As Boolean
        Dim IncludeHours As Boolean
        Dim IncludePieces As Boolean
        Dim IncludeSales As Boolean
        Dim IncludeRate As Boolean
        Dim IncludeAmount As Boolean
        Dim ClockOptionType1 As RenbeTix.TGeneral.ppTmClockOption
        Dim ClockOptionType3 As RenbeTix.TGeneral.ppTmClockOption

        Dim PageElem As Xml.XmlElement = Nothing
        Dim ElemLevel1 As Xml.XmlElement
        Dim ElemLevel2 As Xml.XmlElement
        Dim PageNumber As Integer
        Dim NewPage As Boolean

        ' Which columns should be included?
        IncludeMode = CBool(ReadDefaultSetting("Include Mode", "0"))
        IncludeStatus = CBool(ReadDefaultSetting("Include Status", "1"))
        IncludeDp = CBool(ReadDefaultSetting("Include Dp", "0"))
        IncludeJ1 = CBool(ReadDefaultSetting("Include J1", "0"))
        IncludeJ2 = CBool(ReadDefaultSetting("Include J2", "0"))
        IncludeJ3 = CBool(ReadDefaultSetting("Include J3", "0"))
        IncludeIncome = CBool(ReadDefaultSetting("Include Income", "0"))
        IncludePunchIn = CBool(ReadDefaultSetting("Include PunchIn", "0"))
        IncludePunchOut = CBool(ReadDefaultSetting("Include PunchOut", "0"))
        IncludeHours = CBool(ReadDefaultSetting("Include Hours", "1"))
        IncludePieces = CBool(ReadDefaultSetting("Include Pieces", "0"))
        IncludeSales = CBool(ReadDefaultSetting("Include Sales", "0"))
        IncludeRate = CBool(ReadDefaultSetting("Include Rate", "0"))
        IncludeAmount = CBool(ReadDefaultSetting("Include Amount", "0"))

        ' Get the clock options
        ClockOptionType1 = AppState.Company.GetSetting("Timesheet", "Type-1 Clock Option", 1)
        ClockOptionType3 = AppState.Company.GetSetting("Timesheet", "Type-3 Clock Option", 1)

        ' Initialize the xml document
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        ' The following elements are report specific
        ElemLevel1 = Document.CreateElement("ReportData")

        ' Writing the flags into the document lets ExportToFile read back exactly the columns that
        ' were rendered, rather than settings that may have changed since.
        ElemLevel2 = Document.CreateElement("Heading")

        Dim NewElem As Xml.XmlElement
        NewElem = Document.CreateElement("IncludeMode")
        NewElem.InnerText = CStr(IncludeMode)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeStatus")
        NewElem.InnerText = CStr(IncludeStatus)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeDp")
        NewElem.InnerText = CStr(IncludeDp)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeJ1")
        NewElem.InnerText = CStr(IncludeJ1)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeJ2")
        NewElem.InnerText = CStr(IncludeJ2)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeJ3")
        NewElem.InnerText = CStr(IncludeJ3)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeIncome")
        NewElem.InnerText = CStr(IncludeIncome)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludePunchIn")
        NewElem.InnerText = CStr(IncludePunchIn)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludePunchOut")
        NewElem.InnerText = CStr(IncludePunchOut)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeHours")
        NewElem.InnerText = CStr(IncludeHours)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludePieces")
        NewElem.InnerText = CStr(IncludePieces)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeSales")
        NewElem.InnerText = CStr(IncludeSales)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeRate")
        NewElem.InnerText = CStr(IncludeRate)
        ElemLevel2.AppendChild(NewElem)

        NewElem = Document.CreateElement("IncludeAmount")
        NewElem.InnerText = CStr(IncludeAmount)
        ElemLevel2.AppendChild(NewElem)
        ElemLevel1.AppendChild(ElemLevel2)
        ' After the first iteration NewPage will always be true. This prevents
        ' one (or more for that matter) empty page being on the end of the document.
        PageNumber = 0
        NewPage = True
        ' Each row advances ReportRow by one body height; a page is closed once the row position
        ' passes the usable height less 50.
        For Each cRsr As RpDataType In ReportRows

            ' Create the element
            If NewPage = True Then
                PageNumber += 1
                PageElem = Document.CreateElement("Page")
                PageElem.SetAttribute("Number", PageNumber)
                NewPage = False
                ' ReportRow restarts at the layout's start position on each new page.
                ReportRow = Layout.StartPosition
            End If

            ElemLevel2 = Document.CreateElement("Item")
            ElemLevel2.InnerText = cRsr.Name
            ' The Type attribute separates the total row from data rows, and ExportToFile uses it
            ' to leave totals out unless asked to include them.
            If cRsr.EntryMode = ppTmMode.Total Then
                ElemLevel2.SetAttribute("Type", "Total")
            Else
                ElemLevel2.SetAttribute("Type", "Data")
            End If

            ' Does the user want Mode?
            If IncludeMode = True Then
                ElemLevel2.SetAttribute("Mode", TmModeAsShortString(cRsr.EntryMode))
            End If

            ' Does the user want Status?
            If IncludeStatus = True Then
                ElemLevel2.SetAttribute("Status", cGen.StatusAsString(cRsr.Status))
            End If

            ' Does the user want Dp?
            If IncludeDp = True Then
                Dim Abbreviation As String
                Select Case cRsr.EntryMode
                    Case _
                        ppTmMode.H_Mode, ppTmMode.I_Mode, _
                        ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
                        ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
                        Abbreviation = cRsr.Department
                    Case Else
                        Abbreviation = ""
                End Select
                ElemLevel2.SetAttribute("Dp", Abbreviation)
            End If

            ' Does the user want J1?
            If IncludeJ1 = True Then
                ElemLevel2.SetAttribute("J1", cRsr.JobCode)
            End If

            ' Does the user want J1?
            If IncludeJ1 = True Then
                Dim Abbreviation As String
                Select Case cRsr.EntryMode
                    Case _
                        ppTmMode.H_Mode, ppTmMode.I_Mode, _
                        ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
                        ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
                        Abbreviation = cRsr.JobCode
                    Case Else
                        Abbreviation = ""
                End Select
                ElemLevel2.SetAttribute("J1", Abbreviation)
            End If

            ' Does the user want J2?
            If IncludeJ2 = True Then
                Dim Abbreviation As String
                Select Case cRsr.EntryMode
                    Case _
                        ppTmMode.H_Mode, ppTmMode.I_Mode, _
                        ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
                        ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
                        Abbreviation = cRsr.JobClass
                    Case Else
                        Abbreviation = ""
                End Select
                ElemLevel2.SetAttribute("J2", Abbreviation)
            End If

            ' Does the user want J3?
            If IncludeJ3 = True Then
                Dim Abbreviation As String
                Select Case cRsr.EntryMode
                    Case _
                        ppTmMode.H_Mode, ppTmMode.I_Mode, _
                        ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
                        ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
                        Abbreviation = cRsr.JobCategory
                    Case Else
                        Abbreviation = ""
                End Select
                ElemLevel2.SetAttribute("J3", Abbreviation)
            End If

            ' Income shows for the D, G, J and K families and for H and I; other modes, including
            ' Total, get a blank.
            If IncludeIncome = True Then
                Dim Abbreviation As String
                Select Case cRsr.EntryMode
                    Case _
                        ppTmMode.DHourly_Mode, ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.DOther_Mode, _
                        ppTmMode.GHourly_Mode, ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode, _
                        ppTmMode.H_Mode, ppTmMode.I_Mode, _
                        ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
                        ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
                        Abbreviation = cRsr.Income
                    Case Else
                        Abbreviation = ""
                End Select
                ElemLevel2.SetAttribute("Income", Abbreviation)
            End If

            ' Does the user want PunchIn?
            If IncludePunchIn = True Then
                Dim PunchIn As String
                Select Case cRsr.EntryMode
                    Case ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.F_Mode, ppTmMode.KHourly_Mode, ppTmMode.L_Mode
                        PunchIn = RenbeTix.TGeneral.FormatFromDate(cRsr.PunchIn, ClockOptionType1)
                    Case ppTmMode.I_Mode
                        PunchIn = RenbeTix.TGeneral.FormatFromDate(cRsr.PunchIn, ClockOptionType3)
                    Case Else
                        PunchIn = ""
                End Select
                ElemLevel2.SetAttribute("PunchIn", PunchIn)
            End If

            ' Does the user want PunchOut?
            If IncludePunchOut = True Then
                Dim PunchOut As String
                Select Case cRsr.EntryMode
                    Case ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.F_Mode, ppTmMode.KHourly_Mode, ppTmMode.L_Mode
                        PunchOut = RenbeTix.TGeneral.FormatFromDate(cRsr.PunchOut, ClockOptionType1)
                    Case ppTmMode.I_Mode
                        PunchOut = RenbeTix.TGeneral.FormatFromDate(cRsr.PunchOut, ClockOptionType3)
                    Case Else
                        PunchOut = ""
                End Select
                ElemLevel2.SetAttribute("PunchOut", PunchOut)
            End If

            ' Does the user want Hours?
            If IncludeHours = True Then
                Dim FormattedResult As String
                Select Case cRsr.EntryMode
                    Case _
                        ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.DOther_Mode, _
                        ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode, _
                        ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.JOther_Mode, _
                        ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode, ppTmMode.KOther_Mode
                        FormattedResult = ""
                    Case Else
                        FormattedResult = Format(cRsr.Hours, "0.00####")
                End Select
                ElemLevel2.SetAttribute("Hours", FormattedResult)
            End If

            ' Does the user want Pieces?
            If IncludePieces = True Then
                Dim FormattedResult As String
                Select Case cRsr.EntryMode
                    Case ppTmMode.DPiece_Mode, ppTmMode.GPiece_Mode, ppTmMode.JPiece_Mode, ppTmMode.KPiece_Mode, ppTmMode.Total
                        FormattedResult = Format(cRsr.Pieces, "0.00####")
                    Case Else
                        FormattedResult = ""
                End Select
                ElemLevel2.SetAttribute("Pieces", FormattedResult)
            End If

            ' Does the user want Sales?
            If IncludeSales = True Then
                Dim FormattedResult As String
                Select Case cRsr.EntryMode
                    Case ppTmMode.DSales_Mode, ppTmMode.GSales_Mode, ppTmMode.JSales_Mode, ppTmMode.KSales_Mode, ppTmMode.Total
                        FormattedResult = Format(cRsr.Sales, "0.00####")
                    Case Else
                        FormattedResult = ""
                End Select
                ElemLevel2.SetAttribute("Sales", FormattedResult)
            End If

            ' Does the user want Rate?
            If IncludeRate = True Then
                Dim FormattedResult As String
                Select Case cRsr.EntryMode
                    Case ppTmMode.JHourly_Mode, ppTmMode.JPiece_Mode, ppTmMode.JSales_Mode, ppTmMode.KHourly_Mode, ppTmMode.KPiece_Mode, ppTmMode.KSales_Mode
                        FormattedResult = Format(cRsr.Rate, "0.00####")
                    Case Else
                        FormattedResult = ""
                End Select
                ElemLevel2.SetAttribute("Rate", FormattedResult)
            End If

            ' Does the user want Amount?
            If IncludeAmount = True Then
                Dim FormattedResult As String
                Select Case cRsr.EntryMode
                    Case ppTmMode.DOther_Mode, ppTmMode.GOther_Mode, ppTmMode.JOther_Mode, ppTmMode.KOther_Mode, ppTmMode.Total
                        FormattedResult = Format(cRsr.Amount, "0.00")
                    Case Else
                        FormattedResult = ""
                End Select
                ElemLevel2.SetAttribute("Amount", FormattedResult)
            End If

            PageElem.AppendChild(ElemLevel2)
            ' Example: with a start position of 100, a body height of 20 and a usable height of
            ' 1000, the page closes once ReportRow passes 950. That happens after the 43rd row, at
            ' 960.
            ReportRow += Layout.BodyHeight

            If ReportRow > Layout.UsableHeight - 50 Then
                ElemLevel1.AppendChild(PageElem)
                NewPage = True
            End If
        Next

        ' Attaches the last page if the loop ended partway through it. Since the total row always
        ' exists, at least one page is always produced.
        If NewPage = False Then ElemLevel1.AppendChild(PageElem)
        Document.DocumentElement.AppendChild(ElemLevel1)
        ' LastPage2 becomes the count of pages just built, so it is at least 1.
        LastPage2 = PageNumber

    End Sub

#End Region

#Region " File Specific "
    ' ------------------------------------------------------------------------------------------------------------
    '   Report File Specific
    ' ------------------------------------------------------------------------------------------------------------
    Friend Sub ExportToFile() Handles bf_File.ClickCreateFile

        Dim IncludeMode As Boolean
        Dim IncludeStatus As Boolean
        Dim IncludeDp As Boolean
        Dim IncludeJ1 As Boolean
        Dim IncludeJ2 As Boolean
        Dim IncludeJ3 As Boolean
        Dim IncludeIncome As Boolean
        Dim IncludePunchIn As Boolean
        Dim IncludePunchOut As Boolean
        Dim IncludeHours As Boolean
        Dim IncludePieces As Boolean
        Dim IncludeSales As Boolean
        Dim IncludeRate As Boolean
        Dim IncludeAmount As Boolean

        Dim OutFile As RenbeTix.cRpFile = New RenbeTix.cRpFile(Identifier2)
        Dim ToFile As IO.StreamWriter
        Dim Quotes As String
        Dim Delimiter As String
        Dim WhichDelimiter As String
        ' When quoting is on, every field, heading included, is wrapped in a double quote on each
        ' side.
        If OutFile.OptionQuotes = True Then Quotes = """" Else Quotes = ""
        Select Case OutFile.Delimiter
            Case cEnum.RpDelimiter.Tab : Delimiter = ControlChars.Tab
            Case cEnum.RpDelimiter.Comma : Delimiter = ","
            Case cEnum.RpDelimiter.Semicolon : Delimiter = ";"
            Case cEnum.RpDelimiter.Space : Delimiter = " "
            ' Any delimiter setting not listed here yields an empty delimiter.
            Case Else : Delimiter = ""
        End Select

        Try

            ' The file is opened inside the Try, so a bad path or denied access reaches the Catch
            ' blocks below.
            ToFile = New IO.StreamWriter(OutFile.FileSpec)

            ' Get the columns to be exported
            IncludeMode = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeMode").InnerText)
            IncludeStatus = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeStatus").InnerText)
            IncludeDp = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeDp").InnerText)
            IncludeJ1 = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeJ1").InnerText)
            IncludeJ2 = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeJ2").InnerText)
            IncludeJ3 = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeJ3").InnerText)
            IncludeIncome = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeIncome").InnerText)
            IncludePunchIn = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludePunchIn").InnerText)
            IncludePunchOut = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludePunchOut").InnerText)
            IncludeHours = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeHours").InnerText)
            IncludePieces = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludePieces").InnerText)
            IncludeSales = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeSales").InnerText)
            IncludeRate = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeRate").InnerText)
            IncludeAmount = CBool(Document.SelectSingleNode("//ReportData/Heading/IncludeAmount").InnerText)

            ' Write the export file heading
            If OutFile.OptionHeading = True Then
                WhichDelimiter = ""

                If IncludeMode = True Then
                    ToFile.Write(WhichDelimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Mode")
                    ToFile.Write(Quotes)
                    WhichDelimiter = Delimiter
                End If

                If IncludeStatus = True Then
                    ToFile.Write(WhichDelimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Status")
                    ToFile.Write(Quotes)
                    WhichDelimiter = Delimiter
                End If

                ToFile.Write(WhichDelimiter)
                ToFile.Write(Quotes)
                ToFile.Write("Date")
                ToFile.Write(Quotes)

                If IncludeDp = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Department")
                    ToFile.Write(Quotes)
                End If

                If IncludeJ1 = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Job Code")
                    ToFile.Write(Quotes)
                End If

                If IncludeJ2 = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Job Class")
                    ToFile.Write(Quotes)
                End If

                If IncludeJ3 = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Job Category")
                    ToFile.Write(Quotes)
                End If

                If IncludeIncome = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Income")
                    ToFile.Write(Quotes)
                End If

                If IncludePunchIn = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Punch In")
                    ToFile.Write(Quotes)
                End If

                If IncludePunchOut = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Punch Out")
                    ToFile.Write(Quotes)
                End If

                If IncludeHours = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Hours")
                    ToFile.Write(Quotes)
                End If

                If IncludePieces = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Pieces")
                    ToFile.Write(Quotes)
                End If

                If IncludeSales = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Sales")
                    ToFile.Write(Quotes)
                End If

                If IncludeRate = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Rate")
                    ToFile.Write(Quotes)
                End If

                If IncludeAmount = True Then
                    ToFile.Write(Delimiter)
                    ToFile.Write(Quotes)
                    ToFile.Write("Amount")
                    ToFile.Write(Quotes)
                End If


                ToFile.WriteLine("")
            End If

            ' Write the rows
            Dim PageNode As Xml.XmlNode
            ' This visits every Item on every page in document order. A total row is written only
            ' when the totals option is on.
            For Each PageNode In Document.SelectNodes("//Page/Item")
                If PageNode.Attributes("Type").Value = "Data" Or OutFile.OptionTotals = True Then
                    WhichDelimiter = ""

                    If IncludeMode = True Then
                        ToFile.Write(WhichDelimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Mode").Value)
                        ToFile.Write(Quotes)
                        WhichDelimiter = Delimiter
                    End If

                    If IncludeStatus = True Then
                        ToFile.Write(WhichDelimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Status").Value)
                        ToFile.Write(Quotes)
                        WhichDelimiter = Delimiter
                    End If

                    ToFile.Write(WhichDelimiter)
                    ToFile.Write(Quotes)
                    ' The item text is the formatted punch-in date, or "Total" on the total row.
                    ToFile.Write(PageNode.InnerText.Trim)
                    ToFile.Write(Quotes)

                    If IncludeDp = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Dp").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeJ1 = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("J1").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeJ2 = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("J2").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeJ3 = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("J3").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeIncome = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Income").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludePunchIn = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("PunchIn").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludePunchOut = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("PunchOut").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeHours = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Hours").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludePieces = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Pieces").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeSales = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Sales").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeRate = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Rate").Value)
                        ToFile.Write(Quotes)
                    End If

                    If IncludeAmount = True Then
                        ToFile.Write(Delimiter)
                        ToFile.Write(Quotes)
                        ToFile.Write(PageNode.Attributes("Amount").Value)
                        ToFile.Write(Quotes)
                    End If

                    ToFile.WriteLine("")

                End If
            Next

            ' The writer is closed before the success message, so the file is complete when the
            ' user sees it.
            ToFile.Close()
            MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As IO.DirectoryNotFoundException
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            ' Any other failure is shown with its full exception text.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
#End Region

End Class
End Namespace
