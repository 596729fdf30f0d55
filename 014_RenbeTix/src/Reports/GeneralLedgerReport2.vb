Option Strict Off
Option Explicit On

Namespace Reports
    ''' <summary>
    ''' Inherits ReportItemBase, whose shared LoadBreakouts the constructor calls to fill
    ''' _rpBreakouts. Every breakout loop in this class reads that collection, so its contents and
    ''' order shape the slots of every ledger line, the BreakOut header in the XML and the heading
    ''' row of the exported file.
    ''' </summary>
    Friend Class GeneralLedgerReport2
        Inherits ReportItemBase

        ''' <summary>
        ''' One row of the ledger. It can be a section header, a detail line posted to an account, a
        ''' rounding adjustment or a totals row. Detail lines are merged by key: Category2, Family,
        ''' ItemId and the Id of every active breakout slot. Amounts from many checks therefore
        ''' accumulate on a single line.
        ''' </summary>
        Private Class LedgerLine
            Implements System.IComparable
            ''' <summary>
            ''' Category2 limits a merge search to the lines of one section. SortCategory is the
            ''' sort key that keeps the sections in order: 1 payroll, 2 tax deposits, 3 deduction
            ''' payments, 4 Form 1099.
            ''' </summary>
            Public Category2 As RenbeTix.Support.cEnum.ExCategory
            ''' <summary>
            ''' Every row of one section, header, detail, rounding and totals alike, shares the same
            ''' SortCategory. Because it is the first sort key, no line from one section can sort
            ''' into the middle of another, whatever its SortLevel or ListPosition.
            ''' </summary>
            Public SortCategory As Integer
            ''' <summary>
            ''' Family decides the Type written by CreateLineElement. Payroll gives a section
            ''' header, PayrollTotal gives a totals row, and any other family gives a data row.
            ''' </summary>
            Public Family As RenbeTix.Support.cEnum.ExFamily
            ''' <summary>
            ''' SortLevel sets block order inside a section. Payroll and Form 1099 use 0 for the
            ''' header, 1 for amounts, 2 for company deductions, 3 for net pay, 4 for remittance or
            ''' tax deductions, and 5 for fringe. They use 6 for the rounding debit, 7 for the
            ''' rounding credit and 8 for totals. The deposit sections use the deposit's own list
            ''' position for every line of that deposit.
            ''' </summary>
            Public SortLevel As Integer
            ''' <summary>
            ''' ItemId is the income, deduction, component, tax or deposit-line id that the merge
            ''' searches compare and that FindAccount receives. Net pay, rounding and totals rows
            ''' set it to 1, and section headers leave it at 0. None of these values affects order,
            ''' because CompareTo does not read ItemId.
            ''' </summary>
            Public ItemId As Integer
            ''' <summary>
            ''' Title2 goes unchanged into the Title element and into the first field of each
            ''' exported row. Section headers carry three leading spaces in the text itself, so that
            ''' indentation reaches both the printed page and the file.
            ''' </summary>
            Public Title2 As String
            ''' <summary>
            ''' ListPosition sets order within a block. Detail lines take the item's own list
            ''' position. Deposit sections use 0 for the header, offset line positions after it, and
            ''' 1000 for the totals row.
            ''' </summary>
            Public ListPosition As Integer
            ''' <summary>
            ''' One breakout column of a line. Id is the dimension value used for matching and for
            ''' the account lookup, with 1 standing for no value. Abbreviation is the text printed
            ''' in the column, and Position is the sort key.
            ''' </summary>
            Public Structure BreakType
                ''' <summary>
                ''' IsActive is set on slots 0 up to the breakout count minus one on every detail,
                ''' rounding and totals row, and stays False on section headers and on unused slots.
                ''' The merge loops skip inactive slots, so only the configured breakouts take part
                ''' in matching.
                ''' </summary>
                Public IsActive As Boolean
                ''' <summary>
                ''' The breakout kind picks which id a merge loop compares against: the check's or
                ''' record's IdDp for Job, and the job entry's dimension ids for Job1, Job2 and
                ''' Job3.
                ''' </summary>
                Public Breakout As RenbeTix.Support.cEnum.Breakout
                Public Id As Integer
                Public Abbreviation As String
                Public Position As Integer
            End Structure
            ''' <summary>
            ''' Breakouts is always created with upper bound 3, so at most four breakouts fit. A
            ''' fifth entry in _rpBreakouts would index past the end in every fill loop.
            ''' </summary>
            Public Breakouts() As BreakType
            ''' <summary>
            ''' Account is set once, when the line is created, from FindAccount. Amounts merged into
            ''' the line later do not repeat the lookup, so every amount that shares this line's key
            ''' posts to the account chosen for the first one.
            ''' </summary>
            Public Account As String
            ''' <summary>
            ''' CreateLineElement does not read DebitOrCredit; the printed side comes from whichever
            ''' amount field is nonzero. Totals rows carry NoDebitOrCredit while filling both
            ''' amounts.
            ''' </summary>
            Public DebitOrCredit As RenbeTix.Support.cEnum.DebitOrCredit
            ''' <summary>
            ''' Only totals rows fill both DebitAmount and CreditAmount. A zero amount prints as a
            ''' blank cell, not 0.00.
            ''' </summary>
            Public DebitAmount As Decimal
            Public CreditAmount As Decimal
            ''' <summary>
            ''' Fields start at their language defaults, so Breakouts is Nothing until the creator
            ''' assigns a four-slot array. Every place in this class that creates a line assigns
            ''' that array before adding the line to _lines, which CompareTo and the merge loops
            ''' rely on when they index slots 0 to 3.
            ''' </summary>
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Orders lines for the single Sort call in BuildReport. The keys, in order, are
            ''' SortCategory (the section), SortLevel (the block inside the section), ListPosition
            ''' (item order within the block), and then the Position of breakout slots 0 to 3.
            ''' ItemId, titles and amounts are not compared. Two different items with the same
            ''' ListPosition and the same breakout positions therefore compare equal. List(Of
            ''' T).Sort is unstable, so their relative order after the sort is not guaranteed. Every
            ''' line must carry a four-element Breakouts array, or this comparison throws
            ''' IndexOutOfRangeException.
            ''' </summary>
            Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
                ' DirectCast throws InvalidCastException for anything that is not a LedgerLine. A
                ' Nothing argument passes the cast and then fails on the first field read.
                Dim other As LedgerLine = DirectCast(obj, LedgerLine)
                ' Example: a payroll header (category 1, level 0) sorts before payroll net pay
                ' (category 1, level 3), and both sort before any tax deposit line (category 2),
                ' whatever their list positions or breakout values.
                If Me.SortCategory > other.SortCategory Then
                    Return 1
                ElseIf Me.SortCategory = other.SortCategory Then
                    If Me.SortLevel > other.SortLevel Then
                        Return 1
                    ElseIf Me.SortLevel = other.SortLevel Then
                        ' Within one block, ListPosition decides next. Example: two income debits
                        ' with list positions 2 and 5 keep that order even when their department
                        ' positions would order them the other way, because breakouts are compared
                        ' only on a ListPosition tie.
                        If Me.ListPosition > other.ListPosition Then
                            Return 1
                        ElseIf Me.ListPosition = other.ListPosition Then
                            ' Inactive slots keep Position 0, so unused breakout columns never
                            ' decide a tie. Slot order follows the order of _rpBreakouts, so the
                            ' first configured breakout is the primary sub-sort.
                            If Me.Breakouts(0).Position > other.Breakouts(0).Position Then
                                Return 1
                            ElseIf Me.Breakouts(0).Position = other.Breakouts(0).Position Then
                                If Me.Breakouts(1).Position > other.Breakouts(1).Position Then
                                    Return 1
                                ElseIf Me.Breakouts(1).Position = other.Breakouts(1).Position Then
                                    If Me.Breakouts(2).Position > other.Breakouts(2).Position Then
                                        Return 1
                                    ElseIf Me.Breakouts(2).Position = other.Breakouts(2).Position Then
                                        If Me.Breakouts(3).Position > other.Breakouts(3).Position Then
                                            Return 1
                                        ElseIf Me.Breakouts(3).Position = other.Breakouts(3).Position Then
                                            ' Reaching 0 means all seven keys agreed. Two lines
                                            ' for the same item with different breakout ids whose
                                            ' list positions happen to be equal would also end
                                            ' here and be left in no fixed order by the sort.
                                            Return 0
                                        Else
                                            Return -1
                                        End If
                                    Else
                                        Return -1
                                    End If
                                Else
                                    Return -1
                                End If
                            Else
                                Return -1
                            End If
                        Else
                            Return -1
                        End If
                    Else
                        Return -1
                    End If
                Else
                    Return -1
                End If
            End Function
        End Class

        ''' <summary>
        ''' Pairs an item's identity, its category, id, title, type text and family, with an array
        ''' of GLLevelType entries, each of which holds one breakout kind, id and title.
        ''' </summary>
        Friend Structure GLController
            Public Category As RenbeTix.Support.cEnum.ExCategory
            Public IdItem As Integer
            Public ItemTitle As String
            Public ItemType As String
            Public ItemFamily As RenbeTix.Support.cEnum.ExFamily
            Public CurrentLevel As Integer
            Public TopLevel As Integer
            Public Level() As GLLevelType
        End Structure

        ''' <summary>
        ''' One breakout value: the breakout kind, the dimension id and its title. It carries the
        ''' same id that BreakType keeps per slot, without the abbreviation and sort position.
        ''' </summary>
        Friend Structure GLLevelType
            Public Breakout As RenbeTix.Support.cEnum.Breakout
            Public Id As Integer
            Public Title As String
        End Structure

        ''' <summary>
        ''' Declared WithEvents so that a method can handle this form's events through a Handles
        ''' clause.
        ''' </summary>
        Protected WithEvents mf_File As RenbeTix.frmRxToFile
        ''' <summary>
        ''' _lines is rebuilt from scratch on every BuildReport. The Add methods both search it and
        ''' append to it, so it must stay unsorted until every section has been built.
        ''' </summary>
        Private _lines As List(Of LedgerLine)
        ''' <summary>
        ''' These are the running totals for the block being built. The Add methods add to them but
        ''' never reset them. BuildReport zeroes them at the start of the payroll block, the Form
        ''' 1099 block and each deposit.
        ''' </summary>
        Private _debitTotal As Decimal
        Private _creditTotal As Decimal
        Private _processed As Boolean
        ''' <summary>
        ''' Shared, so GetReportTitle can return the title without creating an instance; the
        ''' constructor copies the same text into ReportTitle.
        ''' </summary>
        Private Shared _title As String = "General Ledger Report by Dept/Job"
        ''' <summary>
        ''' One shared permission value feeds both the constructor's CanChangeLayout and
        ''' CheckPermission, so the two cannot disagree about which permission is tested.
        ''' </summary>
        Private Shared _permission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.ReportPayrollDeptGL
        ''' <summary>
        ''' The help topic is used both as HelpTopic in the constructor and, through GetReportCode,
        ''' as the report code. Changing it changes both at once.
        ''' </summary>
        Private Shared _helpTopic As String = "RpPD_GLDept"

        ''' <summary>
        ''' CanChangeLayout is fixed here from the permission, and the breakouts are loaded once. A
        ''' change to either only takes effect on a new instance.
        ''' </summary>
        Friend Sub New()
            ' MyBase.New must run first, so every property assigned below replaces whatever the
            ' base constructor set for it.
            MyBase.New()
            ' Identifier2 is also what CreateFile passes to cRpFile, so the export reads the file
            ' settings stored for this report id.
            Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.PayrollDeptGL
            Me.ReportTitle = _title
            ' The permission is read once per instance. ShowReport and RunReport both branch on
            ' CanChangeLayout, so this single read decides whether either entry point builds
            ' anything.
            Me.CanChangeLayout = AppState.Session.Permissions.Checked(_permission)
            Me.AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.AnyWeek
            ' The allowable and default date settings are handed to the base for the date prompt;
            ' BuildReport later reads the chosen range only through DateStart2 and DateEnd2.
            Me.DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.CurrentMonth
            Me.HelpTopic = _helpTopic
            ' HasData2 is set True here, before any build has run.
            Me.HasData2 = True
            Me.ApplyPrinterSettings(False, False, "**", 0)
            ' The breakouts are loaded by report id. Their order becomes the slot order in every
            ' ledger line, the BreakOut header, each Break element and the file heading, and the
            ' first entry is the primary breakout sub-sort in CompareTo.
            Me._rpBreakouts = ReportItemBase.LoadBreakouts(RenbeTix.Support.cEnum.RpIdentifier.PayrollDeptGL)
        End Sub

        Public Shared Function GetReportTitle() As String
            ' Returns the shared title without needing an instance, so a caller can show the
            ' report's name before creating it.
            Return _title
        End Function

        ''' <summary>
        ''' Uses the same permission check that the constructor uses for CanChangeLayout. Callers
        ''' can therefore test access without creating the report.
        ''' </summary>
        Public Shared Function CheckPermission() As Boolean
            Return AppState.Session.Permissions.Checked(_permission)
        End Function

        ''' <summary>
        ''' Returns the help topic string, which doubles as the report code.
        ''' </summary>
        Public Shared Function GetReportCode() As String
            Return _helpTopic
        End Function

        ''' <summary>
        ''' Without the permission, the report is reset and shown without a date prompt and without
        ''' a build. Cancelling the date prompt pops the form stack instead of showing the report.
        ''' </summary>
        Public Sub ShowReport()
            ' CanChangeLayout was set from the permission in the constructor, so this first branch
            ' is the path taken by users without it.
            If Not Me.CanChangeLayout Then
                ' ResetReport runs in place of BuildReport, so no ledger lines are computed on
                ' this path.
                Me.ResetReport()
                Me.ShowDisplayWindow(True)
            ElseIf Me.PromptDates("") = DialogResult.OK Then
                Me.BuildReport()
                Me.ShowDisplayWindow(True)
            Else
                AppState.Session.FormStack.Pop()
            End If
        End Sub

        ''' <summary>
        ''' This is the entry point used without the date dialog. Without the permission, the
        ''' supplied dates, department range and printer settings are ignored. Nothing is rebuilt
        ''' before the report is saved or printed.
        ''' </summary>
        Public Sub RunReport(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal deptRange As String, ByVal printerSettings As System.Drawing.Printing.PrinterSettings, ByVal sendToFile As Boolean)
            If Not Me.CanChangeLayout Then
                Me.ResetReport()
            Else
                ' SetDatesAndPrinter must come before BuildReport, because BuildReport takes no
                ' arguments and reads the date range only through DateStart2 and DateEnd2.
                Me.SetDatesAndPrinter(dateStart, dateEnd, deptRange, printerSettings)
                Me.BuildReport()
            End If
            ' The output choice is made after either branch, so a user without the permission
            ' still gets the reset report saved or printed.
            If sendToFile Then
                Me.SaveReport()
            Else
                Me.PrintReport()
            End If
        End Sub

        ''' <summary>
        ''' Builds _lines for each section enabled in the payroll export profile and sorts them
        ''' once. It then writes them into the report XML split into pages. Sections are built in
        ''' the order payroll, tax deposits, deduction payments and Form 1099, but only SortCategory
        ''' decides their final order.
        ''' </summary>
        Private Sub BuildReport()
            Dim pagePosition As Single
            Dim adapter As OleDb.OleDbDataAdapter
            Dim i As Integer
            Dim hasJobBreakout As Boolean
            Dim newPage As Boolean
            ' expectedTotal is the balancing target for the payroll and Form 1099 sections. The
            ' deposit sections do not read it, which is why they carry no rounding lines.
            Dim expectedTotal As Decimal
            ' maxPosition holds the highest detail ListPosition of the deposit being built, so
            ' that the deposit amount line can be placed directly after it.
            Dim maxPosition As Integer
            ' dpoIndex is both the CoDpoData index and the deposit id: it is passed to
            ' DpoRecord.GetListPositionById, DpoRecord.GetTitleById and the DepositPayment account
            ' lookup.
            Dim dpoIndex As Integer
            ' lineIndex is both the LineData index and the deposit-line id: it is passed to
            ' DpoLineRecord and FindAccount and is stored as the line's ItemId.
            Dim lineIndex As Integer
            Dim pageNumber As Integer
            ' position is the running ListPosition base for the lines of one deposit. It restarts
            ' at 0 for each deposit because ListPosition only orders lines that share a SortLevel.
            Dim position As Integer
            Dim rowCount As Integer
            ' sectionCount counts enabled sections, not sections that produced detail lines. It
            ' decides whether Section rows are written to the XML at all.
            Dim sectionCount As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim profile As ExportProfile
            Dim line As LedgerLine
            Dim payRec As PayRecord
            Dim check As PayCheck
            Dim row As DataRow
            Dim table As DataTable
            Dim payTotals As AddupCalculator.PaAddupType
            Dim paymentAddup As AddupCalculator.PmtAddupType
            Dim payrollAddup As AddupCalculator.PyAddupType
            Dim cmd As OleDb.OleDbCommand
            Dim pageElement As Xml.XmlElement = Nothing
            Dim reportData As Xml.XmlElement = Nothing
            Dim itemElement As Xml.XmlElement = Nothing
            ' The wait cursor covers the database queries, addup building and line merging below,
            ' which run on the calling thread.
            Cursor.Current = Cursors.WaitCursor
            ' The payroll export profile supplies the four Include settings that decide which
            ' sections are built.
            profile = New ExportProfile(RenbeTix.Support.cEnum.ExIdentifier.Payroll)
            ' A new list replaces the lines of any earlier build, so a second BuildReport on the
            ' same instance starts empty and the merge searches cannot add amounts onto lines from
            ' a previous run.
            Me._lines = New List(Of LedgerLine)
            Me._processed = False
            sectionCount = 0
            ' With no breakouts configured, no section is built. The XML still receives a BreakOut
            ' element with Count 0 and no pages, and LastPage2 ends as 1.
            If Me._rpBreakouts.Count = 0 Then
            Else
                ' Checks are split by job only when Job1, Job2 or Job3 is one of the breakouts.
                ' The Job breakout by itself carries the department from IdDp, and the plain Add
                ' methods already fill it.
                hasJobBreakout = False
                For Each breakout In Me._rpBreakouts
                    Select Case breakout.Breakout
                        Case RenbeTix.Support.cEnum.Breakout.Job1, RenbeTix.Support.cEnum.Breakout.Job2, RenbeTix.Support.cEnum.Breakout.Job3
                            hasJobBreakout = True
                            ' One job dimension among the breakouts is enough to switch on job
                            ' routing for every check and record, so the loop stops at the first
                            ' one found.
                            Exit For
                    End Select
                Next
                ' "Include Payroll" defaults to on, and the other three sections default to off.
                ' CBool accepts the numeric strings "1" and "0".
                If CBool(profile.ReadSetting("Include Payroll", "1")) Then
                    ' The section is counted as soon as it is enabled, even when no check falls in
                    ' the range, so its header still counts toward deciding whether headers print.
                    sectionCount = sectionCount + 1
                    ' Zeroing here keeps the payroll block's totals free of anything a previous
                    ' build left in the shared fields.
                    Me._debitTotal = 0D
                    Me._creditTotal = 0D
                    expectedTotal = 0D
                    ' The addup is built for the same DateStart2 to DateEnd2 range as the check
                    ' query below. Comparing its total with the posted debits and credits is
                    ' meaningful because both cover the same dates.
                    payrollAddup = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
                    ' The payroll target is the sum of every income plus company-paid deductions
                    ' from the addup. It is built independently of the checks posted below, which
                    ' is what lets the rounding lines detect drift. Entries start at index 1, and
                    ' index 0 is never read.
                    For i = 1 To payrollAddup.IncData.GetUpperBound(0)
                        If payrollAddup.IncData(i).HasIncData Then
                            expectedTotal = expectedTotal + payrollAddup.IncData(i).Amount
                        End If
                    Next
                    For i = 1 To payrollAddup.DedData.GetUpperBound(0)
                        ' Employee-paid deductions stay out of the target because the Add methods
                        ' debit only company-paid ones. The target therefore equals the sum the
                        ' debit side would reach with no rounding at all.
                        If payrollAddup.DedData(i).HasDedData AndAlso payrollAddup.DedData(i).Payer = RenbeTix.Support.cEnum.DedPayer.Company Then
                            expectedTotal = expectedTotal + payrollAddup.DedData(i).Amount
                        End If
                    Next
                    ' This is the section header. Its breakout slots stay inactive with Position 0
                    ' and its SortLevel is 0, so it sorts ahead of every other line in category 1.
                    line = New LedgerLine
                    ' The header's Category2 ties it to the payroll section, and its Family of
                    ' Payroll is what makes CreateLineElement mark it as a Section row rather than
                    ' a Data row.
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.Payroll
                    line.SortLevel = 0
                    line.Title2 = "   Payroll Data"
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    Me._lines.Add(line)
                    ' The session's shared command object is reused. Its CommandText and
                    ' parameters are overwritten here, so anything an earlier caller left on it is
                    ' replaced.
                    cmd = AppState.Session.Co.Cmd
                    ' Only status-1 records are posted. BETWEEN includes both the start and the
                    ' end date. OleDb binds ? markers by position, so the two parameters must be
                    ' added in this order; their names play no part in binding.
                    cmd.CommandText = "SELECT Id FROM aPy WHERE aPy.Status = 1 AND PayDate BETWEEN ? AND ?"
                    ' Clearing first removes parameters an earlier query left on the shared
                    ' command. Left in place, they would shift which values the two positional ?
                    ' markers receive.
                    cmd.Parameters.Clear()
                    cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = Me.DateStart2
                    cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = Me.DateEnd2
                    ' Fill opens the connection if it is closed and closes it again afterwards, so
                    ' no explicit open or close is needed around this query.
                    adapter = New OleDb.OleDbDataAdapter
                    adapter.SelectCommand = AppState.Session.Co.Cmd
                    table = New DataTable
                    adapter.Fill(table)
                    ' The parameters are cleared after Fill so they are not left on the command
                    ' for its next query.
                    cmd.Parameters.Clear()
                    ' The progress bar is sized to the number of check ids returned, and the
                    ' update below passes the 1-based count of rows processed so far.
                    AppState.MainForm.ProgressStart("Generating Report", table.Rows.Count)
                    rowCount = 0
                    For Each row In table.Rows
                        rowCount = rowCount + 1
                        AppState.MainForm.ProgressUpdate(rowCount, "")
                        ' Each check is loaded by its id, with False as the second argument. Its
                        ' IncAL, DeductionItems, NetPay, IdDp and job entries are what the Add
                        ' methods post.
                        check = New PayCheck(CInt(row("Id")), False)
                        ' Routing depends on the check's jobs. A check paid by job with more than
                        ' one job entry is split per job. With exactly one entry, every amount
                        ' goes to that job's dimensions. With no entries, or when no job breakout
                        ' is selected, only the department breakout is filled.
                        If hasJobBreakout Then
                            ' PayByJob is tested before LoadJobs, so job entries are loaded only
                            ' for checks paid by job; other checks go straight to the
                            ' department-only posting.
                            If check.PayByJob Then
                                ' LoadJobs must run before JobEntries.Count is read, since that
                                ' count picks among the three posting methods.
                                check.LoadJobs(False)
                                If check.JobEntries.Count > 1 Then
                                    Me.AddPayCheckMultiJob(check)
                                ElseIf check.JobEntries.Count = 0 Then
                                    Me.AddPayCheck(check)
                                Else
                                    Me.AddPayCheckSingleJob(check)
                                End If
                            Else
                                Me.AddPayCheck(check)
                            End If
                        Else
                            Me.AddPayCheck(check)
                        End If
                    Next
                    ' Forces the debit side of the payroll section to the target taken from the
                    ' addup. Multi-job checks round each scaled share to the cent, so the sum of
                    ' the lines can drift from the addup. Example: a 10.00 company deduction on a
                    ' check split over three jobs with equal income posts 3.33 three times. That
                    ' is 9.99 in all, and this line debits the missing 0.01. The difference is
                    ' signed. When rounding overshoots the target, the adjustment is negative.
                    If expectedTotal <> Me._debitTotal Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.RoundingDebit
                        ' SortLevel 6 places the debit adjustment after every detail block, which
                        ' use levels 1 to 5, and before the credit adjustment.
                        line.SortLevel = 6
                        ' ItemId 1 and ListPosition 1 are fixed values. At most one debit
                        ' adjustment exists per section, so neither value ever has another line to
                        ' tie with.
                        line.ItemId = 1
                        line.Title2 = "Adjustment for Rounding"
                        line.ListPosition = 1
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        ' The adjustment is not tied to any breakout value. Every active slot gets
                        ' Id 1, "<None>" and Position 0.
                        i = 0
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            line.Breakouts(i).Id = 1
                            line.Breakouts(i).Abbreviation = "<None>"
                            line.Breakouts(i).Position = 0
                            i = i + 1
                        Next
                        ' The account is looked up with item 1 and 1 for every dimension. That is
                        ' the same value the Add methods pass for dimensions that are not broken
                        ' out.
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.RoundingDebit, 1, 1, 1, 1, 1)
                        ' Example: a target of 2500.00 with posted debits of 2500.03 gives a debit
                        ' of -0.03 here, which CreateLineElement prints with a leading minus sign.
                        line.DebitAmount = expectedTotal - Me._debitTotal
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                        ' After the adjustment the running total equals the target, so the totals
                        ' row below shows the balanced figure.
                        Me._debitTotal = expectedTotal
                        Me._lines.Add(line)
                    End If
                    ' Credits are forced to the same target as debits. After both adjustments, the
                    ' section's totals row therefore always shows equal debit and credit.
                    If expectedTotal <> Me._creditTotal Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.RoundingCredit
                        ' SortLevel 7 keeps the credit adjustment directly after the debit
                        ' adjustment and before the totals row.
                        line.SortLevel = 7
                        line.ItemId = 1
                        line.Title2 = "Adjustment for Rounding"
                        line.ListPosition = 1
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            line.Breakouts(i).Id = 1
                            line.Breakouts(i).Abbreviation = "<None>"
                            line.Breakouts(i).Position = 0
                            i = i + 1
                        Next
                        ' The RoundingCredit family selects its own account, separate from the
                        ' debit adjustment, with the same fixed item and dimension values of 1.
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.RoundingCredit, 1, 1, 1, 1, 1)
                        ' This is signed like the debit adjustment. Example: with a target of
                        ' 1000.00 and credits of 1000.02, the line credits -0.02.
                        line.CreditAmount = expectedTotal - Me._creditTotal
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        ' Setting the credit total to the target means the totals row below shows
                        ' the target figure on both sides.
                        Me._creditTotal = expectedTotal
                        Me._lines.Add(line)
                    End If
                    ' Totals row for the payroll section. SortLevel 8 puts it after the rounding
                    ' lines, and the empty abbreviations leave the breakout columns blank. It is
                    ' added even when no check was found; both totals are then 0 and print blank.
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollTotal
                    line.SortLevel = 8
                    line.ItemId = 1
                    line.Title2 = "Totals:"
                    line.ListPosition = 1
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        line.Breakouts(i).Id = 1
                        line.Breakouts(i).Abbreviation = ""
                        line.Breakouts(i).Position = 0
                        i = i + 1
                    Next
                    ' An empty Account leaves the Account cell empty both in the printed row and
                    ' in the exported file.
                    line.Account = ""
                    ' Both sides are filled only on totals rows. CreateLineElement prints each
                    ' nonzero side, so a balanced payroll section shows the same figure twice.
                    line.DebitAmount = Me._debitTotal
                    line.CreditAmount = Me._creditTotal
                    ' NoDebitOrCredit records that this row belongs to neither side. The Total
                    ' type in the XML comes from the PayrollTotal family, not from this value.
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.NoDebitOrCredit
                    Me._lines.Add(line)
                    ' This ProgressEnd, like the one in the Form 1099 block, closes the
                    ' ProgressStart of its own block. The deposit sections do not use the progress
                    ' bar.
                    AppState.MainForm.ProgressEnd()
                End If
                ' Off by default. Once the setting is on, the section counts toward sectionCount
                ' even if no deposit of kind Tax falls in the range.
                If CBool(profile.ReadSetting("Include Tax Deposits", "0")) Then
                    sectionCount = sectionCount + 1
                    ' The tax-deposit and deduction-payment blocks each build their own payment
                    ' addup for the same dates.
                    paymentAddup = AddupCalculator.BuildPaymentAddup(Me.DateStart2, Me.DateEnd2)
                    ' Deposit entries start at index 1; index 0 is not read.
                    For dpoIndex = 1 To paymentAddup.CoDpoData.GetUpperBound(0)
                        ' Only deposits that carry data and are of kind Tax belong to this
                        ' section. The deduction-payment block below takes kind Ded from the same
                        ' addup layout.
                        If paymentAddup.CoDpoData(dpoIndex).HasDpoData And paymentAddup.CoDpoData(dpoIndex).TaxDed = RenbeTix.Support.cEnum.TaxDeductionKind.Tax Then
                            ' Each deposit is totalled on its own, so the running totals are reset
                            ' per deposit rather than per section. No rounding line is added in
                            ' the deposit sections. Debit and credit totals can therefore differ.
                            Me._debitTotal = 0D
                            Me._creditTotal = 0D
                            position = 0
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport
                            line.SortCategory = 2
                            ' Family Payroll makes the deposit title a Section row. When only one
                            ' section is enabled, deposit titles are therefore left out of the XML
                            ' exactly like the payroll header, and each deposit's lines appear
                            ' with no title above them.
                            line.Family = RenbeTix.Support.cEnum.ExFamily.Payroll
                            ' Every line of one deposit uses that deposit's list position as
                            ' SortLevel, which keeps the deposit's block together after the sort.
                            ' Two deposits sharing a list position would have their lines
                            ' interleaved.
                            line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                            ' Three leading spaces indent the deposit title in the same way as the
                            ' payroll and Form 1099 section headers.
                            line.Title2 = "   " & DpoRecord.GetTitleById(dpoIndex)
                            ' The header takes position 0, lower than any other line of the
                            ' deposit, so it sorts first within the deposit's SortLevel.
                            line.ListPosition = position
                            position = position + 1
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            Me._lines.Add(line)
                            ' maxPosition tracks the highest detail position so that the deposit
                            ' amount line lands after every detail line. If no line has a nonzero
                            ' amount, maxPosition stays 0 and the deposit amount line gets
                            ' position 1.
                            maxPosition = 0
                            ' Line entries start at index 1; index 0 is not read.
                            For lineIndex = 1 To paymentAddup.CoDpoData(dpoIndex).LineData.GetUpperBound(0)
                                ' Zero-amount lines are skipped. Refund lines are not excluded
                                ' here, so they are debited like any other line before the refund
                                ' pass credits them.
                                If paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).HasLineData And paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount <> 0D Then
                                    line = New LedgerLine
                                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport
                                    line.SortCategory = 2
                                    line.Family = RenbeTix.Support.cEnum.ExFamily.DepositLine
                                    line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                                    ' The title comes from the deposit-line record by id, not from
                                    ' the addup entry.
                                    line.Title2 = DpoLineRecord.GetLineTitle(lineIndex)
                                    ' The account depends on the line id alone; every dimension
                                    ' passes 1 because deposit lines carry no breakout values.
                                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport, RenbeTix.Support.cEnum.ExFamily.DepositLine, lineIndex, 1, 1, 1, 1)
                                    line.ItemId = lineIndex
                                    ' position is 1 after the header. Example: a line whose own
                                    ' position is 4 sorts at 5.
                                    line.ListPosition = position + DpoLineRecord.GetLinePosition(lineIndex)
                                    If line.ListPosition > maxPosition Then
                                        maxPosition = line.ListPosition
                                    End If
                                    line.Breakouts = New LedgerLine.BreakType(3) {}
                                    i = 0
                                    For Each breakout In Me._rpBreakouts
                                        ' Every slot is filled with <None> and Position 0, so
                                        ' deposit lines print <None> in each breakout column and
                                        ' never sort by breakout.
                                        line.Breakouts(i).IsActive = True
                                        line.Breakouts(i).Breakout = breakout.Breakout
                                        line.Breakouts(i).Id = 1
                                        line.Breakouts(i).Abbreviation = "<None>"
                                        line.Breakouts(i).Position = 0
                                        i = i + 1
                                    Next
                                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                                    ' The line amount is debited as it stands; a negative amount
                                    ' lowers both the line and the deposit's debit total.
                                    line.DebitAmount = paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                    Me._lines.Add(line)
                                    Me._debitTotal = Me._debitTotal + paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                End If
                            Next
                            ' The deposit amount line sorts right after the last detail line.
                            ' position is then moved one further, so refund lines start beyond it.
                            position = maxPosition + 1
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport
                            line.SortCategory = 2
                            ' DepositPayment prints as a Data row and selects the payment account,
                            ' distinct from the DepositLine accounts used for the detail lines.
                            line.Family = RenbeTix.Support.cEnum.ExFamily.DepositPayment
                            line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                            line.Title2 = "Deposit Amount"
                            ' The payment account is looked up by deposit id, whereas the detail
                            ' lines above use line ids.
                            line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport, RenbeTix.Support.cEnum.ExFamily.DepositPayment, dpoIndex, 1, 1, 1, 1)
                            line.ItemId = 1
                            ' Example: detail lines at positions 3, 5 and 9 give a maxPosition of
                            ' 9, so the deposit amount line sorts at 10 and refund lines start
                            ' from 11 plus their own positions.
                            line.ListPosition = position
                            position = position + 1
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = "<None>"
                                line.Breakouts(i).Position = 0
                                i = i + 1
                            Next
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                            ' The credit is the deposit's PaymentAmount, not the sum of its lines.
                            ' Any difference between the two shows up as unequal debit and credit
                            ' on this deposit's totals row.
                            line.CreditAmount = paymentAddup.CoDpoData(dpoIndex).PaymentAmount
                            Me._lines.Add(line)
                            Me._creditTotal = Me._creditTotal + paymentAddup.CoDpoData(dpoIndex).PaymentAmount
                            ' This is a second pass over the same deposit lines. Lines flagged
                            ' IsRefund are also credited here, to the DepositRefund account. That
                            ' is in addition to the debit each one received in the first pass.
                            ' Family stays DepositLine so the line prints as a data row; only the
                            ' account lookup uses DepositRefund.
                            For lineIndex = 1 To paymentAddup.CoDpoData(dpoIndex).LineData.GetUpperBound(0)
                                ' The filter is the first pass's test plus IsRefund, so a refund
                                ' line whose amount is zero posts nothing in either pass.
                                If (paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).HasLineData And paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount <> 0D) AndAlso paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).IsRefund Then
                                    line = New LedgerLine
                                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport
                                    line.SortCategory = 2
                                    line.Family = RenbeTix.Support.cEnum.ExFamily.DepositLine
                                    line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                                    line.Title2 = DpoLineRecord.GetLineTitle(lineIndex)
                                    ' Only the account lookup switches to DepositRefund; the line
                                    ' id still picks which refund account is used.
                                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport, RenbeTix.Support.cEnum.ExFamily.DepositRefund, lineIndex, 1, 1, 1, 1)
                                    line.ItemId = lineIndex
                                    ' Refund positions are not folded into maxPosition. Their
                                    ' placement after the deposit amount line comes only from the
                                    ' extra increment of position made after that line.
                                    line.ListPosition = position + DpoLineRecord.GetLinePosition(lineIndex)
                                    line.Breakouts = New LedgerLine.BreakType(3) {}
                                    i = 0
                                    For Each breakout In Me._rpBreakouts
                                        line.Breakouts(i).IsActive = True
                                        line.Breakouts(i).Breakout = breakout.Breakout
                                        line.Breakouts(i).Id = 1
                                        line.Breakouts(i).Abbreviation = "<None>"
                                        line.Breakouts(i).Position = 0
                                        i = i + 1
                                    Next
                                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                                    line.CreditAmount = paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                    Me._lines.Add(line)
                                    ' The refund credit is added to this deposit's credit total,
                                    ' so the totals row shows it alongside the deposit amount.
                                    Me._creditTotal = Me._creditTotal + paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                End If
                            Next
                            ' One totals row closes each deposit, placed at that deposit's own
                            ' SortLevel so it stays inside the deposit's block.
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.CashDisbursementReport
                            line.SortCategory = 2
                            line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollTotal
                            line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                            line.ItemId = 1
                            line.Title2 = "Totals:"
                            ' 1000 places the totals row after every header, detail, deposit and
                            ' refund line of the same deposit. Detail and refund positions must
                            ' stay below 1000 for the totals row to keep sorting last.
                            line.ListPosition = 1000
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = ""
                                line.Breakouts(i).Position = 0
                                i = i + 1
                            Next
                            ' The empty Account and the two filled amounts match the payroll
                            ' totals row; the totals can differ here because no rounding line is
                            ' added.
                            line.Account = ""
                            line.DebitAmount = Me._debitTotal
                            line.CreditAmount = Me._creditTotal
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.NoDebitOrCredit
                            Me._lines.Add(line)
                        End If
                    Next
                End If
                ' This block mirrors the tax-deposit block, using category DeductionPaymentReport
                ' and SortCategory 3. A change to one of the two blocks usually needs the same
                ' change in the other.
                If CBool(profile.ReadSetting("Include Deduction Payments", "0")) Then
                    sectionCount = sectionCount + 1
                    ' This block builds its own payment addup rather than reusing the tax block's
                    ' variable, which holds a value only when tax deposits are enabled.
                    paymentAddup = AddupCalculator.BuildPaymentAddup(Me.DateStart2, Me.DateEnd2)
                    For dpoIndex = 1 To paymentAddup.CoDpoData.GetUpperBound(0)
                        ' Kind Ded picks the deduction payments out of the same CoDpoData layout
                        ' that the tax block filters by kind Tax.
                        If paymentAddup.CoDpoData(dpoIndex).HasDpoData And paymentAddup.CoDpoData(dpoIndex).TaxDed = RenbeTix.Support.cEnum.TaxDeductionKind.Ded Then
                            Me._debitTotal = 0D
                            Me._creditTotal = 0D
                            position = 0
                            line = New LedgerLine
                            ' DeductionPaymentReport is also passed as the category to each
                            ' FindAccount call in this block, so these lines draw their accounts
                            ' from a different category than tax deposit lines.
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport
                            ' SortCategory 3 places every deduction-payment deposit after all tax
                            ' deposits, whatever their list positions.
                            line.SortCategory = 3
                            line.Family = RenbeTix.Support.cEnum.ExFamily.Payroll
                            line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                            line.Title2 = "   " & DpoRecord.GetTitleById(dpoIndex)
                            line.ListPosition = position
                            position = position + 1
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            Me._lines.Add(line)
                            maxPosition = 0
                            For lineIndex = 1 To paymentAddup.CoDpoData(dpoIndex).LineData.GetUpperBound(0)
                                If paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).HasLineData And paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount <> 0D Then
                                    line = New LedgerLine
                                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport
                                    line.SortCategory = 3
                                    line.Family = RenbeTix.Support.cEnum.ExFamily.DepositLine
                                    line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                                    line.Title2 = DpoLineRecord.GetLineTitle(lineIndex)
                                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport, RenbeTix.Support.cEnum.ExFamily.DepositLine, lineIndex, 1, 1, 1, 1)
                                    line.ItemId = lineIndex
                                    ' Same offset as the tax block: the header holds 0, so detail
                                    ' positions are 1 plus each line's own list position.
                                    line.ListPosition = position + DpoLineRecord.GetLinePosition(lineIndex)
                                    If line.ListPosition > maxPosition Then
                                        maxPosition = line.ListPosition
                                    End If
                                    line.Breakouts = New LedgerLine.BreakType(3) {}
                                    i = 0
                                    For Each breakout In Me._rpBreakouts
                                        line.Breakouts(i).IsActive = True
                                        line.Breakouts(i).Breakout = breakout.Breakout
                                        line.Breakouts(i).Id = 1
                                        line.Breakouts(i).Abbreviation = "<None>"
                                        line.Breakouts(i).Position = 0
                                        i = i + 1
                                    Next
                                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                                    line.DebitAmount = paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                    Me._lines.Add(line)
                                    Me._debitTotal = Me._debitTotal + paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                End If
                            Next
                            position = maxPosition + 1
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport
                            line.SortCategory = 3
                            line.Family = RenbeTix.Support.cEnum.ExFamily.DepositPayment
                            line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                            line.Title2 = "Deposit Amount"
                            line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport, RenbeTix.Support.cEnum.ExFamily.DepositPayment, dpoIndex, 1, 1, 1, 1)
                            line.ItemId = 1
                            line.ListPosition = position
                            position = position + 1
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = "<None>"
                                line.Breakouts(i).Position = 0
                                i = i + 1
                            Next
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                            ' As in the tax block, the credit is the deposit's PaymentAmount, so
                            ' any difference from the sum of its lines shows as unequal totals for
                            ' this deposit.
                            line.CreditAmount = paymentAddup.CoDpoData(dpoIndex).PaymentAmount
                            Me._lines.Add(line)
                            Me._creditTotal = Me._creditTotal + paymentAddup.CoDpoData(dpoIndex).PaymentAmount
                            For lineIndex = 1 To paymentAddup.CoDpoData(dpoIndex).LineData.GetUpperBound(0)
                                If (paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).HasLineData And paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount <> 0D) AndAlso paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).IsRefund Then
                                    line = New LedgerLine
                                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport
                                    line.SortCategory = 3
                                    line.Family = RenbeTix.Support.cEnum.ExFamily.DepositLine
                                    line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                                    line.Title2 = DpoLineRecord.GetLineTitle(lineIndex)
                                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport, RenbeTix.Support.cEnum.ExFamily.DepositRefund, lineIndex, 1, 1, 1, 1)
                                    line.ItemId = lineIndex
                                    line.ListPosition = position + DpoLineRecord.GetLinePosition(lineIndex)
                                    line.Breakouts = New LedgerLine.BreakType(3) {}
                                    i = 0
                                    For Each breakout In Me._rpBreakouts
                                        line.Breakouts(i).IsActive = True
                                        line.Breakouts(i).Breakout = breakout.Breakout
                                        line.Breakouts(i).Id = 1
                                        line.Breakouts(i).Abbreviation = "<None>"
                                        line.Breakouts(i).Position = 0
                                        i = i + 1
                                    Next
                                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                                    line.CreditAmount = paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                    Me._lines.Add(line)
                                    Me._creditTotal = Me._creditTotal + paymentAddup.CoDpoData(dpoIndex).LineData(lineIndex).Amount
                                End If
                            Next
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.DeductionPaymentReport
                            line.SortCategory = 3
                            line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollTotal
                            line.SortLevel = DpoRecord.GetListPositionById(dpoIndex)
                            line.ItemId = 1
                            line.Title2 = "Totals:"
                            line.ListPosition = 1000
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = ""
                                line.Breakouts(i).Position = 0
                                i = i + 1
                            Next
                            line.Account = ""
                            line.DebitAmount = Me._debitTotal
                            line.CreditAmount = Me._creditTotal
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.NoDebitOrCredit
                            Me._lines.Add(line)
                        End If
                    Next
                End If
                ' Off by default, like the two deposit sections.
                If CBool(profile.ReadSetting("Include Form 1099", "0")) Then
                    sectionCount = sectionCount + 1
                    ' The shared totals are zeroed before any record is posted, so the Form 1099
                    ' totals do not include payroll or deposit amounts built earlier.
                    Me._debitTotal = 0D
                    Me._creditTotal = 0D
                    ' The Form 1099 target is the sum of every component amount in the pay totals.
                    ' Unlike payroll, nothing is added for deductions or taxes. Entries start at
                    ' index 1.
                    expectedTotal = 0D
                    ' The pay totals are built for the same DateStart2 to DateEnd2 range as the
                    ' record query below, which is what makes the rounding comparison meaningful.
                    payTotals = AddupCalculator.BuildPayTotals(Me.DateStart2, Me.DateEnd2, False)
                    For i = 1 To payTotals.CmpData.GetUpperBound(0)
                        If payTotals.CmpData(i).HasCmpData Then
                            expectedTotal = expectedTotal + payTotals.CmpData(i).Amount
                        End If
                    Next
                    ' The Form 1099 header uses SortLevel 0 and inactive slots, so it sorts first
                    ' in category 4.
                    line = New LedgerLine
                    ' Form1099Report as Category2 keeps these lines out of every payroll merge
                    ' search, because each search compares Category2 first.
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.Payroll
                    line.SortLevel = 0
                    line.Title2 = "   Form 1099 Data"
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    Me._lines.Add(line)
                    cmd = AppState.Session.Co.Cmd
                    ' Same query shape as the check query, run against aPa. Parameter order
                    ' matters for the same reason.
                    cmd.CommandText = "SELECT Id FROM aPa WHERE aPa.Status = 1 AND PayDate BETWEEN ? AND ?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = Me.DateStart2
                    cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = Me.DateEnd2
                    adapter = New OleDb.OleDbDataAdapter
                    adapter.SelectCommand = AppState.Session.Co.Cmd
                    table = New DataTable
                    adapter.Fill(table)
                    cmd.Parameters.Clear()
                    ' The progress bar is sized to the number of record ids returned.
                    AppState.MainForm.ProgressStart("Generating Report", table.Rows.Count)
                    rowCount = 0
                    For Each row In table.Rows
                        rowCount = rowCount + 1
                        AppState.MainForm.ProgressUpdate(rowCount, "")
                        ' Each record is loaded by id with False as the second argument; its
                        ' Components, Taxes, NetPay, IdDp and Jobs feed the AddPayRecord methods.
                        payRec = New PayRecord(CInt(row("Id")), False)
                        ' Same routing as for checks, keyed on Jobs instead of JobEntries.
                        If hasJobBreakout Then
                            If payRec.PayByJob Then
                                ' LoadJobs runs before Jobs.Count is read, for the same reason as
                                ' with checks.
                                payRec.LoadJobs(False)
                                If payRec.Jobs.Count > 1 Then
                                    Me.AddPayRecordMultiJob(payRec)
                                ElseIf payRec.Jobs.Count = 0 Then
                                    Me.AddPayRecord(payRec)
                                Else
                                    Me.AddPayRecordSingleJob(payRec)
                                End If
                            Else
                                Me.AddPayRecord(payRec)
                            End If
                        Else
                            Me.AddPayRecord(payRec)
                        End If
                    Next
                    ' Same balancing as payroll. Multi-job records scale net pay and taxes by each
                    ' job's share and round them to the cent, so the credits can drift from the
                    ' component target.
                    If expectedTotal <> Me._debitTotal Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                        line.SortCategory = 4
                        line.Family = RenbeTix.Support.cEnum.ExFamily.RoundingDebit
                        ' SortLevel 6 here, with 7 and 8 below, follows the same block order as
                        ' the payroll rounding and totals rows.
                        line.SortLevel = 6
                        line.ItemId = 1
                        line.Title2 = "Adjustment for Rounding"
                        line.ListPosition = 1
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            line.Breakouts(i).Id = 1
                            line.Breakouts(i).Abbreviation = "<None>"
                            line.Breakouts(i).Position = 0
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.RoundingDebit, 1, 1, 1, 1, 1)
                        line.DebitAmount = expectedTotal - Me._debitTotal
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                        Me._debitTotal = expectedTotal
                        Me._lines.Add(line)
                    End If
                    If expectedTotal <> Me._creditTotal Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                        line.SortCategory = 4
                        line.Family = RenbeTix.Support.cEnum.ExFamily.RoundingCredit
                        line.SortLevel = 7
                        line.ItemId = 1
                        line.Title2 = "Adjustment for Rounding"
                        line.ListPosition = 1
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            line.Breakouts(i).Id = 1
                            line.Breakouts(i).Abbreviation = "<None>"
                            line.Breakouts(i).Position = 0
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.RoundingCredit, 1, 1, 1, 1, 1)
                        ' Example: a target of 750.00 with posted credits of 749.98 credits 0.02
                        ' here and sets the credit total to 750.00.
                        line.CreditAmount = expectedTotal - Me._creditTotal
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = expectedTotal
                        Me._lines.Add(line)
                    End If
                    ' Totals row for Form 1099, added even when no record was found.
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollTotal
                    line.SortLevel = 8
                    line.ItemId = 1
                    line.Title2 = "Totals:"
                    line.ListPosition = 1
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        line.Breakouts(i).Id = 1
                        line.Breakouts(i).Abbreviation = ""
                        line.Breakouts(i).Position = 0
                        i = i + 1
                    Next
                    line.Account = ""
                    line.DebitAmount = Me._debitTotal
                    line.CreditAmount = Me._creditTotal
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.NoDebitOrCredit
                    Me._lines.Add(line)
                    AppState.MainForm.ProgressEnd()
                End If
                ' Sorting happens once, after every section has been built. The Add methods search
                ' _lines linearly while appending to it, and they do not depend on its order.
                Me._lines.Sort()
            End If
            ' The layout and header elements are written first. The line data is built afterwards
            ' and appended last to the document element.
            Me.BuildReportXml()
            Me.WriteLayoutXml()
            Me.AddCompanyElement(False, False)
            Me.AddReportPeriod()
            ' ReportData collects the BreakOut header and every Page before it is attached to the
            ' document at the end.
            reportData = Me.Document.CreateElement("ReportData")
            ' pageElement first holds the BreakOut header. The same variable is reused for each
            ' Page below; the header is appended before the loop reassigns it.
            pageElement = Me.Document.CreateElement("BreakOut")
            ' BreakOut lists the breakout titles in slot order. Each Line's Break element carries
            ' the same number of items in the same order.
            pageElement.SetAttribute("Count", CStr(Me._rpBreakouts.Count))
            For Each breakout In Me._rpBreakouts
                itemElement = Me.Document.CreateElement("Item")
                ' Each Item carries one breakout's title, in the order of _rpBreakouts, which is
                ' also the slot order of every line.
                itemElement.InnerText = breakout.Title
                pageElement.AppendChild(itemElement)
            Next
            reportData.AppendChild(pageElement)
            ' Paging is simulated from the layout's start position, body height and break
            ' position, with one body height per line.
            pageNumber = 0
            ' newPage starts True so that the first line opens page 1.
            newPage = True
            For Each line In Me._lines
                If newPage Then
                    pageNumber = pageNumber + 1
                    ' Each page restarts at the layout's StartPosition, so the running position
                    ' only measures lines within the current page.
                    pagePosition = Me.Layout.StartPosition
                    pageElement = Me.Document.CreateElement("Page")
                    pageElement.SetAttribute("Number", CStr(pageNumber))
                    newPage = False
                End If
                ' Section headers are written only when more than one section is included. With a
                ' single section the header is left out of the XML. The page position below still
                ' advances for every line, whether or not it was written.
                If Not (line.Family = RenbeTix.Support.cEnum.ExFamily.Payroll) Or sectionCount > 1 Then
                    pageElement.AppendChild(Me.CreateLineElement(line))
                End If
                pagePosition += Me.Layout.BodyHeight
                ' A page is closed when the next line would pass BreakPosition. Example: with
                ' StartPosition 100, BodyHeight 20 and BreakPosition 200, the position after the
                ' fifth line is 200. The check 200 + 20 > 200 then closes the page, so five lines
                ' fit.
                If pagePosition + Me.Layout.BodyHeight > Me.Layout.BreakPosition Then
                    ' A full page is appended to ReportData at once; newPage then makes the next
                    ' line open a fresh Page element.
                    reportData.AppendChild(pageElement)
                    newPage = True
                End If
            Next
            ' A page closed inside the loop has already been appended. Only a partly filled last
            ' page is appended here.
            If Not newPage Then
                reportData.AppendChild(pageElement)
            End If
            ' ReportData is attached last, after the layout, company and period elements written
            ' above.
            Me.Document.DocumentElement.AppendChild(reportData)
            ' With no lines, no page is created, but LastPage2 is still set to at least 1 so the
            ' viewer always has a page.
            Me.LastPage2 = pageNumber
            If Me.LastPage2 < 1 Then
                Me.LastPage2 = 1
            End If
        End Sub

        ''' <summary>
        ''' Builds one Line element with the children Title, Break/Item (one per configured
        ''' breakout), Account, Debit and Credit. CreateFile reads exactly these child names, so
        ''' renaming one here breaks the export.
        ''' </summary>
        Private Function CreateLineElement(ByVal item As LedgerLine) As Xml.XmlElement
            Dim i As Integer
            Dim breakElement As Xml.XmlElement
            ' The Type attribute on each Line is what CreateFile reads to tell section headers,
            ' data rows and totals apart.
            Dim lineElement As Xml.XmlElement = Me.Document.CreateElement("Line")
            Select Case item.Family
                Case RenbeTix.Support.cEnum.ExFamily.Payroll
                    lineElement.SetAttribute("Type", "Section")
                Case RenbeTix.Support.cEnum.ExFamily.PayrollTotal
                    lineElement.SetAttribute("Type", "Total")
                ' Every other family, including rounding, net pay, deposit and refund lines,
                ' becomes a Data row, which CreateFile exports in every case.
                Case Else
                    lineElement.SetAttribute("Type", "Data")
            End Select
            ' One element variable is reused for each child; each child is appended before the
            ' variable is reassigned.
            Dim element As Xml.XmlElement = Me.Document.CreateElement("Title")
            element.InnerText = item.Title2
            lineElement.AppendChild(element)
            breakElement = Me.Document.CreateElement("Break")
            ' Only the first _rpBreakouts.Count slots are read, so the number of Break items
            ' always matches the BreakOut header.
            For i = 0 To Me._rpBreakouts.Count - 1
                element = Me.Document.CreateElement("Item")
                ' Abbreviation is the printed text. The slot's Id and Position do not reach the
                ' XML.
                element.InnerText = item.Breakouts(i).Abbreviation
                breakElement.AppendChild(element)
            Next
            lineElement.AppendChild(breakElement)
            element = Me.Document.CreateElement("Account")
            ' Account text is written as stored; totals rows carry an empty Account.
            element.InnerText = item.Account
            lineElement.AppendChild(element)
            element = Me.Document.CreateElement("Debit")
            ' Zero amounts are written as empty text. Format uses the current culture's decimal
            ' separator, and that separator also ends up in the exported file.
            If item.DebitAmount <> 0D Then
                ' Example: 1234.5 becomes 1234.50. The pattern has no grouping, so no thousands
                ' separator is written, and a negative adjustment prints with a leading minus
                ' sign.
                element.InnerText = Format(item.DebitAmount, "0.00")
            Else
                element.InnerText = ""
            End If
            lineElement.AppendChild(element)
            element = Me.Document.CreateElement("Credit")
            ' Credits follow the same rule as debits: a nonzero amount gets two decimals and zero
            ' stays empty.
            If item.CreditAmount <> 0D Then
                element.InnerText = Format(item.CreditAmount, "0.00")
            Else
                element.InnerText = ""
            End If
            lineElement.AppendChild(element)
            Return lineElement
        End Function

        ''' <summary>
        ''' Posts one check without job detail. Debits are every income (PayrollAmount) and the
        ''' company-paid deductions (PayrollDeduction). Credits are net pay, every deduction
        ''' regardless of payer (RemittanceDed), and incomes whose ReportCode has bit 1024 set
        ''' (FringeAmount). Only the Job breakout takes a value, the check's IdDp; every other slot
        ''' gets Id 1 and "&lt;None&gt;".
        ''' </summary>
        Private Sub AddPayCheck(ByVal check As PayCheck)
            Dim i As Integer
            Dim addNew As Boolean
            Dim matched As Boolean
            Dim deptPosition As Integer
            Dim deptId As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim line As LedgerLine
            Dim deduction As Deduction2
            Dim income As PayrollIncome
            ' The department abbreviation and position are looked up once per check, because every
            ' line of the check shares them.
            Dim deptAbbreviation As String = JobRecord.GetAbbreviation(check.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            deptPosition = JobRecord.GetListPosition(check.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            ' Example: a check with 1000.00 income, a 50.00 company deduction, 150.00 of employee
            ' deductions and net pay of 850.00 debits 1000.00 and 50.00, then credits 850.00,
            ' 150.00 and 50.00, so both sides come to 1050.00.
            For Each income In check.IncAL
                ' addNew starts True for each income and is cleared by a matching line, so an
                ' amount is either merged into an existing line or used to create a new one, not
                ' both.
                addNew = True
                For Each line In Me._lines
                    ' Merge search. A line matches when its category, family and item agree and
                    ' every active breakout slot agrees. The Job slot must hold this check's IdDp.
                    ' Any other slot must hold 1, the id given to slots that carry no value. A
                    ' line created for a specific job dimension therefore never absorbs an amount
                    ' from a check posted without jobs.
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollAmount AndAlso line.ItemId = income.IdCoInc Then
                        matched = False
                        ' All four slots are visited; inactive slots are skipped, so only the
                        ' configured breakouts count toward a match.
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                ' matched is reset for each active slot, so agreement on an
                                ' earlier slot cannot carry over to a later one.
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        ' Example: a line whose Job slot holds department 7
                                        ' absorbs incomes from checks of department 7 only.
                                        If line.Breakouts(i).Id = check.IdDp Then matched = True
                                    Case Else
                                        If line.Breakouts(i).Id = 1 Then matched = True
                                End Select
                                ' The loop stops at the first slot that disagrees, so matched ends
                                ' True only when every active slot agreed. Slot 0 is always active
                                ' on detail lines, because BuildReport only calls this method when
                                ' at least one breakout is configured.
                                If Not matched Then Exit For
                            End If
                        Next
                        ' The search does not stop at a match. It relies on there being at most
                        ' one line per key. That holds because a new line is added only when no
                        ' existing line matched.
                        If matched Then
                            With line
                                ' The line and the running total grow by the same amount, so
                                ' before any rounding line is added the totals row equals the sum
                                ' of the section's lines.
                                .DebitAmount = .DebitAmount + income.Amount
                                Me._debitTotal = Me._debitTotal + income.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                ' A new line is created only for a nonzero amount. An existing line still receives
                ' a zero amount unchanged, so lines never appear just for zeros.
                If addNew And income.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollAmount
                    ' SortLevel 1 groups the income debits directly after the section header.
                    line.SortLevel = 1
                    line.ItemId = income.IdCoInc
                    line.Title2 = income.Title
                    line.ListPosition = income.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    ' Any dimension that is not broken out passes 1 to the account lookup.
                    ' Accounts are therefore split only by the department when that breakout is
                    ' shown.
                    deptId = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                ' deptId takes the department only when the Job breakout is
                                ' configured; otherwise FindAccount receives 1 for it.
                                deptId = check.IdDp
                                line.Breakouts(i).Id = check.IdDp
                                ' The abbreviation and position fetched once at the top are reused
                                ' here for every new line of this check.
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case Else
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = "<None>"
                                line.Breakouts(i).Position = 0
                        End Select
                        i = i + 1
                    Next
                    ' FindAccount receives the income id, the department id or 1, and 1 for all
                    ' three job dimensions.
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.PayrollAmount, income.IdCoInc, deptId, 1, 1, 1)
                    line.DebitAmount = income.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                    Me._debitTotal = Me._debitTotal + income.Amount
                    Me._lines.Add(line)
                End If
            Next
            ' This second pass visits every deduction of the check but posts only the company-paid
            ' ones.
            For Each deduction In check.DeductionItems
                addNew = True
                ' Only company-paid deductions are debited. Other deductions reach the ledger only
                ' through the remittance credit pass further down.
                If deduction.Payer = RenbeTix.Support.cEnum.DedPayer.Company Then
                    For Each line In Me._lines
                        ' PayrollDeduction lines are searched by deduction id, separately from the
                        ' RemittanceDed credit lines that use the same ids.
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollDeduction AndAlso line.ItemId = deduction.IdCoDed Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = check.IdDp Then matched = True
                                        Case Else
                                            If line.Breakouts(i).Id = 1 Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .DebitAmount = .DebitAmount + deduction.Amount
                                    Me._debitTotal = Me._debitTotal + deduction.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    ' New lines need a nonzero deduction amount, as with incomes.
                    If addNew And deduction.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollDeduction
                        ' SortLevel 2 places company deduction debits after the income debits.
                        line.SortLevel = 2
                        line.ItemId = deduction.IdCoDed
                        line.Title2 = deduction.Title
                        line.ListPosition = deduction.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = check.IdDp
                                    line.Breakouts(i).Id = check.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case Else
                                    line.Breakouts(i).Id = 1
                                    line.Breakouts(i).Abbreviation = "<None>"
                                    line.Breakouts(i).Position = 0
                            End Select
                            i = i + 1
                        Next
                        ' The deduction id and the department id or 1 choose the account.
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.PayrollDeduction, deduction.IdCoDed, deptId, 1, 1, 1)
                        line.DebitAmount = deduction.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                        Me._debitTotal = Me._debitTotal + deduction.Amount
                        Me._lines.Add(line)
                    End If
                End If
            Next
            ' There is one net pay line per breakout combination. Its ItemId is always 1 and is
            ' not part of the search.
            addNew = True
            For Each line In Me._lines
                ' Net pay lines are matched on category, family and breakouts; one line collects
                ' the net pay of every check with the same breakout values.
                If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay Then
                    matched = False
                    For i = 0 To 3
                        If line.Breakouts(i).IsActive Then
                            matched = False
                            Select Case line.Breakouts(i).Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    If line.Breakouts(i).Id = check.IdDp Then matched = True
                                Case Else
                                    If line.Breakouts(i).Id = 1 Then matched = True
                            End Select
                            If Not matched Then Exit For
                        End If
                    Next
                    If matched Then
                        With line
                            .CreditAmount = .CreditAmount + check.NetPay
                            Me._creditTotal = Me._creditTotal + check.NetPay
                            addNew = False
                        End With
                    End If
                End If
            Next
            ' A check with zero net pay neither creates a line nor changes the credit total.
            If addNew And check.NetPay <> 0D Then
                line = New LedgerLine
                line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                line.SortCategory = 1
                line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay
                ' SortLevel 3 puts net pay after both debit blocks.
                line.SortLevel = 3
                line.ItemId = 1
                line.Title2 = "Net Pay"
                ' ListPosition 0 is fixed, so net pay lines for different departments are ordered
                ' by their breakout positions.
                line.ListPosition = 0
                line.Breakouts = New LedgerLine.BreakType(3) {}
                i = 0
                deptId = 1
                For Each breakout In Me._rpBreakouts
                    line.Breakouts(i).IsActive = True
                    line.Breakouts(i).Breakout = breakout.Breakout
                    Select Case breakout.Breakout
                        Case RenbeTix.Support.cEnum.Breakout.Job
                            deptId = check.IdDp
                            line.Breakouts(i).Id = check.IdDp
                            line.Breakouts(i).Abbreviation = deptAbbreviation
                            line.Breakouts(i).Position = deptPosition
                        Case Else
                            line.Breakouts(i).Id = 1
                            line.Breakouts(i).Abbreviation = "<None>"
                            line.Breakouts(i).Position = 0
                    End Select
                    i = i + 1
                Next
                ' Net pay uses item id 1 in the account lookup, so the department id, or 1, is
                ' what varies the account here.
                line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.NetPay, 1, deptId, 1, 1, 1)
                line.CreditAmount = check.NetPay
                line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                Me._creditTotal = Me._creditTotal + check.NetPay
                Me._lines.Add(line)
            End If
            ' All deductions are credited here whatever their payer. Company-paid deductions
            ' therefore appear on both sides of the ledger, and employee deductions appear only as
            ' credits.
            For Each deduction In check.DeductionItems
                addNew = True
                For Each line In Me._lines
                    ' RemittanceDed lines are searched by deduction id, separately from the
                    ' PayrollDeduction debits of the same id.
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.RemittanceDed AndAlso line.ItemId = deduction.IdCoDed Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = check.IdDp Then matched = True
                                    Case Else
                                        If line.Breakouts(i).Id = 1 Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .CreditAmount = .CreditAmount + deduction.Amount
                                Me._creditTotal = Me._creditTotal + deduction.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And deduction.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.RemittanceDed
                    ' SortLevel 4 places the deduction credits after net pay.
                    line.SortLevel = 4
                    line.ItemId = deduction.IdCoDed
                    line.Title2 = deduction.Title
                    line.ListPosition = deduction.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = check.IdDp
                                line.Breakouts(i).Id = check.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case Else
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = "<None>"
                                line.Breakouts(i).Position = 0
                        End Select
                        i = i + 1
                    Next
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.RemittanceDed, deduction.IdCoDed, deptId, 1, 1, 1)
                    line.CreditAmount = deduction.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                    Me._creditTotal = Me._creditTotal + deduction.Amount
                    Me._lines.Add(line)
                End If
            Next
            For Each income In check.IncAL
                ' Bit 1024 of ReportCode selects incomes that are credited to FringeAmount. The
                ' same income was already debited in full in the first loop, so it appears on both
                ' sides.
                If (CInt(income.ReportCode) And 1024) = 1024 Then
                    addNew = True
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount AndAlso line.ItemId = income.IdCoInc Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = check.IdDp Then matched = True
                                        Case Else
                                            If line.Breakouts(i).Id = 1 Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .CreditAmount = .CreditAmount + income.Amount
                                    Me._creditTotal = Me._creditTotal + income.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And income.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount
                        ' SortLevel 5 makes fringe credits the last detail block before the
                        ' rounding lines.
                        line.SortLevel = 5
                        line.ItemId = income.IdCoInc
                        line.Title2 = income.Title
                        line.ListPosition = income.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = check.IdDp
                                    line.Breakouts(i).Id = check.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case Else
                                    line.Breakouts(i).Id = 1
                                    line.Breakouts(i).Abbreviation = "<None>"
                                    line.Breakouts(i).Position = 0
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.FringeAmount, income.IdCoInc, deptId, 1, 1, 1)
                        line.CreditAmount = income.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = Me._creditTotal + income.Amount
                        Me._lines.Add(line)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Handles a check with exactly one job entry. The postings are the same as in AddPayCheck,
        ''' but the Job1, Job2 and Job3 slots take that job's dimension ids. Every amount goes
        ''' unsplit to the one job. Precondition: JobEntries holds at least one entry; BuildReport
        ''' calls this only when the count is 1.
        ''' </summary>
        Private Sub AddPayCheckSingleJob(ByVal check As PayCheck)
            Dim i As Integer
            Dim addNew As Boolean
            Dim matched As Boolean
            Dim deptPosition As Integer
            Dim deptId As Integer
            Dim job1Id As Integer
            Dim job2Id As Integer
            Dim job3Id As Integer
            Dim job1Position As Integer
            Dim job2Position As Integer
            Dim job3Position As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim line As LedgerLine
            Dim deduction As Deduction2
            Dim income As PayrollIncome
            ' JobEntries(0) is the only entry. The amounts still come from the check-level lists
            ' IncAL and DeductionItems, not from the job.
            Dim job As PayrollJob = check.JobEntries(0)
            Dim deptAbbreviation As String = JobRecord.GetAbbreviation(check.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            deptPosition = JobRecord.GetListPosition(check.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            ' Abbreviations and positions for all three dimensions are fetched once per check,
            ' including dimensions that are not broken out.
            Dim job1Abbreviation As String = JobRecord.GetAbbreviation(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
            job1Position = JobRecord.GetListPosition(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
            Dim job2Abbreviation As String = JobRecord.GetAbbreviation(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
            job2Position = JobRecord.GetListPosition(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
            Dim job3Abbreviation As String = JobRecord.GetAbbreviation(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
            job3Position = JobRecord.GetListPosition(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
            ' Incomes come from the check-level list, so this pass posts the same amounts as
            ' AddPayCheck, under keys that also carry the job's dimension ids.
            For Each income In check.IncAL
                addNew = True
                For Each line In Me._lines
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollAmount AndAlso line.ItemId = income.IdCoInc Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    ' Job1, Job2 and Job3 compare against the job entry's first,
                                    ' second and third dimension ids.
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = check.IdDp Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .DebitAmount = .DebitAmount + income.Amount
                                Me._debitTotal = Me._debitTotal + income.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And income.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollAmount
                    line.SortLevel = 1
                    line.ItemId = income.IdCoInc
                    line.Title2 = income.Title
                    line.ListPosition = income.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    ' Each of the four ids starts at 1 and changes only when its breakout is
                    ' selected. The account lookup thus splits only by the dimensions actually
                    ' shown.
                    deptId = 1
                    job1Id = 1
                    job2Id = 1
                    job3Id = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = check.IdDp
                                line.Breakouts(i).Id = check.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                job1Id = job.Dimension1Id
                                line.Breakouts(i).Id = job.Dimension1Id
                                line.Breakouts(i).Abbreviation = job1Abbreviation
                                line.Breakouts(i).Position = job1Position
                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                job2Id = job.Dimension2Id
                                line.Breakouts(i).Id = job.Dimension2Id
                                line.Breakouts(i).Abbreviation = job2Abbreviation
                                line.Breakouts(i).Position = job2Position
                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                job3Id = job.Dimension3Id
                                line.Breakouts(i).Id = job.Dimension3Id
                                line.Breakouts(i).Abbreviation = job3Abbreviation
                                line.Breakouts(i).Position = job3Position
                        End Select
                        i = i + 1
                    Next
                    ' All four ids reach FindAccount, so the account can vary with the department
                    ' and with each configured job dimension.
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.PayrollAmount, income.IdCoInc, deptId, job1Id, job2Id, job3Id)
                    line.DebitAmount = income.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                    Me._debitTotal = Me._debitTotal + income.Amount
                    Me._lines.Add(line)
                End If
            Next
            ' Company deductions are debited unsplit, because the single job takes the whole
            ' amount.
            For Each deduction In check.DeductionItems
                addNew = True
                ' The payer test matches AddPayCheck: other deductions are credited further down
                ' but never debited.
                If deduction.Payer = RenbeTix.Support.cEnum.DedPayer.Company Then
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollDeduction AndAlso line.ItemId = deduction.IdCoDed Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = check.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .DebitAmount = .DebitAmount + deduction.Amount
                                    Me._debitTotal = Me._debitTotal + deduction.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And deduction.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollDeduction
                        line.SortLevel = 2
                        line.ItemId = deduction.IdCoDed
                        line.Title2 = deduction.Title
                        line.ListPosition = deduction.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = check.IdDp
                                    line.Breakouts(i).Id = check.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.Dimension1Id
                                    line.Breakouts(i).Id = job.Dimension1Id
                                    line.Breakouts(i).Abbreviation = job1Abbreviation
                                    line.Breakouts(i).Position = job1Position
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.Dimension2Id
                                    line.Breakouts(i).Id = job.Dimension2Id
                                    line.Breakouts(i).Abbreviation = job2Abbreviation
                                    line.Breakouts(i).Position = job2Position
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.Dimension3Id
                                    line.Breakouts(i).Id = job.Dimension3Id
                                    line.Breakouts(i).Abbreviation = job3Abbreviation
                                    line.Breakouts(i).Position = job3Position
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.PayrollDeduction, deduction.IdCoDed, deptId, job1Id, job2Id, job3Id)
                        line.DebitAmount = deduction.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                        Me._debitTotal = Me._debitTotal + deduction.Amount
                        Me._lines.Add(line)
                    End If
                End If
            Next
            ' Net pay posts in full to the single job's line.
            addNew = True
            For Each line In Me._lines
                If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay Then
                    matched = False
                    For i = 0 To 3
                        If line.Breakouts(i).IsActive Then
                            matched = False
                            Select Case line.Breakouts(i).Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    If line.Breakouts(i).Id = check.IdDp Then matched = True
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                            End Select
                            If Not matched Then Exit For
                        End If
                    Next
                    If matched Then
                        With line
                            .CreditAmount = .CreditAmount + check.NetPay
                            Me._creditTotal = Me._creditTotal + check.NetPay
                            addNew = False
                        End With
                    End If
                End If
            Next
            If addNew And check.NetPay <> 0D Then
                line = New LedgerLine
                line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                line.SortCategory = 1
                line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay
                line.SortLevel = 3
                line.ItemId = 1
                line.Title2 = "Net Pay"
                line.ListPosition = 0
                line.Breakouts = New LedgerLine.BreakType(3) {}
                i = 0
                deptId = 1
                job1Id = 1
                job2Id = 1
                job3Id = 1
                For Each breakout In Me._rpBreakouts
                    line.Breakouts(i).IsActive = True
                    line.Breakouts(i).Breakout = breakout.Breakout
                    Select Case breakout.Breakout
                        Case RenbeTix.Support.cEnum.Breakout.Job
                            deptId = check.IdDp
                            line.Breakouts(i).Id = check.IdDp
                            line.Breakouts(i).Abbreviation = deptAbbreviation
                            line.Breakouts(i).Position = deptPosition
                        Case RenbeTix.Support.cEnum.Breakout.Job1
                            job1Id = job.Dimension1Id
                            line.Breakouts(i).Id = job.Dimension1Id
                            line.Breakouts(i).Abbreviation = job1Abbreviation
                            line.Breakouts(i).Position = job1Position
                        Case RenbeTix.Support.cEnum.Breakout.Job2
                            job2Id = job.Dimension2Id
                            line.Breakouts(i).Id = job.Dimension2Id
                            line.Breakouts(i).Abbreviation = job2Abbreviation
                            line.Breakouts(i).Position = job2Position
                        Case RenbeTix.Support.cEnum.Breakout.Job3
                            job3Id = job.Dimension3Id
                            line.Breakouts(i).Id = job.Dimension3Id
                            line.Breakouts(i).Abbreviation = job3Abbreviation
                            line.Breakouts(i).Position = job3Position
                    End Select
                    i = i + 1
                Next
                line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.NetPay, 1, deptId, job1Id, job2Id, job3Id)
                line.CreditAmount = check.NetPay
                line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                Me._creditTotal = Me._creditTotal + check.NetPay
                Me._lines.Add(line)
            End If
            ' Every deduction is credited in full whatever its payer, as in AddPayCheck.
            For Each deduction In check.DeductionItems
                addNew = True
                For Each line In Me._lines
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.RemittanceDed AndAlso line.ItemId = deduction.IdCoDed Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = check.IdDp Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .CreditAmount = .CreditAmount + deduction.Amount
                                Me._creditTotal = Me._creditTotal + deduction.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And deduction.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.RemittanceDed
                    line.SortLevel = 4
                    line.ItemId = deduction.IdCoDed
                    line.Title2 = deduction.Title
                    line.ListPosition = deduction.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    job1Id = 1
                    job2Id = 1
                    job3Id = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = check.IdDp
                                line.Breakouts(i).Id = check.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                job1Id = job.Dimension1Id
                                line.Breakouts(i).Id = job.Dimension1Id
                                line.Breakouts(i).Abbreviation = job1Abbreviation
                                line.Breakouts(i).Position = job1Position
                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                job2Id = job.Dimension2Id
                                line.Breakouts(i).Id = job.Dimension2Id
                                line.Breakouts(i).Abbreviation = job2Abbreviation
                                line.Breakouts(i).Position = job2Position
                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                job3Id = job.Dimension3Id
                                line.Breakouts(i).Id = job.Dimension3Id
                                line.Breakouts(i).Abbreviation = job3Abbreviation
                                line.Breakouts(i).Position = job3Position
                        End Select
                        i = i + 1
                    Next
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.RemittanceDed, deduction.IdCoDed, deptId, job1Id, job2Id, job3Id)
                    line.CreditAmount = deduction.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                    Me._creditTotal = Me._creditTotal + deduction.Amount
                    Me._lines.Add(line)
                End If
            Next
            ' Fringe credits come from the check-level incomes with bit 1024 set, posted in full
            ' to the one job.
            For Each income In check.IncAL
                If (CInt(income.ReportCode) And 1024) = 1024 Then
                    addNew = True
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount AndAlso line.ItemId = income.IdCoInc Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = check.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .CreditAmount = .CreditAmount + income.Amount
                                    Me._creditTotal = Me._creditTotal + income.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And income.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount
                        line.SortLevel = 5
                        line.ItemId = income.IdCoInc
                        line.Title2 = income.Title
                        line.ListPosition = income.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = check.IdDp
                                    line.Breakouts(i).Id = check.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.Dimension1Id
                                    line.Breakouts(i).Id = job.Dimension1Id
                                    line.Breakouts(i).Abbreviation = job1Abbreviation
                                    line.Breakouts(i).Position = job1Position
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.Dimension2Id
                                    line.Breakouts(i).Id = job.Dimension2Id
                                    line.Breakouts(i).Abbreviation = job2Abbreviation
                                    line.Breakouts(i).Position = job2Position
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.Dimension3Id
                                    line.Breakouts(i).Id = job.Dimension3Id
                                    line.Breakouts(i).Abbreviation = job3Abbreviation
                                    line.Breakouts(i).Position = job3Position
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.FringeAmount, income.IdCoInc, deptId, job1Id, job2Id, job3Id)
                        line.CreditAmount = income.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = Me._creditTotal + income.Amount
                        Me._lines.Add(line)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Splits a check over its job entries. Each job's share is its own income total divided by
        ''' the check's income total. Job incomes and fringe credits use the job's own amounts,
        ''' unscaled. Company deductions, net pay and remittance deductions are multiplied by the
        ''' share and rounded to the cent. Their per-job pieces can therefore add up to a few cents
        ''' more or less than the check amount. The rounding lines in BuildReport absorb that
        ''' difference against the addup totals.
        ''' </summary>
        Private Sub AddPayCheckMultiJob(ByVal check As PayCheck)
            Dim i As Integer
            Dim addNew As Boolean
            Dim matched As Boolean
            Dim ratio As Decimal
            Dim checkTotal As Decimal
            Dim jobTotal As Decimal
            Dim deptPosition As Integer
            Dim deptId As Integer
            Dim job1Id As Integer
            Dim job2Id As Integer
            Dim job3Id As Integer
            Dim jobIndex As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim line As LedgerLine
            Dim deduction As Deduction2
            ' income starts as Nothing and serves only to total the check-level incomes; the job
            ' passes read job incomes instead.
            Dim income As PayrollIncome = Nothing
            Dim job As PayrollJob
            Dim jobIncome As PayrollJobIncrement
            ' The department values are the same for every job of the check, so they are fetched
            ' once.
            Dim deptAbbreviation As String = JobRecord.GetAbbreviation(check.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            deptPosition = JobRecord.GetListPosition(check.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            ' checkTotal sums the check-level incomes, while jobTotal below sums each job's own
            ' incomes. If the job incomes do not add up to the check's incomes, the shares do not
            ' sum to 1. The scaled postings then fall short of, or exceed, the check's amounts.
            checkTotal = 0D
            For Each income In check.IncAL
                checkTotal = checkTotal + income.Amount
            Next
            ' Each pass of this loop posts one job's share of the whole check: incomes,
            ' deductions, net pay and fringe.
            For jobIndex = 0 To check.JobEntries.Count - 1
                ' Job entries are taken in list order. The order decides which job's lines are
                ' created first but not the amounts posted.
                job = check.JobEntries(jobIndex)
                jobTotal = 0D
                ' jobTotal is the sum of this job's own income amounts, the numerator of the
                ' share.
                For Each jobIncome In job.JbIncAL
                    jobTotal = jobTotal + jobIncome.Amount
                Next
                ' A check whose incomes total zero gets share 0 for every job, so every scaled
                ' amount posts as 0.00. Lines can still be created, because the nonzero test
                ' further down looks at the unscaled amount.
                If checkTotal = 0D Then
                    ratio = 0D
                Else
                    ' Example: a 1000.00 check with job incomes of 600.00 and 400.00 gives shares
                    ' 0.6 and 0.4. A 50.00 company deduction then posts 30.00 to the first job and
                    ' 20.00 to the second. The division is Decimal, so a share such as one third
                    ' is carried to 28 digits before the scaled amounts are rounded to the cent.
                    ratio = jobTotal / checkTotal
                End If
                ' Job incomes post their own amounts, so their debits are exact and only the
                ' scaled items below can drift.
                For Each jobIncome In job.JbIncAL
                    addNew = True
                    For Each line In Me._lines
                        ' Matching uses this job's dimension ids, so two job entries with the same
                        ' dimensions merge into the same lines.
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollAmount AndAlso line.ItemId = jobIncome.IdCoInc Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = check.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    ' Job incomes are debited unscaled; across all jobs they add
                                    ' up to the job income totals.
                                    .DebitAmount = .DebitAmount + jobIncome.Amount
                                    Me._debitTotal = Me._debitTotal + jobIncome.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And jobIncome.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollAmount
                        line.SortLevel = 1
                        line.ItemId = jobIncome.IdCoInc
                        line.Title2 = jobIncome.Title
                        line.ListPosition = jobIncome.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = check.IdDp
                                    line.Breakouts(i).Id = check.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.Dimension1Id
                                    line.Breakouts(i).Id = job.Dimension1Id
                                    ' Abbreviation and position are looked up for each new line,
                                    ' because the job changes from one pass to the next.
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.Dimension2Id
                                    line.Breakouts(i).Id = job.Dimension2Id
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.Dimension3Id
                                    line.Breakouts(i).Id = job.Dimension3Id
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.PayrollAmount, jobIncome.IdCoInc, deptId, job1Id, job2Id, job3Id)
                        line.DebitAmount = jobIncome.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                        Me._debitTotal = Me._debitTotal + jobIncome.Amount
                        Me._lines.Add(line)
                    End If
                Next
                ' Deductions and net pay are visited once per job, each time scaled by that job's
                ' share.
                For Each deduction In check.DeductionItems
                    addNew = True
                    ' Only company-paid deductions are debited, now at this job's share.
                    If deduction.Payer = RenbeTix.Support.cEnum.DedPayer.Company Then
                        For Each line In Me._lines
                            If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollDeduction AndAlso line.ItemId = deduction.IdCoDed Then
                                matched = False
                                For i = 0 To 3
                                    If line.Breakouts(i).IsActive Then
                                        matched = False
                                        Select Case line.Breakouts(i).Breakout
                                            Case RenbeTix.Support.cEnum.Breakout.Job
                                                If line.Breakouts(i).Id = check.IdDp Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                                If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                                If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                                If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                        End Select
                                        If Not matched Then Exit For
                                    End If
                                Next
                                If matched Then
                                    With line
                                        ' The line amount and the running total each call Round on
                                        ' the same expression. The two expressions must stay
                                        ' identical, or the totals row stops equalling the sum of
                                        ' the lines it covers.
                                        .DebitAmount = .DebitAmount + RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                        Me._debitTotal = Me._debitTotal + RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                        addNew = False
                                    End With
                                End If
                            End If
                        Next
                        ' This tests the unscaled deduction amount. A share that rounds to 0.00
                        ' still creates a line, which prints with blank debit and credit cells.
                        If addNew And deduction.Amount <> 0D Then
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                            line.SortCategory = 1
                            line.Family = RenbeTix.Support.cEnum.ExFamily.PayrollDeduction
                            line.SortLevel = 2
                            line.ItemId = deduction.IdCoDed
                            line.Title2 = deduction.Title
                            line.ListPosition = deduction.ListPosition
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            deptId = 1
                            job1Id = 1
                            job2Id = 1
                            job3Id = 1
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                Select Case breakout.Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        deptId = check.IdDp
                                        line.Breakouts(i).Id = check.IdDp
                                        line.Breakouts(i).Abbreviation = deptAbbreviation
                                        line.Breakouts(i).Position = deptPosition
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        job1Id = job.Dimension1Id
                                        line.Breakouts(i).Id = job.Dimension1Id
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        job2Id = job.Dimension2Id
                                        line.Breakouts(i).Id = job.Dimension2Id
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        job3Id = job.Dimension3Id
                                        line.Breakouts(i).Id = job.Dimension3Id
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                End Select
                                i = i + 1
                            Next
                            line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.PayrollDeduction, deduction.IdCoDed, deptId, job1Id, job2Id, job3Id)
                            ' The new line's debit and the running total use the same rounded
                            ' expression, matching the merge branch above.
                            line.DebitAmount = RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                            Me._debitTotal = Me._debitTotal + RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                            Me._lines.Add(line)
                        End If
                    End If
                Next
                ' Net pay is searched and posted once per job pass, scaled by that job's share.
                addNew = True
                For Each line In Me._lines
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = check.IdDp Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                ' Net pay is scaled by the same share as the deductions. Example:
                                ' 700.00 net pay at share 0.6 credits 420.00.
                                .CreditAmount = .CreditAmount + RenbeTix.Support.cGen.Round(check.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(check.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And check.NetPay <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                    line.SortCategory = 1
                    line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay
                    line.SortLevel = 3
                    line.ItemId = 1
                    line.Title2 = "Net Pay"
                    line.ListPosition = 0
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    job1Id = 1
                    job2Id = 1
                    job3Id = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = check.IdDp
                                line.Breakouts(i).Id = check.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                job1Id = job.Dimension1Id
                                line.Breakouts(i).Id = job.Dimension1Id
                                line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                job2Id = job.Dimension2Id
                                line.Breakouts(i).Id = job.Dimension2Id
                                line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                job3Id = job.Dimension3Id
                                line.Breakouts(i).Id = job.Dimension3Id
                                line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                        End Select
                        i = i + 1
                    Next
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.NetPay, 1, deptId, job1Id, job2Id, job3Id)
                    ' Example: 850.00 net pay at shares 0.6 and 0.4 credits 510.00 and 340.00,
                    ' which add back to 850.00.
                    line.CreditAmount = RenbeTix.Support.cGen.Round(check.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                    Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(check.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                    Me._lines.Add(line)
                End If
                ' Every deduction, whatever its payer, is credited at this job's share.
                For Each deduction In check.DeductionItems
                    addNew = True
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.RemittanceDed AndAlso line.ItemId = deduction.IdCoDed Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = check.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    ' Example: a 12.35 deduction at shares 0.6 and 0.4 credits
                                    ' 7.41 and 4.94, which add up to 12.35 with no drift.
                                    .CreditAmount = .CreditAmount + RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                    Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And deduction.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                        line.SortCategory = 1
                        line.Family = RenbeTix.Support.cEnum.ExFamily.RemittanceDed
                        line.SortLevel = 4
                        line.ItemId = deduction.IdCoDed
                        line.Title2 = deduction.Title
                        line.ListPosition = deduction.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = check.IdDp
                                    line.Breakouts(i).Id = check.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.Dimension1Id
                                    line.Breakouts(i).Id = job.Dimension1Id
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.Dimension2Id
                                    line.Breakouts(i).Id = job.Dimension2Id
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.Dimension3Id
                                    line.Breakouts(i).Id = job.Dimension3Id
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.RemittanceDed, deduction.IdCoDed, deptId, job1Id, job2Id, job3Id)
                        line.CreditAmount = RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(deduction.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                        Me._lines.Add(line)
                    End If
                Next
                ' Fringe credits use the job's own income amounts, unscaled, like the income
                ' debits above.
                For Each jobIncome In job.JbIncAL
                    If (CInt(jobIncome.ReportCode) And 1024) = 1024 Then
                        addNew = True
                        For Each line In Me._lines
                            If line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount AndAlso line.ItemId = jobIncome.IdCoInc Then
                                matched = False
                                For i = 0 To 3
                                    If line.Breakouts(i).IsActive Then
                                        matched = False
                                        Select Case line.Breakouts(i).Breakout
                                            Case RenbeTix.Support.cEnum.Breakout.Job
                                                If line.Breakouts(i).Id = check.IdDp Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                                If line.Breakouts(i).Id = job.Dimension1Id Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                                If line.Breakouts(i).Id = job.Dimension2Id Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                                If line.Breakouts(i).Id = job.Dimension3Id Then matched = True
                                        End Select
                                        If Not matched Then Exit For
                                    End If
                                Next
                                If matched Then
                                    With line
                                        .CreditAmount = .CreditAmount + jobIncome.Amount
                                        Me._creditTotal = Me._creditTotal + jobIncome.Amount
                                        addNew = False
                                    End With
                                End If
                            End If
                        Next
                        If addNew And jobIncome.Amount <> 0D Then
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport
                            line.SortCategory = 1
                            line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount
                            line.SortLevel = 5
                            line.ItemId = jobIncome.IdCoInc
                            line.Title2 = jobIncome.Title
                            line.ListPosition = jobIncome.ListPosition
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            deptId = 1
                            job1Id = 1
                            job2Id = 1
                            job3Id = 1
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                Select Case breakout.Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        deptId = check.IdDp
                                        line.Breakouts(i).Id = check.IdDp
                                        line.Breakouts(i).Abbreviation = deptAbbreviation
                                        line.Breakouts(i).Position = deptPosition
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        job1Id = job.Dimension1Id
                                        line.Breakouts(i).Id = job.Dimension1Id
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension1Id, RenbeTix.Support.cEnum.JobType.Cost)
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        job2Id = job.Dimension2Id
                                        line.Breakouts(i).Id = job.Dimension2Id
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension2Id, RenbeTix.Support.cEnum.JobType.Cat)
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        job3Id = job.Dimension3Id
                                        line.Breakouts(i).Id = job.Dimension3Id
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.Dimension3Id, RenbeTix.Support.cEnum.JobType.Sch)
                                End Select
                                i = i + 1
                            Next
                            line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.CheckRegisterReport, RenbeTix.Support.cEnum.ExFamily.FringeAmount, jobIncome.IdCoInc, deptId, job1Id, job2Id, job3Id)
                            line.CreditAmount = jobIncome.Amount
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                            Me._creditTotal = Me._creditTotal + jobIncome.Amount
                            Me._lines.Add(line)
                        End If
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Posts one Form 1099 pay record without job detail. Debits are each component
        ''' (Form1099Amount). Credits are net pay, each tax (Form1099Deduction), and components
        ''' whose ReportCode has bit 1024 set (FringeAmount). Only the Job breakout takes a value,
        ''' the record's IdDp.
        ''' </summary>
        Private Sub AddPayRecord(ByVal payRec As PayRecord)
            Dim i As Integer
            Dim addNew As Boolean
            Dim matched As Boolean
            Dim deptPosition As Integer
            Dim deptId As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim line As LedgerLine
            Dim component As PayrollItem
            Dim tax As TaxLine2
            ' The department abbreviation and position are fetched once and reused by every new
            ' line of this record.
            Dim deptAbbreviation As String = JobRecord.GetAbbreviation(payRec.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            deptPosition = JobRecord.GetListPosition(payRec.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            ' Example: a record with one 600.00 component, 60.00 of taxes and net pay of 540.00
            ' debits 600.00 and credits 540.00 plus 60.00, so the two sides match.
            For Each component In payRec.Components
                addNew = True
                For Each line In Me._lines
                    ' The search is limited to Form1099Report lines, so a payroll income line with
                    ' the same numeric id never absorbs a component.
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Amount AndAlso line.ItemId = component.IdCoCmp Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                    Case Else
                                        If line.Breakouts(i).Id = 1 Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .DebitAmount = .DebitAmount + component.Amount
                                Me._debitTotal = Me._debitTotal + component.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And component.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Amount
                    ' SortLevel 1 groups the component debits after the Form 1099 header.
                    line.SortLevel = 1
                    line.ItemId = component.IdCoCmp
                    line.Title2 = component.Title
                    line.ListPosition = component.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = payRec.IdDp
                                line.Breakouts(i).Id = payRec.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case Else
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = "<None>"
                                line.Breakouts(i).Position = 0
                        End Select
                        i = i + 1
                    Next
                    ' FindAccount uses the Form1099Report category and the component id, with only
                    ' the department varying.
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.Form1099Amount, component.IdCoCmp, deptId, 1, 1, 1)
                    line.DebitAmount = component.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                    Me._debitTotal = Me._debitTotal + component.Amount
                    Me._lines.Add(line)
                End If
            Next
            ' This net pay line is kept apart from payroll net pay because Category2 differs, even
            ' though the family is the same.
            addNew = True
            For Each line In Me._lines
                If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay Then
                    matched = False
                    For i = 0 To 3
                        If line.Breakouts(i).IsActive Then
                            matched = False
                            Select Case line.Breakouts(i).Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                Case Else
                                    If line.Breakouts(i).Id = 1 Then matched = True
                            End Select
                            If Not matched Then Exit For
                        End If
                    Next
                    If matched Then
                        With line
                            .CreditAmount = .CreditAmount + payRec.NetPay
                            Me._creditTotal = Me._creditTotal + payRec.NetPay
                            addNew = False
                        End With
                    End If
                End If
            Next
            If addNew And payRec.NetPay <> 0D Then
                line = New LedgerLine
                line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                line.SortCategory = 4
                line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay
                ' SortLevel 3 and ListPosition 0 place net pay after the component debits, as in
                ' the payroll section.
                line.SortLevel = 3
                line.ItemId = 1
                line.Title2 = "Net Pay"
                line.ListPosition = 0
                line.Breakouts = New LedgerLine.BreakType(3) {}
                i = 0
                deptId = 1
                For Each breakout In Me._rpBreakouts
                    line.Breakouts(i).IsActive = True
                    line.Breakouts(i).Breakout = breakout.Breakout
                    Select Case breakout.Breakout
                        Case RenbeTix.Support.cEnum.Breakout.Job
                            deptId = payRec.IdDp
                            line.Breakouts(i).Id = payRec.IdDp
                            line.Breakouts(i).Abbreviation = deptAbbreviation
                            line.Breakouts(i).Position = deptPosition
                        Case Else
                            line.Breakouts(i).Id = 1
                            line.Breakouts(i).Abbreviation = "<None>"
                            line.Breakouts(i).Position = 0
                    End Select
                    i = i + 1
                Next
                line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.NetPay, 1, deptId, 1, 1, 1)
                line.CreditAmount = payRec.NetPay
                line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                Me._creditTotal = Me._creditTotal + payRec.NetPay
                Me._lines.Add(line)
            End If
            ' Taxes post as credits only and are not part of the section's target total. The
            ' credit rounding line reconciles the credits to that target.
            For Each tax In payRec.Taxes
                addNew = True
                For Each line In Me._lines
                    ' Form1099Deduction lines are keyed by tax id within the Form 1099 category.
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Deduction AndAlso line.ItemId = tax.IdCoTax Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                    Case Else
                                        If line.Breakouts(i).Id = 1 Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .CreditAmount = .CreditAmount + tax.Amount
                                Me._creditTotal = Me._creditTotal + tax.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And tax.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Deduction
                    ' SortLevel 4 places the tax credits after net pay.
                    line.SortLevel = 4
                    line.ItemId = tax.IdCoTax
                    line.Title2 = tax.Title
                    line.ListPosition = tax.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = payRec.IdDp
                                line.Breakouts(i).Id = payRec.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case Else
                                line.Breakouts(i).Id = 1
                                line.Breakouts(i).Abbreviation = "<None>"
                                line.Breakouts(i).Position = 0
                        End Select
                        i = i + 1
                    Next
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.Form1099Deduction, tax.IdCoTax, deptId, 1, 1, 1)
                    line.CreditAmount = tax.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                    Me._creditTotal = Me._creditTotal + tax.Amount
                    Me._lines.Add(line)
                End If
            Next
            ' Components with bit 1024 set are credited again here. Their full amount was already
            ' debited in the first loop.
            For Each component In payRec.Components
                If (CInt(component.ReportCode) And 1024) = 1024 Then
                    addNew = True
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount AndAlso line.ItemId = component.IdCoCmp Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                        Case Else
                                            If line.Breakouts(i).Id = 1 Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .CreditAmount = .CreditAmount + component.Amount
                                    Me._creditTotal = Me._creditTotal + component.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And component.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                        line.SortCategory = 4
                        line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount
                        ' SortLevel 5 makes these fringe credits the last detail block of the
                        ' section.
                        line.SortLevel = 5
                        line.ItemId = component.IdCoCmp
                        line.Title2 = component.Title
                        line.ListPosition = component.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = payRec.IdDp
                                    line.Breakouts(i).Id = payRec.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case Else
                                    line.Breakouts(i).Id = 1
                                    line.Breakouts(i).Abbreviation = "<None>"
                                    line.Breakouts(i).Position = 0
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.FringeAmount, component.IdCoCmp, deptId, 1, 1, 1)
                        line.CreditAmount = component.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = Me._creditTotal + component.Amount
                        Me._lines.Add(line)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Handles a record with exactly one job. Jobs(0) supplies IdJ1, IdJ2 and IdJ3 for the job
        ''' breakouts. Amounts come unsplit from the record-level components and taxes. BuildReport
        ''' calls this only when Jobs.Count is 1.
        ''' </summary>
        Private Sub AddPayRecordSingleJob(ByVal payRec As PayRecord)
            Dim i As Integer
            Dim addNew As Boolean
            Dim matched As Boolean
            Dim deptPosition As Integer
            Dim deptId As Integer
            Dim job1Id As Integer
            Dim job2Id As Integer
            Dim job3Id As Integer
            Dim job1Position As Integer
            Dim job2Position As Integer
            Dim job3Position As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim line As LedgerLine
            Dim component As PayrollItem
            ' Jobs(0) is the only job. The amounts still come from payRec.Components and
            ' payRec.Taxes, not from the job.
            Dim job As PayJob = payRec.Jobs(0)
            Dim tax As TaxLine2
            Dim deptAbbreviation As String = JobRecord.GetAbbreviation(payRec.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            deptPosition = JobRecord.GetListPosition(payRec.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            ' Abbreviations and positions for all three dimensions are fetched once per record,
            ' even for dimensions that are not broken out.
            Dim job1Abbreviation As String = JobRecord.GetAbbreviation(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
            job1Position = JobRecord.GetListPosition(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
            Dim job2Abbreviation As String = JobRecord.GetAbbreviation(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
            job2Position = JobRecord.GetListPosition(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
            Dim job3Abbreviation As String = JobRecord.GetAbbreviation(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
            job3Position = JobRecord.GetListPosition(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
            For Each component In payRec.Components
                addNew = True
                For Each line In Me._lines
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Amount AndAlso line.ItemId = component.IdCoCmp Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        ' Job1 to Job3 compare against the job's IdJ1, IdJ2 and
                                        ' IdJ3.
                                        If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .DebitAmount = .DebitAmount + component.Amount
                                Me._debitTotal = Me._debitTotal + component.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And component.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Amount
                    line.SortLevel = 1
                    line.ItemId = component.IdCoCmp
                    line.Title2 = component.Title
                    line.ListPosition = component.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    job1Id = 1
                    job2Id = 1
                    job3Id = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = payRec.IdDp
                                line.Breakouts(i).Id = payRec.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                job1Id = job.IdJ1
                                line.Breakouts(i).Id = job.IdJ1
                                line.Breakouts(i).Abbreviation = job1Abbreviation
                                line.Breakouts(i).Position = job1Position
                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                job2Id = job.IdJ2
                                line.Breakouts(i).Id = job.IdJ2
                                line.Breakouts(i).Abbreviation = job2Abbreviation
                                line.Breakouts(i).Position = job2Position
                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                job3Id = job.IdJ3
                                line.Breakouts(i).Id = job.IdJ3
                                line.Breakouts(i).Abbreviation = job3Abbreviation
                                line.Breakouts(i).Position = job3Position
                        End Select
                        i = i + 1
                    Next
                    ' All four ids reach FindAccount, so the account can vary with the department
                    ' and each configured job dimension.
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.Form1099Amount, component.IdCoCmp, deptId, job1Id, job2Id, job3Id)
                    line.DebitAmount = component.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                    Me._debitTotal = Me._debitTotal + component.Amount
                    Me._lines.Add(line)
                End If
            Next
            addNew = True
            For Each line In Me._lines
                If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay Then
                    matched = False
                    For i = 0 To 3
                        If line.Breakouts(i).IsActive Then
                            matched = False
                            Select Case line.Breakouts(i).Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                            End Select
                            If Not matched Then Exit For
                        End If
                    Next
                    If matched Then
                        With line
                            .CreditAmount = .CreditAmount + payRec.NetPay
                            Me._creditTotal = Me._creditTotal + payRec.NetPay
                            addNew = False
                        End With
                    End If
                End If
            Next
            If addNew And payRec.NetPay <> 0D Then
                line = New LedgerLine
                line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                line.SortCategory = 4
                line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay
                line.SortLevel = 3
                line.ItemId = 1
                line.Title2 = "Net Pay"
                line.ListPosition = 0
                line.Breakouts = New LedgerLine.BreakType(3) {}
                i = 0
                deptId = 1
                job1Id = 1
                job2Id = 1
                job3Id = 1
                For Each breakout In Me._rpBreakouts
                    line.Breakouts(i).IsActive = True
                    line.Breakouts(i).Breakout = breakout.Breakout
                    Select Case breakout.Breakout
                        Case RenbeTix.Support.cEnum.Breakout.Job
                            deptId = payRec.IdDp
                            line.Breakouts(i).Id = payRec.IdDp
                            line.Breakouts(i).Abbreviation = deptAbbreviation
                            line.Breakouts(i).Position = deptPosition
                        Case RenbeTix.Support.cEnum.Breakout.Job1
                            job1Id = job.IdJ1
                            line.Breakouts(i).Id = job.IdJ1
                            line.Breakouts(i).Abbreviation = job1Abbreviation
                            line.Breakouts(i).Position = job1Position
                        Case RenbeTix.Support.cEnum.Breakout.Job2
                            job2Id = job.IdJ2
                            line.Breakouts(i).Id = job.IdJ2
                            line.Breakouts(i).Abbreviation = job2Abbreviation
                            line.Breakouts(i).Position = job2Position
                        Case RenbeTix.Support.cEnum.Breakout.Job3
                            job3Id = job.IdJ3
                            line.Breakouts(i).Id = job.IdJ3
                            line.Breakouts(i).Abbreviation = job3Abbreviation
                            line.Breakouts(i).Position = job3Position
                    End Select
                    i = i + 1
                Next
                line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.NetPay, 1, deptId, job1Id, job2Id, job3Id)
                line.CreditAmount = payRec.NetPay
                line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                Me._creditTotal = Me._creditTotal + payRec.NetPay
                Me._lines.Add(line)
            End If
            ' Taxes post unsplit to the one job's lines.
            For Each tax In payRec.Taxes
                addNew = True
                For Each line In Me._lines
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Deduction AndAlso line.ItemId = tax.IdCoTax Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                .CreditAmount = .CreditAmount + tax.Amount
                                Me._creditTotal = Me._creditTotal + tax.Amount
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And tax.Amount <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Deduction
                    line.SortLevel = 4
                    line.ItemId = tax.IdCoTax
                    line.Title2 = tax.Title
                    line.ListPosition = tax.ListPosition
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    job1Id = 1
                    job2Id = 1
                    job3Id = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = payRec.IdDp
                                line.Breakouts(i).Id = payRec.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                job1Id = job.IdJ1
                                line.Breakouts(i).Id = job.IdJ1
                                line.Breakouts(i).Abbreviation = job1Abbreviation
                                line.Breakouts(i).Position = job1Position
                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                job2Id = job.IdJ2
                                line.Breakouts(i).Id = job.IdJ2
                                line.Breakouts(i).Abbreviation = job2Abbreviation
                                line.Breakouts(i).Position = job2Position
                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                job3Id = job.IdJ3
                                line.Breakouts(i).Id = job.IdJ3
                                line.Breakouts(i).Abbreviation = job3Abbreviation
                                line.Breakouts(i).Position = job3Position
                        End Select
                        i = i + 1
                    Next
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.Form1099Deduction, tax.IdCoTax, deptId, job1Id, job2Id, job3Id)
                    line.CreditAmount = tax.Amount
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                    Me._creditTotal = Me._creditTotal + tax.Amount
                    Me._lines.Add(line)
                End If
            Next
            For Each component In payRec.Components
                If (CInt(component.ReportCode) And 1024) = 1024 Then
                    addNew = True
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount AndAlso line.ItemId = component.IdCoCmp Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .CreditAmount = .CreditAmount + component.Amount
                                    Me._creditTotal = Me._creditTotal + component.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And component.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                        line.SortCategory = 4
                        line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount
                        line.SortLevel = 5
                        line.ItemId = component.IdCoCmp
                        line.Title2 = component.Title
                        line.ListPosition = component.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = payRec.IdDp
                                    line.Breakouts(i).Id = payRec.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.IdJ1
                                    line.Breakouts(i).Id = job.IdJ1
                                    line.Breakouts(i).Abbreviation = job1Abbreviation
                                    line.Breakouts(i).Position = job1Position
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.IdJ2
                                    line.Breakouts(i).Id = job.IdJ2
                                    line.Breakouts(i).Abbreviation = job2Abbreviation
                                    line.Breakouts(i).Position = job2Position
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.IdJ3
                                    line.Breakouts(i).Id = job.IdJ3
                                    line.Breakouts(i).Abbreviation = job3Abbreviation
                                    line.Breakouts(i).Position = job3Position
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.FringeAmount, component.IdCoCmp, deptId, job1Id, job2Id, job3Id)
                        line.CreditAmount = component.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = Me._creditTotal + component.Amount
                        Me._lines.Add(line)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Splits a Form 1099 record over its jobs. Each share is the job's component total divided
        ''' by the record's component total. Components and fringe credits use the job's own
        ''' amounts. Net pay and taxes are scaled by the share and rounded to the cent.
        ''' </summary>
        Private Sub AddPayRecordMultiJob(ByVal payRec As PayRecord)
            Dim i As Integer
            Dim addNew As Boolean
            Dim matched As Boolean
            Dim ratio As Decimal
            Dim recordTotal As Decimal
            Dim jobTotal As Decimal
            Dim deptPosition As Integer
            Dim deptId As Integer
            Dim job1Id As Integer
            Dim job2Id As Integer
            Dim job3Id As Integer
            Dim jobIndex As Integer
            Dim breakout As RenbeTix.clsRpBreakout
            Dim line As LedgerLine
            ' component starts as Nothing and serves only to total the record-level components.
            Dim component As PayrollItem = Nothing
            Dim job As PayJob
            Dim jobComponent As PayJobComponent
            Dim tax As TaxLine2
            Dim deptAbbreviation As String = JobRecord.GetAbbreviation(payRec.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            deptPosition = JobRecord.GetListPosition(payRec.IdDp, RenbeTix.Support.cEnum.JobType.Dept)
            ' recordTotal sums the record-level components, and jobTotal sums each job's
            ' components. The shares sum to 1 only when the job components add up to the record's.
            recordTotal = 0D
            For Each component In payRec.Components
                recordTotal = recordTotal + component.Amount
            Next
            ' Each job pass posts that job's components, its share of net pay and taxes, and its
            ' fringe credits.
            For jobIndex = 0 To payRec.Jobs.Count - 1
                job = payRec.Jobs(jobIndex)
                jobTotal = 0D
                ' jobTotal is the sum of this job's own component amounts, the numerator of its
                ' share.
                For Each jobComponent In job.JbCmpAL
                    jobTotal = jobTotal + jobComponent.Amount
                Next
                ' A record with zero component total gets share 0 for every job, so net pay and
                ' taxes post as 0.00 for every job.
                If recordTotal = 0D Then
                    ratio = 0D
                Else
                    ' Example: job components of 300.00 and 200.00 on a 500.00 record give shares
                    ' 0.6 and 0.4.
                    ratio = jobTotal / recordTotal
                End If
                For Each jobComponent In job.JbCmpAL
                    addNew = True
                    For Each line In Me._lines
                        ' Matching uses this job's IdJ1 to IdJ3, so two jobs with the same
                        ' dimensions merge into the same lines.
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Amount AndAlso line.ItemId = jobComponent.IdCoCmp Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    ' Components are debited unscaled, so the Form 1099 debits
                                    ' equal the job component totals.
                                    .DebitAmount = .DebitAmount + jobComponent.Amount
                                    Me._debitTotal = Me._debitTotal + jobComponent.Amount
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    If addNew And jobComponent.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                        line.SortCategory = 4
                        line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Amount
                        line.SortLevel = 1
                        line.ItemId = jobComponent.IdCoCmp
                        line.Title2 = jobComponent.Title
                        line.ListPosition = jobComponent.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = payRec.IdDp
                                    line.Breakouts(i).Id = payRec.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.IdJ1
                                    line.Breakouts(i).Id = job.IdJ1
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.IdJ2
                                    line.Breakouts(i).Id = job.IdJ2
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.IdJ3
                                    line.Breakouts(i).Id = job.IdJ3
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.Form1099Amount, jobComponent.IdCoCmp, deptId, job1Id, job2Id, job3Id)
                        line.DebitAmount = jobComponent.Amount
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Debit
                        Me._debitTotal = Me._debitTotal + jobComponent.Amount
                        Me._lines.Add(line)
                    End If
                Next
                ' Net pay is searched once per job pass and scaled by that job's share.
                addNew = True
                For Each line In Me._lines
                    If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay Then
                        matched = False
                        For i = 0 To 3
                            If line.Breakouts(i).IsActive Then
                                matched = False
                                Select Case line.Breakouts(i).Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                End Select
                                If Not matched Then Exit For
                            End If
                        Next
                        If matched Then
                            With line
                                ' Example: 450.00 net pay at share 0.4 credits 180.00 to this
                                ' job's net pay line.
                                .CreditAmount = .CreditAmount + RenbeTix.Support.cGen.Round(payRec.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(payRec.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                addNew = False
                            End With
                        End If
                    End If
                Next
                If addNew And payRec.NetPay <> 0D Then
                    line = New LedgerLine
                    line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                    line.SortCategory = 4
                    line.Family = RenbeTix.Support.cEnum.ExFamily.NetPay
                    line.SortLevel = 3
                    line.ItemId = 1
                    line.Title2 = "Net Pay"
                    line.ListPosition = 0
                    line.Breakouts = New LedgerLine.BreakType(3) {}
                    i = 0
                    deptId = 1
                    job1Id = 1
                    job2Id = 1
                    job3Id = 1
                    For Each breakout In Me._rpBreakouts
                        line.Breakouts(i).IsActive = True
                        line.Breakouts(i).Breakout = breakout.Breakout
                        Select Case breakout.Breakout
                            Case RenbeTix.Support.cEnum.Breakout.Job
                                deptId = payRec.IdDp
                                line.Breakouts(i).Id = payRec.IdDp
                                line.Breakouts(i).Abbreviation = deptAbbreviation
                                line.Breakouts(i).Position = deptPosition
                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                job1Id = job.IdJ1
                                line.Breakouts(i).Id = job.IdJ1
                                line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                job2Id = job.IdJ2
                                line.Breakouts(i).Id = job.IdJ2
                                line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                job3Id = job.IdJ3
                                line.Breakouts(i).Id = job.IdJ3
                                line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                                line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                        End Select
                        i = i + 1
                    Next
                    line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.NetPay, 1, deptId, job1Id, job2Id, job3Id)
                    line.CreditAmount = RenbeTix.Support.cGen.Round(payRec.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                    line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                    Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(payRec.NetPay * ratio, RenbeTix.Support.cEnum.Round.Cent)
                    Me._lines.Add(line)
                End If
                ' Taxes are visited once per job and scaled by that job's share. Example: a 12.50
                ' tax on shares 0.5 and 0.5 posts 6.25 twice.
                For Each tax In payRec.Taxes
                    addNew = True
                    For Each line In Me._lines
                        If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Deduction AndAlso line.ItemId = tax.IdCoTax Then
                            matched = False
                            For i = 0 To 3
                                If line.Breakouts(i).IsActive Then
                                    matched = False
                                    Select Case line.Breakouts(i).Breakout
                                        Case RenbeTix.Support.cEnum.Breakout.Job
                                            If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job1
                                            If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job2
                                            If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                        Case RenbeTix.Support.cEnum.Breakout.Job3
                                            If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                    End Select
                                    If Not matched Then Exit For
                                End If
                            Next
                            If matched Then
                                With line
                                    .CreditAmount = .CreditAmount + RenbeTix.Support.cGen.Round(tax.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                    Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(tax.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                                    addNew = False
                                End With
                            End If
                        End If
                    Next
                    ' This tests the unscaled tax amount, so a share that rounds to 0.00 still
                    ' creates a line.
                    If addNew And tax.Amount <> 0D Then
                        line = New LedgerLine
                        line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                        line.SortCategory = 4
                        line.Family = RenbeTix.Support.cEnum.ExFamily.Form1099Deduction
                        line.SortLevel = 4
                        line.ItemId = tax.IdCoTax
                        line.Title2 = tax.Title
                        line.ListPosition = tax.ListPosition
                        line.Breakouts = New LedgerLine.BreakType(3) {}
                        i = 0
                        deptId = 1
                        job1Id = 1
                        job2Id = 1
                        job3Id = 1
                        For Each breakout In Me._rpBreakouts
                            line.Breakouts(i).IsActive = True
                            line.Breakouts(i).Breakout = breakout.Breakout
                            Select Case breakout.Breakout
                                Case RenbeTix.Support.cEnum.Breakout.Job
                                    deptId = payRec.IdDp
                                    line.Breakouts(i).Id = payRec.IdDp
                                    line.Breakouts(i).Abbreviation = deptAbbreviation
                                    line.Breakouts(i).Position = deptPosition
                                Case RenbeTix.Support.cEnum.Breakout.Job1
                                    job1Id = job.IdJ1
                                    line.Breakouts(i).Id = job.IdJ1
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                Case RenbeTix.Support.cEnum.Breakout.Job2
                                    job2Id = job.IdJ2
                                    line.Breakouts(i).Id = job.IdJ2
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                Case RenbeTix.Support.cEnum.Breakout.Job3
                                    job3Id = job.IdJ3
                                    line.Breakouts(i).Id = job.IdJ3
                                    line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                                    line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                            End Select
                            i = i + 1
                        Next
                        line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.Form1099Deduction, tax.IdCoTax, deptId, job1Id, job2Id, job3Id)
                        line.CreditAmount = RenbeTix.Support.cGen.Round(tax.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                        line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                        Me._creditTotal = Me._creditTotal + RenbeTix.Support.cGen.Round(tax.Amount * ratio, RenbeTix.Support.cEnum.Round.Cent)
                        Me._lines.Add(line)
                    End If
                Next
                ' Fringe credits use the job's own component amounts, unscaled, like the component
                ' debits above.
                For Each jobComponent In job.JbCmpAL
                    If (CInt(jobComponent.ReportCode) And 1024) = 1024 Then
                        addNew = True
                        For Each line In Me._lines
                            If line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report AndAlso line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount AndAlso line.ItemId = jobComponent.IdCoCmp Then
                                matched = False
                                For i = 0 To 3
                                    If line.Breakouts(i).IsActive Then
                                        matched = False
                                        Select Case line.Breakouts(i).Breakout
                                            Case RenbeTix.Support.cEnum.Breakout.Job
                                                If line.Breakouts(i).Id = payRec.IdDp Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job1
                                                If line.Breakouts(i).Id = job.IdJ1 Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job2
                                                If line.Breakouts(i).Id = job.IdJ2 Then matched = True
                                            Case RenbeTix.Support.cEnum.Breakout.Job3
                                                If line.Breakouts(i).Id = job.IdJ3 Then matched = True
                                        End Select
                                        If Not matched Then Exit For
                                    End If
                                Next
                                If matched Then
                                    With line
                                        .CreditAmount = .CreditAmount + jobComponent.Amount
                                        Me._creditTotal = Me._creditTotal + jobComponent.Amount
                                        addNew = False
                                    End With
                                End If
                            End If
                        Next
                        If addNew And jobComponent.Amount <> 0D Then
                            line = New LedgerLine
                            line.Category2 = RenbeTix.Support.cEnum.ExCategory.Form1099Report
                            line.SortCategory = 4
                            line.Family = RenbeTix.Support.cEnum.ExFamily.FringeAmount
                            line.SortLevel = 5
                            line.ItemId = jobComponent.IdCoCmp
                            line.Title2 = jobComponent.Title
                            line.ListPosition = jobComponent.ListPosition
                            line.Breakouts = New LedgerLine.BreakType(3) {}
                            i = 0
                            deptId = 1
                            job1Id = 1
                            job2Id = 1
                            job3Id = 1
                            For Each breakout In Me._rpBreakouts
                                line.Breakouts(i).IsActive = True
                                line.Breakouts(i).Breakout = breakout.Breakout
                                Select Case breakout.Breakout
                                    Case RenbeTix.Support.cEnum.Breakout.Job
                                        deptId = payRec.IdDp
                                        line.Breakouts(i).Id = payRec.IdDp
                                        line.Breakouts(i).Abbreviation = deptAbbreviation
                                        line.Breakouts(i).Position = deptPosition
                                    Case RenbeTix.Support.cEnum.Breakout.Job1
                                        job1Id = job.IdJ1
                                        line.Breakouts(i).Id = job.IdJ1
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ1, RenbeTix.Support.cEnum.JobType.Cost)
                                    Case RenbeTix.Support.cEnum.Breakout.Job2
                                        job2Id = job.IdJ2
                                        line.Breakouts(i).Id = job.IdJ2
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ2, RenbeTix.Support.cEnum.JobType.Cat)
                                    Case RenbeTix.Support.cEnum.Breakout.Job3
                                        job3Id = job.IdJ3
                                        line.Breakouts(i).Id = job.IdJ3
                                        line.Breakouts(i).Abbreviation = JobRecord.GetAbbreviation(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                                        line.Breakouts(i).Position = JobRecord.GetListPosition(job.IdJ3, RenbeTix.Support.cEnum.JobType.Sch)
                                End Select
                                i = i + 1
                            Next
                            line.Account = RenbeTix.clsExAccount.FindAccount(RenbeTix.Support.cEnum.ExIdentifier.Payroll, RenbeTix.Support.cEnum.ExCategory.Form1099Report, RenbeTix.Support.cEnum.ExFamily.FringeAmount, jobComponent.IdCoCmp, deptId, job1Id, job2Id, job3Id)
                            line.CreditAmount = jobComponent.Amount
                            line.DebitOrCredit = RenbeTix.Support.cEnum.DebitOrCredit.Credit
                            Me._creditTotal = Me._creditTotal + jobComponent.Amount
                            Me._lines.Add(line)
                        End If
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Writes the built report lines as a delimited text file, using the report's file
        ''' settings. It reads the Line elements from RpXML, so columns and order follow the last
        ''' build. Paging plays no part in the file.
        ''' </summary>
        Protected Sub CreateFile() Handles bf_File.ClickCreateFile
            Dim breakout As RenbeTix.clsRpBreakout
            ' File settings are looked up by the report identifier set in the constructor.
            Dim fileSettings As RenbeTix.cRpFile = New RenbeTix.cRpFile(Me.Identifier2)
            Dim writer As IO.StreamWriter
            Dim delimiter As String
            Dim quote As String
            ' With quoting on, every field, empty ones included, is wrapped in double quotes.
            If fileSettings.OptionQuotes Then
                quote = """"
            Else
                quote = ""
            End If
            Select Case fileSettings.Delimiter
                Case RenbeTix.Support.cEnum.RpDelimiter.Tab
                    delimiter = vbTab
                Case RenbeTix.Support.cEnum.RpDelimiter.Comma
                    delimiter = ","
                Case RenbeTix.Support.cEnum.RpDelimiter.Semicolon
                    delimiter = ";"
                Case RenbeTix.Support.cEnum.RpDelimiter.SingleSpace
                    delimiter = " "
                ' Any other delimiter setting writes the fields with nothing between them.
                Case Else
                    delimiter = ""
            End Select
            ' Constructing the writer from a path creates the file or overwrites an existing one,
            ' and writes UTF-8.
            writer = New IO.StreamWriter(fileSettings.FileSpec)
            Dim itemNode As Xml.XmlNode
            Dim lineNode As Xml.XmlNode
            ' The heading row lists Description, one column per breakout in slot order, then
            ' Account, Debit and Credit. That is the same column order every data row uses below.
            If fileSettings.OptionHeading Then
                writer.Write(quote)
                writer.Write("Description")
                writer.Write(quote)
                ' A delimiter follows each field except the last, Credit, which ends the row with
                ' WriteLine.
                writer.Write(delimiter)
                For Each breakout In Me._rpBreakouts
                    writer.Write(quote)
                    writer.Write(breakout.Title)
                    writer.Write(quote)
                    writer.Write(delimiter)
                Next
                writer.Write(quote)
                writer.Write("Account")
                writer.Write(quote)
                writer.Write(delimiter)
                writer.Write(quote)
                writer.Write("Debit")
                writer.Write(quote)
                writer.Write(delimiter)
                writer.Write(quote)
                writer.Write("Credit")
                writer.Write(quote)
                writer.WriteLine("")
            End If
            ' //Line selects every Line element in document order across all pages, so the file
            ' rows follow the sorted order with no page breaks.
            For Each lineNode In RpXML.SelectNodes("//Line")
                ' A section header line is written only when headings are on, as its title
                ' followed by a delimiter. Headers exist in the XML only when more than one
                ' section was built.
                If lineNode.Attributes("Type").Value = "Section" Then
                    If fileSettings.OptionHeading Then
                        writer.Write(quote)
                        writer.Write(lineNode.SelectSingleNode("Title").InnerText)
                        writer.Write(quote)
                        ' The delimiter after the title leaves the header row with one empty field
                        ' after it.
                        writer.Write(delimiter)
                        writer.WriteLine("")
                    End If
                ElseIf lineNode.Attributes("Type").Value = "Data" Or fileSettings.OptionTotals Then
                    writer.Write(quote)
                    writer.Write(lineNode.SelectSingleNode("Title").InnerText)
                    writer.Write(quote)
                    writer.Write(delimiter)
                    ' One field is written per Break/Item. CreateLineElement writes one item per
                    ' configured breakout, so every row stays aligned with the heading.
                    For Each itemNode In lineNode.SelectNodes("Break/Item")
                        writer.Write(quote)
                        writer.Write(itemNode.InnerText)
                        writer.Write(quote)
                        writer.Write(delimiter)
                    Next
                    writer.Write(quote)
                    writer.Write(lineNode.SelectSingleNode("Account").InnerText)
                    writer.Write(quote)
                    writer.Write(delimiter)
                    writer.Write(quote)
                    ' Debit and Credit carry the text CreateLineElement wrote, so zero amounts
                    ' export as empty fields.
                    writer.Write(lineNode.SelectSingleNode("Debit").InnerText)
                    writer.Write(quote)
                    writer.Write(delimiter)
                    writer.Write(quote)
                    writer.Write(lineNode.SelectSingleNode("Credit").InnerText)
                    writer.Write(quote)
                    writer.WriteLine("")
                End If
            Next
            ' Close flushes the buffered text and releases the file before the confirmation is
            ' shown.
            writer.Close()
            ' The message is shown whatever was written, including a file that holds only a
            ' heading row or nothing at all.
            MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Sub
    End Class
End Namespace
