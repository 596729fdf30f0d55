' Produces a per-recipient report of paid pay records for a pay-date period, one recipient at a
' time, for screen display, printing or posting. A recipient list comes either from the selector
' (RcSelect events) or from a database query in RunForPeriod. Each recipient id then goes through
' AppendReportData, which calls BuildRowData for the rows and writes them as paged XML into the
' inherited Document before PrintReport, SaveReport or ShowDisplayWindow runs. BuildRowData adds
' one row per pay record, quarter subtotal rows and a closing "Totals" row. The display handlers
' keep the recipient list and a current index between events, and the navigation buttons move
' through that list.
Namespace Reports
''' <summary>
''' The Handles clauses wire the selector's Display, Print and Post buttons and the display window's
''' Next and Previous buttons to this class. RcSelect and bf_Display must therefore be WithEvents
''' members somewhere in the class hierarchy.
''' </summary>
Friend Class ReportController
    Inherits ReportFileExporter

    '-- perm
    Private Const mc_lPERMISSION_CHECKED As Long = &HA8
    ''' <summary>
    ''' Shared permission checked by both the constructor and IsPermitted, so every instance and the
    ''' shared check test the same permission. It is set from mc_lPERMISSION_CHECKED by conversion
    ''' to the enum.
    ''' </summary>
    Private Shared ms_eUserPermission As RenbeTix.Support.cEnum.UserPermission = mc_lPERMISSION_CHECKED

    '-- rec ids
    Private m_ailIdRc As System.Collections.Generic.List(Of Integer)
    ''' <summary>
    ''' m_ailIdRc holds the recipient ids from the last Display click, and m_nIndex is the position
    ''' of the recipient on screen. The Next and Previous handlers read both, so ClickDisplay must
    ''' run before any navigation.
    ''' </summary>
    Private m_nIndex As Integer

    ''' <summary>
    ''' Sets up the report before any run, so Proceed and RunForPeriod rely on the values set here.
    ''' CanChangeLayout in particular decides which path those two methods take.
    ''' </summary>
    Friend Sub New(ByVal peRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier)

        '-----------------
        SetReportIdentifier(peRpIdentifier)
        ' Storing the permission result here means a permission change during the session is not
        ' seen by an instance that already exists.
        CanChangeLayout = AppState.Session.Permissions.Checked(ms_eUserPermission)
        HelpTopic = ReportController.GetKeyName(peRpIdentifier)
        '-----------------
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.PayDate
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.Quarter
        '-----------------
        IsInitialized = True
        IsClosing = True
        '-----------------
        Me.ApplyPrinterSettings(False, False, "**", 0)
        '-----------------

    End Sub


    ''' <summary>
    ''' Returns the same key for every identifier; the parameter is not read. HelpTopic and
    ''' ReportCodeFor both go through here, so they always agree.
    ''' </summary>
    Private Shared Function GetKeyName(ByVal peRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String

        Dim psKeyName As String

        '-----------------
        psKeyName = "RpSM1099_ByRecipient"
        '-----------------
        Return psKeyName

    End Function

    ''' <summary>
    ''' Ignores the identifier and tests the shared permission, giving the same answer as
    ''' CanChangeLayout on a newly built instance.
    ''' </summary>
    Public Shared Function IsPermitted(ByVal peRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As Boolean

        Return AppState.Session.Permissions.Checked(ms_eUserPermission)

    End Function


    ''' <summary>
    ''' Public access to the key so callers can get the report code without creating an instance.
    ''' </summary>
    Public Shared Function ReportCodeFor(ByVal peRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String

        Return ReportController.GetKeyName(peRpIdentifier)

    End Function

    ''' <summary>
    ''' Starts an interactive run. Without the permission the report is reset and shown at once with
    ''' no period prompt. With it, the user picks dates and then recipients, and the selector's
    ''' events drive the rest.
    ''' </summary>
    Public Sub Proceed()

        If Not CanChangeLayout Then
            ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            ' PromptDates gets an empty string; only DialogResult.OK carries on to recipient
            ' selection.
            Select Case Me.PromptDates("")
                Case System.Windows.Forms.DialogResult.OK
                    ShowRcSelector()
                Case Else
                    ' Any other dialog result, such as Cancel, pops the form stack and shows no
                    ' selector.
                    AppState.Session.FormStack.Pop()
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Needs at least one id, because Item(0) on an empty list throws ArgumentOutOfRangeException.
    ''' The list is kept by reference for the navigation handlers.
    ''' </summary>
    Private Sub RcSel_ClickDisplay(ByVal pailNumbers As System.Collections.Generic.List(Of Integer)) Handles RcSelect.ClickDisplay
        '--------
        Me.m_ailIdRc = pailNumbers
        '--------
        If Me.m_ailIdRc.Count > 1 Then
            ' Header and logo are turned on only when several recipients are shown. Previous
            ' starts disabled because the view opens on index 0.
            Me.ShowHeader = True
            Me.ShowLogo = True
            Me.PreviousEnabled = False
            '-----------------
            Me.NextEnabled = Me.m_ailIdRc.Count > 1
        Else
            Me.ShowHeader = False
            Me.ShowLogo = False
        End If
        ' Always opens on the first recipient. AppendReportData must run before ShowDisplayWindow
        ' so the window shows the data for that recipient.
        Me.m_nIndex = 0
        Me.AppendReportData(Me.m_ailIdRc.Item(Me.m_nIndex))
        '-----------------
        Me.ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Builds and prints each selected recipient in list order, one PrintReport call per recipient.
    ''' The display index and list are not touched.
    ''' </summary>
    Private Sub RcSel_ClickPrint(ByVal pailNumbers As System.Collections.Generic.List(Of Integer)) Handles RcSelect.ClickPrint
        '--------
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The progress maximum is the id count, and each step reports the zero-based index before
        ' that recipient is built. With 3 ids the updates are 0, 1 and 2.
        AppState.MainForm.ProgressStart("Printing Reports", pailNumbers.Count)
        For lnIndex As Integer = 0 To pailNumbers.Count - 1
            AppState.MainForm.ProgressUpdate(lnIndex, "")
            Me.AppendReportData(pailNumbers.Item(lnIndex))
            Me.PrintReport()
        Next lnIndex
        AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        '-----------------
    End Sub

    ''' <summary>
    ''' Posts one report per selected recipient through SaveReport, tallies the results and ends
    ''' with one summary message box.
    ''' </summary>
    Private Sub RcSel_ClickPost(ByVal pailNumbers As System.Collections.Generic.List(Of Integer)) Handles RcSelect.ClickPost
        '--------
        Dim loResult As RenbeTix.PSR.Result
        Dim psMessage As String
        Dim piCount As Integer
        Dim piErrorCount As Integer
        Dim plblnDateError As Boolean = False
        '--------
        Call AppSession.Init()
        ' Nothing is posted and no message is shown when the session user is not valid after Init.
        If AppSession.CurrentUserIsValid = False Then Exit Sub
        '--------
        piCount = 0
        piErrorCount = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        AppState.MainForm.ProgressStart("Posting Reports", pailNumbers.Count)
        For lnIndex As Integer = 0 To pailNumbers.Count - 1
            AppState.MainForm.ProgressUpdate(lnIndex, "")
            Me.AppendReportData(pailNumbers.Item(lnIndex))
            ' AddedOK adds to the success count. NotAvailable only sets the date flag and counts
            ' as neither success nor failure. Every other result counts as a failure.
            loResult = Me.SaveReport() ' can return error, number of errors listed at the end
            Select Case loResult
                Case RenbeTix.PSR.Result.AddedOK
                    piCount = piCount + 1
                Case RenbeTix.PSR.Result.NotAvailable
                    plblnDateError = True
                Case Else
                    piErrorCount += 1
            End Select
        Next lnIndex
        AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Example: 5 ids with 4 AddedOK and 1 other result give the period line, "4 Report(s)
        ' posted successfully." and "1 Report(s) failed to post."
        psMessage = Me.Period & vbCrLf
        psMessage = psMessage & piCount.ToString & " Report(s) posted successfully." & vbCrLf
        If piErrorCount > 0 Then
            psMessage = psMessage & piErrorCount.ToString & " Report(s) failed to post." & vbCrLf
        End If
        ' A single NotAvailable result replaces the whole message, counts included, with this
        ' text. With 3 AddedOK and 1 NotAvailable, the user sees only "Reports could not be
        ' posted."
        If plblnDateError Then psMessage = "Reports could not be posted."
        ' PadRight only adds spaces up to 60 characters and never shortens a longer message; two
        ' line breaks follow.
        psMessage = psMessage.PadRight(60) & vbCrLf & vbCrLf
        System.Windows.Forms.MessageBox.Show(psMessage, "Post Reports", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)

    End Sub

    ''' <summary>
    ''' When already on the last recipient the index stays put, but the page is still rebuilt and
    ''' shown again. Both buttons are recomputed from the index: with 3 recipients, index 1 enables
    ''' both and index 2 disables Next.
    ''' </summary>
    Private Sub Display_ClickNext() Handles bf_Display.ClickNext
        '--------
        If Me.m_nIndex < Me.m_ailIdRc.Count - 1 Then
            Me.m_nIndex = Me.m_nIndex + 1
        End If
        '-----------------
        Me.NextEnabled = Me.m_nIndex < Me.m_ailIdRc.Count - 1
        ' Previous is enabled for any index above 0, so it turns on after the first Next.
        Me.PreviousEnabled = Me.m_nIndex <> 0
        Me.AppendReportData(Me.m_ailIdRc.Item(Me.m_nIndex))
        Me.ShowDisplayWindow(False)

    End Sub

    ''' <summary>
    ''' Does nothing on the first recipient. Otherwise it steps back, recomputes both buttons the
    ''' same way as ClickNext, and rebuilds the page.
    ''' </summary>
    Private Sub Display_ClickPrevious() Handles bf_Display.ClickPrevious
        '--------
        If Me.m_nIndex > 0 Then
            Me.m_nIndex = Me.m_nIndex - 1
            '-----------------
            Me.NextEnabled = Me.m_nIndex < Me.m_ailIdRc.Count - 1
            Me.PreviousEnabled = Me.m_nIndex <> 0
            Me.AppendReportData(Me.m_ailIdRc.Item(Me.m_nIndex))
            Me.ShowDisplayWindow(False)
        End If

    End Sub

    ''' <summary>
    ''' Non-interactive run for a given period: it posts when plblnPost is True and prints
    ''' otherwise. Without the permission it handles the report once, with no date, printer or
    ''' recipient handling, and returns.
    ''' </summary>
    Public Sub RunForPeriod(ByVal pdPayDateA As Date, ByVal pdPayDateB As Date, ByVal psReportOption As String, ByVal ppsPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal plblnPost As Boolean)
        '--------
        Dim rlo As System.Data.OleDb.OleDbDataReader
        Dim rlailNumbers As System.Collections.Generic.List(Of Integer)
        '--------
        If Not CanChangeLayout Then
            ' This path never calls SetDatesAndPrinter, so the dates and printer passed in are not
            ' applied.
            ResetReport()
            If plblnPost Then
                SaveReport()
            Else
                Me.PrintReport()
            End If
            Exit Sub
        End If
        '--------
        rlailNumbers = New System.Collections.Generic.List(Of Integer)
        Me.SetDatesAndPrinter(pdPayDateA, pdPayDateB, psReportOption, ppsPrinterSettings)
        '----------------
        With AppState.Session.Co.Cmd
            ' Finds each recipient with at least one paid record whose pay date falls in the
            ' range, ordered by ListPosition. ListPosition is selected with Id so the DISTINCT
            ' result can be sorted by it; one recipient could repeat only if it had more than one
            ' ListPosition value. The status value is put into the SQL text, while the dates are
            ' parameters.
            .CommandText = _
            "SELECT DISTINCT aRc.Id, ListPosition " & _
            "FROM aRc INNER JOIN aPa " & _
            "ON aRc.Id = aPa.IdRc " & _
            "WHERE PayDate BETWEEN ? AND ?" & _
            " AND aPa.Status =" & RenbeTix.Support.cEnum.Status.Paid & _
            " ORDER BY ListPosition"
            ' OleDb binds "?" placeholders by position, so the start date must be added before the
            ' end date. Clear removes parameters left on the shared command by earlier queries.
            .Parameters.Clear()
            .Parameters.Add("@PayDateA", System.Data.OleDb.OleDbType.Date).Value = pdPayDateA
            .Parameters.Add("@PayDateB", System.Data.OleDb.OleDbType.Date).Value = pdPayDateB
        End With
        ' The reader must be closed before AppendReportData, because BuildRowData runs its own
        ' query on the same shared command.
        rlo = AppState.Session.Co.Cmd.ExecuteReader
        Do While rlo.Read
            rlailNumbers.Add(CInt(rlo.Item("Id")))
        Loop
        rlo.Close()
        ' Leaves the shared command with no parameters for its next user.
        AppState.Session.Co.Cmd.Parameters.Clear()
        ' Each recipient's data replaces the previous one before its print or save, so every
        ' output holds one recipient. An empty result does nothing.
        For lnRecNum As Integer = 0 To rlailNumbers.Count - 1
            Me.AppendReportData(rlailNumbers.Item(lnRecNum))
            If plblnPost Then
                SaveReport()
            Else
                Me.PrintReport()
            End If
        Next lnRecNum
        '-----------------

    End Sub


    ''' <summary>
    ''' Turns one recipient's rows from BuildRowData into a ReportData XML element: layout settings,
    ''' a heading built from the report items, then rows grouped into Page elements by simulated
    ''' line positions. It sets LastPage2 to the number of pages.
    ''' </summary>
    Public Sub AppendReportData(ByVal pnIdRC As Integer)
        '--------
        Dim plblnNewPage As Boolean
        Dim plngNewPosition As Single
        ' Both settings are read as strings and converted with CInt, with defaults of 1 line per
        ' row and 2 columns per page. A stored value that is not numeric makes CInt throw.
        Dim pnLinesPerRow As Integer = CInt(Me.ReadDefaultSetting("Lines Per Row", "1"))
        Dim pnColumnsPerPage As Integer = CInt(Me.ReadDefaultSetting("Columns Per Page", "2"))
        Dim pnPageNumber As Integer
        Dim prElement As System.Xml.XmlElement
        Dim prItem As clsRpItem
        '----- report objects
        Dim rsSmRowData As RowDataType
        Dim rsSmItem As SmItemType
        Dim prDataElement As System.Xml.XmlElement
        Dim prPageElement As System.Xml.XmlElement
        Dim prRowElement As System.Xml.XmlElement
        Dim prItemElement As System.Xml.XmlElement
        Dim psValue As String
        Dim plngLinePosition As Single
        Dim plngRowSpacing As Single
        '--------

        If pnLinesPerRow = 1 Then
            ' Extra space between rows, as a fraction of body height, is used only for multi-line
            ' rows: 0 for one line and 0.8 otherwise.
            plngRowSpacing = 0
        Else
            plngRowSpacing = 0.8
        End If
        ' The recipient name is set as the filter before the report XML is built. The steps here
        ' come before ReportData is added to Me.Document.DocumentElement at the end.
        Me.Filter2 = ": " & Recipient.ProperName(pnIdRC, AppState.Session.Co.NameFormat)
        Me.BuildReportXml()
        Me.WriteLayoutXml()
        Me.AddCompanyElement(False, False)
        Me.AddReportPeriod()
        '-------------------
        prDataElement = Me.Document.CreateElement("ReportData")
        ' Page positions start at the layout's start offset, then move down by the heading height.
        plngNewPosition = Me.Layout.StartPosition
        '----------------
        prElement = Me.Document.CreateElement("LinesPerRow")
        prElement.InnerText = CStr(pnLinesPerRow)
        prDataElement.AppendChild(prElement)
        prElement = Me.Document.CreateElement("ColumnsPerPage")
        prElement.InnerText = CStr(pnColumnsPerPage)
        prDataElement.AppendChild(prElement)
        '----------------
        prPageElement = Me.Document.CreateElement("Heading")
        For Each prItem In Me._rpItems
            prRowElement = Me.Document.CreateElement("Item")
            prRowElement.SetAttribute("Line", CStr(prItem.LinNumber))
            prRowElement.SetAttribute("Column", CStr(prItem.ColNumber))
            prRowElement.InnerText = prItem.Abbreviation
            prPageElement.AppendChild(prRowElement)
        Next prItem
        prDataElement.AppendChild(prPageElement)
        ' The heading takes one HeadingHeight per line plus half a height of gap. With
        ' HeadingHeight 12 and 2 lines per row, every page's first row starts 30 below
        ' StartPosition.
        plngNewPosition += Me.Layout.HeadingHeight * pnLinesPerRow + Me.Layout.HeadingHeight / 2

        '-------------------

        pnPageNumber = 0
        ' The first row opens page 1. After a break, the next row opens a new Page element that
        ' starts again just below the heading.
        plblnNewPage = True
        ' BuildRowData always returns at least the Totals row, so one or more pages are produced.
        For Each rsSmRowData In Me.BuildRowData(pnIdRC)
            If plblnNewPage Then
                pnPageNumber = pnPageNumber + 1
                plngLinePosition = plngNewPosition
                prPageElement = Me.Document.CreateElement("Page")
                prPageElement.SetAttribute("Number", CStr(pnPageNumber))
                plblnNewPage = False
            End If
            prRowElement = Me.Document.CreateElement("Row")
            ' Subtotal and grand total rows both come back with IsTotal set and are written with
            ' Type "Total".
            If rsSmRowData.IsTotal Then
                prRowElement.SetAttribute("Type", "Total")
            Else
                prRowElement.SetAttribute("Type", "Data")
            End If
            For Each rsSmItem In rsSmRowData.SmItemAL
                prItemElement = Me.Document.CreateElement("Item")
                prItemElement.SetAttribute("Line", CStr(rsSmItem.LinNumber))
                prItemElement.SetAttribute("Column", CStr(rsSmItem.ColNumber))
                ' The text families write their stored Text, TeamName is always blank, and every
                ' other family writes Amount with two decimals. Amount entries with IdItem 0 are
                ' left blank.
                Select Case rsSmItem.Family
                    Case RenbeTix.Support.cEnum.CodeFamily.Child_BreakType_NotUsed, _
                    RenbeTix.Support.cEnum.CodeFamily.SocSec, _
                    RenbeTix.Support.cEnum.CodeFamily.Miscellaneous
                        psValue = rsSmItem.Text
                    Case RenbeTix.Support.cEnum.CodeFamily.TeamName
                        psValue = ""
                    Case Else
                        If rsSmItem.IdItem = 0 Then
                            psValue = ""
                        Else
                            psValue = Format(rsSmItem.Amount, "0.00")
                        End If
                End Select
                prItemElement.InnerText = psValue
                prRowElement.AppendChild(prItemElement)
            Next rsSmItem
            prPageElement.AppendChild(prRowElement)
            ' Each row moves down by its lines plus the spacing. With BodyHeight 10, 2 lines and
            ' spacing 0.8, that is 20 + 8 = 28 per row.
            plngLinePosition += Me.Layout.BodyHeight * pnLinesPerRow + Me.Layout.BodyHeight * plngRowSpacing
            ' The page is closed when the next row would pass BreakPosition. Example: at position
            ' 270 with a 20-high row and BreakPosition 280, 290 exceeds 280, so this page ends and
            ' the next row starts a new one.
            If plngLinePosition + Me.Layout.BodyHeight * pnLinesPerRow > Me.Layout.BreakPosition Then
                plblnNewPage = True
                prDataElement.AppendChild(prPageElement)
            End If
        Next rsSmRowData

        ' If the last row closed its page, that page was already appended. Otherwise the open page
        ' is appended here, so no page is added twice.
        If Not plblnNewPage Then prDataElement.AppendChild(prPageElement)
        Me.Document.DocumentElement.AppendChild(prDataElement)
        ' The count of Page elements written, used as the report's last page number.
        Me.LastPage2 = pnPageNumber

    End Sub

    ''' <summary>
    ''' Returns the recipient's rows for the period: one row per paid pay record in pay-date order,
    ''' a subtotal row for each quarter when records span more than one quarter, and a final
    ''' "Totals" row. Every row's SmItemAL follows the order of _rpItems, so one index refers to the
    ''' same report item in every row.
    ''' </summary>
    Private Function BuildRowData(ByVal pnRc As Integer) As System.Collections.ArrayList
        '--------
        Dim rlo As System.Data.OleDb.OleDbDataReader
        Dim plailSmRowDataAL As System.Collections.ArrayList
        Dim lnQuarterIndex As Integer
        Dim lnBreakIndex As Integer
        Dim lnArrayIndex As Integer
        Dim lnAlastQuarter() As Integer
        Dim lnRecNum As Integer
        Dim lcoo As PayRecord
        Dim lcp As PayrollItem
        Dim lcy As TaxLine2
        Dim lsSmItem As clsRpItem
        Dim lsPageTotalItem As RowDataType
        Dim lsQuarterTotalItem As RowDataType
        Dim lsSmRowData As RowDataType
        Dim lsSmItemType As SmItemType
        Dim lsPageSmITemType As SmItemType
        Dim lsQuarterSmItemType As SmItemType
        Dim lsTotalSmItemType As SmItemType
        Dim psQtrName(3) As String

        '-----------------
        plailSmRowDataAL = New System.Collections.ArrayList
        psQtrName(0) = "1st Quarter"
        psQtrName(1) = "2nd Quarter"
        psQtrName(2) = "3rd Quarter"
        psQtrName(3) = "4th Quarter"
        '-----------------
        With AppState.Session.Co.Cmd
            ' PayDate order is required: the quarter break below only notices a quarter when its
            ' number rises from one record to the next.
            .CommandText = _
            "SELECT Id, PayDate " & _
            "FROM aPa " & _
            "WHERE aPa.Status = " & RenbeTix.Support.cEnum.Status.Paid & _
            " AND PayDate BETWEEN ? AND ? AND IdRc = ?" & _
            " ORDER BY PayDate"
            .Parameters.Clear()
            .Parameters.Add("@DateStart", System.Data.OleDb.OleDbType.Date).Value = Me.DateStart2
            .Parameters.Add("@DateEnd", System.Data.OleDb.OleDbType.Date).Value = Me.DateEnd2
            .Parameters.Add("@IdRc", System.Data.OleDb.OleDbType.Integer).Value = pnRc
        End With
        rlo = AppState.Session.Co.Cmd.ExecuteReader
        ' The id array grows by one for each record. With no records it stays Nothing, and the
        ' IsNothing check below skips the loop.
        lnRecNum = -1
        Do While rlo.Read
            lnRecNum = lnRecNum + 1
            ReDim Preserve lnAlastQuarter(lnRecNum)
            lnAlastQuarter(lnRecNum) = CInt(rlo.Item("Id"))
        Loop
        rlo.Close()
        AppState.Session.Co.Cmd.Parameters.Clear()

        '-----------------
        With lsPageTotalItem
            .SmItemAL = New System.Collections.ArrayList
            For Each lsSmItem In Me._rpItems
                lsTotalSmItemType = New SmItemType
                lsTotalSmItemType.IsInUse = False
                lsTotalSmItemType.Family = lsSmItem.Family
                lsTotalSmItemType.IdItem = lsSmItem.IdItem
                lsTotalSmItemType.LinNumber = lsSmItem.LinNumber
                lsTotalSmItemType.ColNumber = lsSmItem.ColNumber
                lsTotalSmItemType.Amount = 0
                If lsSmItem.LinNumber = 0 And lsSmItem.ColNumber = 0 Then
                    lsTotalSmItemType.Text = "Totals"
                Else
                    lsTotalSmItemType.Text = ""
                End If
                .SmItemAL.Add(lsTotalSmItemType)
            Next lsSmItem
        End With
        ' Clears a list that was only just created, so no row exists before the first record is
        ' added.
        plailSmRowDataAL.Clear()

        '-----------------
        lnBreakIndex = -1
        ' lnBreakIndex starts at -1, so the first record always opens a quarter. lnQuarterIndex
        ' counts the quarters opened.
        lnQuarterIndex = 0
        If Not IsNothing(lnAlastQuarter) Then
            For lnRecNum = 0 To lnAlastQuarter.GetUpperBound(0)
                lcoo = New PayRecord(lnAlastQuarter(lnRecNum), False)
                ' Example: pay dates in quarters 0, 0, 1 open quarter 0 at the first record. At
                ' the third record lnQuarterIndex becomes 2, and the quarter-0 subtotal is added
                ' before the third record's row.
                If RenbeTix.Support.cGen.Quarter(lcoo.PayDate) > lnBreakIndex Then
                    lnBreakIndex = RenbeTix.Support.cGen.Quarter(lcoo.PayDate)
                    lnQuarterIndex = lnQuarterIndex + 1
                    'store and reset quarter totals
                    If lnQuarterIndex > 1 Then
                        plailSmRowDataAL.Add(lsQuarterTotalItem)
                    End If
                    '-------------------
                    lsQuarterTotalItem = New RowDataType
                    ' Fresh subtotal entries for the new quarter. The label cell gets that
                    ' quarter's name from psQtrName.
                    lsQuarterTotalItem.SmItemAL = New System.Collections.ArrayList
                    For Each lsSmItem In Me._rpItems
                        lsQuarterSmItemType = New SmItemType
                        lsQuarterSmItemType.IsInUse = False
                        lsQuarterSmItemType.Family = lsSmItem.Family
                        lsQuarterSmItemType.IdItem = lsSmItem.IdItem
                        lsQuarterSmItemType.LinNumber = lsSmItem.LinNumber
                        lsQuarterSmItemType.ColNumber = lsSmItem.ColNumber
                        lsQuarterSmItemType.Amount = 0
                        If lsSmItem.LinNumber = 0 And lsSmItem.ColNumber = 0 Then
                            lsQuarterSmItemType.Text = psQtrName(lnBreakIndex)
                        Else
                            lsQuarterSmItemType.Text = ""
                        End If
                        lsQuarterTotalItem.SmItemAL.Add(lsQuarterSmItemType)
                    Next lsSmItem
                End If
                '-------------------
                lsSmRowData = New RowDataType
                ' IdRec holds the record's position in the query result, not its database id.
                lsSmRowData.IdRec = lnRecNum
                '-------------------
                lsSmRowData.SmItemAL = New System.Collections.ArrayList
                For Each lsSmItem In Me._rpItems
                    lsSmItemType = New SmItemType
                    lsSmItemType.IsInUse = False
                    lsSmItemType.Family = lsSmItem.Family
                    lsSmItemType.IdItem = lsSmItem.IdItem
                    lsSmItemType.LinNumber = lsSmItem.LinNumber
                    lsSmItemType.ColNumber = lsSmItem.ColNumber
                    lsSmItemType.Amount = 0
                    lsSmItemType.Text = ""
                    lsSmRowData.SmItemAL.Add(lsSmItemType)
                Next lsSmItem
                '-------------------
                For lnArrayIndex = 0 To lsSmRowData.SmItemAL.Count - 1
                    ' Fetches the same item's entry from the record row, the current quarter
                    ' subtotal and the grand total. Each match below adds the value to all three
                    ' and stores each entry back at lnArrayIndex.
                    lsSmItemType = DirectCast(lsSmRowData.SmItemAL.Item(lnArrayIndex), SmItemType)
                    lsQuarterSmItemType = DirectCast(lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex), SmItemType)
                    lsPageSmITemType = DirectCast(lsPageTotalItem.SmItemAL.Item(lnArrayIndex), SmItemType)
                    '-------------------
                    If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Miscellaneous Then
                        ' Miscellaneous items 100 to 103 hold text only (check number and dates),
                        ' so subtotal and total entries stay blank for these items.
                        If lsSmItemType.IdItem = 101 Then ' pay date 
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Text = Format(lcoo.PayDate, AppState.Company.DateFormat)
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                        End If

                        If lsSmItemType.IdItem = 102 Then ' begin date 
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Text = Format(lcoo.BeginDate, AppState.Company.DateFormat)
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                        End If

                        If lsSmItemType.IdItem = 103 Then ' end date 
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Text = Format(lcoo.EndDate, AppState.Company.DateFormat)
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                        End If


                        If lsSmItemType.IdItem = 100 Then 'check num
                            lsSmItemType.IsInUse = True
                            ' A check number of -1 is shown as "None".
                            If lcoo.CheckNumber = -1 Then
                                lsSmItemType.Text = "None"
                            Else
                                lsSmItemType.Text = CStr(lcoo.CheckNumber)
                            End If
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                        End If
                    End If

                    ' Net pay comes straight from the pay record, added once per record.
                    If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Payroll Then
                        If lsSmItemType.IdItem = RenbeTix.Support.cEnum.Payroll.NetPay Then
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Amount = lsSmItemType.Amount + lcoo.NetPay
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                            lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcoo.NetPay
                            lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                            lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcoo.NetPay
                            lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                        End If
                    End If

                    ' Account items add component amounts when the component's IdCoCmp matches the
                    ' item's IdItem, and Co_Pref items add that component's hours. Several
                    ' matching components add up in the same cell.
                    For Each lcp In lcoo.Components
                        If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Account And lsSmItemType.IdItem = lcp.IdCoCmp Then
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Amount = lsSmItemType.Amount + lcp.Amount
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                            lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcp.Amount
                            lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                            lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcp.Amount
                            lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                        End If
                        If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Co_Pref And lsSmItemType.IdItem = lcp.IdCoCmp Then
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Amount = lsSmItemType.Amount + lcp.Hours
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                            lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcp.Hours
                            lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                            lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcp.Hours
                            lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                        End If

                        If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Payroll Then
                            ' Payroll item 15 adds the amount of every component, whatever its
                            ' kind. Items 5, 6 and 7 add hours only from components with the
                            ' matching calculation.
                            If lsSmItemType.IdItem = 15 Then 'employee cost
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcp.Amount
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcp.Amount
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcp.Amount
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                            If lsSmItemType.IdItem = 5 AndAlso lcp.Calculation = RenbeTix.Support.cEnum.CmpCalculation.Hours_Enter Then
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcp.Hours
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcp.Hours
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcp.Hours
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                            If lsSmItemType.IdItem = 6 AndAlso lcp.Calculation = RenbeTix.Support.cEnum.CmpCalculation.Hrs_Total Then
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcp.Hours
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcp.Hours
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcp.Hours
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                            If lsSmItemType.IdItem = 7 AndAlso lcp.Calculation = RenbeTix.Support.cEnum.CmpCalculation.Hours_PerDay Then
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcp.Hours
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcp.Hours
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcp.Hours
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                        End If
                    Next lcp

                    ' Tax lines work the same way: DedDb_ChrityUnion and Tax_Oth items add a
                    ' line's amount when IdHook equals the item's IdItem.
                    For Each lcy In lcoo.Taxes
                        If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.DedDb_ChrityUnion And lsSmItemType.IdItem = lcy.IdHook Then
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Amount = lsSmItemType.Amount + lcy.Amount
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                            lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcy.Amount
                            lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                            lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcy.Amount
                            lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                        End If
                        If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Tax_Oth And lsSmItemType.IdItem = lcy.IdHook Then
                            lsSmItemType.IsInUse = True
                            lsSmItemType.Amount = lsSmItemType.Amount + lcy.Amount
                            lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                            lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcy.Amount
                            lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                            lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcy.Amount
                            lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                        End If

                        If lsSmItemType.Family = RenbeTix.Support.cEnum.CodeFamily.Payroll Then
                            ' Payroll item 8 sums tax lines and item 9 sums deduction lines. Item
                            ' 10 sums every tax line regardless of kind.
                            If lsSmItemType.IdItem = 8 AndAlso lcy.TaxDed = TaxDeductionKind.Tax Then
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcy.Amount
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcy.Amount
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcy.Amount
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                            If lsSmItemType.IdItem = 9 AndAlso lcy.TaxDed = TaxDeductionKind.Deduction Then
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcy.Amount
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcy.Amount
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcy.Amount
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                            If lsSmItemType.IdItem = 10 Then
                                lsSmItemType.IsInUse = True
                                lsSmItemType.Amount = lsSmItemType.Amount + lcy.Amount
                                lsSmRowData.SmItemAL.Item(lnArrayIndex) = lsSmItemType
                                lsQuarterSmItemType.Amount = lsQuarterSmItemType.Amount + lcy.Amount
                                lsQuarterTotalItem.SmItemAL.Item(lnArrayIndex) = lsQuarterSmItemType
                                lsPageSmITemType.Amount = lsPageSmITemType.Amount + lcy.Amount
                                lsPageTotalItem.SmItemAL.Item(lnArrayIndex) = lsPageSmITemType
                            End If
                        End If

                    Next lcy

                Next lnArrayIndex
                ' The record row is added after all its items are filled. Any quarter subtotal
                ' added for this record comes before it.
                plailSmRowDataAL.Add(lsSmRowData)
            Next lnRecNum


        End If
        ' The last quarter's subtotal is added only when more than one quarter was seen. If every
        ' record falls in one quarter, no subtotal row appears, because the Totals row would show
        ' the same amounts.
        If lnQuarterIndex > 1 Then
            plailSmRowDataAL.Add(lsQuarterTotalItem)
        End If
        ' The grand total row is always last, even with no records, when all its amounts are zero.
        plailSmRowDataAL.Add(lsPageTotalItem)

        Return plailSmRowDataAL

    End Function

End Class
End Namespace
