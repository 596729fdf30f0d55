' Builds the XML data for two payroll reports from pay dates whose aPy rows have Status 1.
' PayDateOverviewReport takes a date range and passes it to SmReportData. SmReportData loads each
' pay check on each distinct pay date in that range and sums its income, deduction, leave and
' payroll-total figures into three kinds of row: one per pay date, a subtotal per quarter and a
' grand total. BuildOverviewXml then lays those rows out into Page elements under a ReportData
' element. PayDateListReport lists every such pay date, flowing them down columns and across
' pages. Both classes start the document through BuildReportXml, WriteLayoutXml, AddCompanyElement
' and AddReportPeriod, then append their ReportData and set LastPage2; both build data only when
' their permission check succeeded.
Option Explicit On
Option Strict On
Option Infer Off
Imports System
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Xml
Imports Microsoft.VisualBasic

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace Reports

''' <summary>
''' Overview report of pay-date rows with quarterly subtotals and a grand total; the base class's
''' _rpItems list defines the items, and its order fixes the item order in every row built below.
''' </summary>
Friend Class PayDateOverviewReport
    Inherits ReportFileExporter

    ''' <summary>
    ''' The caption becomes the report title, the permission gates the data build through
    ''' CanChangeLayout, and the report name serves as both the help topic and the key returned by
    ''' GetReportKey.
    ''' </summary>
    Private Shared _caption As String = "Pay Date Overview"
    Private Shared _permission As UserPermission = UserPermission.Sa
    Private Shared _reportName As String = "RpPD_Overview"

    ''' <summary>
    ''' CanChangeLayout is fixed here from the permission check; RunReport and GenerateReport both
    ''' branch on it to decide whether any data is built.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        SetReportIdentifier(RpIdentifier.x109_A9PercentTotalByPayDate)
        ReportTitle = PayDateOverviewReport._caption
        CanChangeLayout = AppState.Session.Permissions.Checked(PayDateOverviewReport._permission)
        HelpTopic = PayDateOverviewReport._reportName
        AllowableDates2 = RpAllowableDates.X1MonthYearDate
        DefaultDates2 = RpDefaultDates.XFirstDate
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Lets callers test the same permission the constructor uses without creating a report
    ''' instance.
    ''' </summary>
    Friend Shared Function HasOverviewPermission() As Boolean
        Return AppState.Session.Permissions.Checked(PayDateOverviewReport._permission)
    End Function

    ''' <summary>
    ''' Returns the same name the constructor sets as the help topic.
    ''' </summary>
    Friend Shared Function GetReportKey() As String
        Return PayDateOverviewReport._reportName
    End Function

    ''' <summary>
    ''' Interactive path. Without the permission the report is reset and shown with no date prompt
    ''' and no data build. With it, only an OK from the date prompt builds and shows the report; any
    ''' other result pops the form stack and shows nothing.
    ''' </summary>
    Friend Sub RunReport()
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        Else
            Select Case PromptDates("")
                Case DialogResult.OK
                    BuildOverviewXml()
                    ShowDisplayWindow(True)
                Case Else
                    ' A cancelled or closed date prompt leaves the report unbuilt and removes its
                    ' form from the stack.
                    AppState.Session.FormStack.Pop()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Non-interactive path: the caller supplies the date range, year string and printer in place
    ''' of the date prompt, and run2Pdf chooses between SaveReport and PrintReport. The output step
    ''' runs even without the permission, on the reset report.
    ''' </summary>
    Friend Sub GenerateReport(ByVal run4Date1 As Date, ByVal run4Date2 As Date, ByVal run4Year As String, ByVal run4Printer As PrinterSettings, ByVal run2Pdf As Boolean)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(run4Date1, run4Date2, run4Year, run4Printer)
            BuildOverviewXml()
        End If
        'Display the Report
        If run2Pdf Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Writes the overview's ReportData: the row settings, a Heading of item abbreviations, then
    ''' the rows from SmReportData grouped into Page elements by vertical position. The date range
    ''' must already be set, because SmReportData reads DateStart2 and DateEnd2.
    ''' </summary>
    Friend Sub BuildOverviewXml()
        Cursor.Current = Cursors.WaitCursor

        Dim blnFirstPage As Boolean
        Dim intColumnsPerRow As Integer
        ' Lines per row and columns per page are read from stored defaults, with 1 and 2 passed as
        ' the fallbacks; lines per row drives both the heading height and each row's height below.
        Dim intLinesPerRow As Integer = CInt(ReadDefaultSetting("Lines Per Row", "1"))
        intColumnsPerRow = CInt(ReadDefaultSetting("Columns Per Page", "2"))
        Dim intPpIdx As Integer
        Dim atiTmp As clsRpItem
        Dim rdtPOV As RowDataType
        Dim itmS As SmItemType

        Dim rdxRptDoc As XmlElement
        Dim rdxItem As XmlElement
        Dim rdxRdPg As XmlElement
        Dim rdxColumn As XmlElement
        Dim rdxHeading As XmlElement

        Dim itmSTxt As String
        Dim dblNowPos As Single, dblNowPad As Single

        'ITEM PADDING
        If intLinesPerRow = 1 Then
            dblNowPad = 0
        Else
            dblNowPad = 0.8F
        End If

        'Create the Report Document
        BuildReportXml()
        WriteLayoutXml()
        ' Company and report period elements are added before ReportData, so they come first in
        ' the document.
        AddCompanyElement(False, False)
        AddReportPeriod()

        '-----------------------------------------------CREATE ReportData
        rdxRptDoc = Document.CreateElement("ReportData")

        'Start Position
        Dim dblStartPos As Single = Layout.StartPosition

        'Create the ReportHeadings --> Abbreviation
        rdxHeading = Document.CreateElement("LinesPerRow")
        rdxHeading.InnerText = CStr(intLinesPerRow)
        rdxRptDoc.AppendChild(rdxHeading)
        rdxHeading = Document.CreateElement("ColumnsPerPage")
        rdxHeading.InnerText = CStr(intColumnsPerRow)
        rdxRptDoc.AppendChild(rdxHeading)
        rdxHeading = Document.CreateElement("Heading")
        ' One heading Item per report item, carrying the same Line and Column as the matching data
        ' items, so headings and values match by position.
        For Each atiTmp In MyBase._rpItems
            rdxItem = Document.CreateElement("Item")
            rdxItem.SetAttribute("Line", CStr(atiTmp.LinNumber))
            rdxItem.SetAttribute("Column", CStr(atiTmp.ColNumber))
            rdxItem.InnerText = atiTmp.Abbreviation
            rdxHeading.AppendChild(rdxItem)
        Next
        ' The heading takes one HeadingHeight per line plus half a line of spacing: with
        ' HeadingHeight 12 and two lines per row, rows start 30 below Layout.StartPosition.
        rdxRptDoc.AppendChild(rdxHeading)

        'Add Heading Height to Start Position
        dblStartPos += CSng((Layout.HeadingHeight * intLinesPerRow) + (Layout.HeadingHeight / 2))

        'Iterate thru the PayDate ReportData and build the ReportData elements
        intPpIdx = 0
        ' blnFirstPage means a new Page element is needed before the next row; it starts True so
        ' the first row opens page 1.
        blnFirstPage = True

        ' Rows arrive in output order: pay date rows, each quarter's subtotal right after its own
        ' dates, then the grand total last.
        For Each rdtPOV In SmReportData()

            If blnFirstPage Then
                intPpIdx += 1
                dblNowPos = dblStartPos
                rdxRdPg = Document.CreateElement("Page")
                rdxRdPg.SetAttribute("Number", CStr(intPpIdx))
                blnFirstPage = False
            End If

            rdxColumn = Document.CreateElement("Row")
            ' Quarter subtotal rows and the grand total row both have IsTotal set, so both are
            ' written with Type Total.
            If rdtPOV.IsTotal Then
                rdxColumn.SetAttribute("Type", "Total")
            Else
                rdxColumn.SetAttribute("Type", "Data")
            End If
            For Each itmS In rdtPOV.SmItemAL
                rdxItem = Document.CreateElement("Item")
                rdxItem.SetAttribute("Line", CStr(itmS.LinNumber))
                rdxItem.SetAttribute("Column", CStr(itmS.ColNumber))
                ' Text families print their text and subtitles print blank; every other family is
                ' numeric and prints its Amount with two decimals, so 1234.5 becomes 1234.50,
                ' unless IdItem is 0, which prints blank.
                Select Case itmS.Family
                    Case ltcSmItemFamily.ItemText, ltcSmItemFamily.CoName, ltcSmItemFamily.Employee, ltcSmItemFamily.PayDate
                        itmSTxt = itmS.Text
                    Case ltcSmItemFamily.ItemSubtitle
                        itmSTxt = ""
                    Case Else
                        If itmS.IdItem = 0 Then
                            itmSTxt = ""
                        Else
                            itmSTxt = Format(itmS.Amount, "0.00")
                        End If
                End Select
                rdxItem.InnerText = itmSTxt
                rdxColumn.AppendChild(rdxItem)
            Next
            rdxRdPg.AppendChild(rdxColumn)
            ' Advance by the row's height plus padding: with BodyHeight 10, a one-line row
            ' advances 10, and a two-line row advances 20 + 8 = 28.
            dblNowPos += CSng((Layout.BodyHeight * intLinesPerRow) + (Layout.BodyHeight * dblNowPad))
            ' Close the page when another row of the same height would pass BreakPosition; the
            ' next row then opens a new Page back at the start position.
            If dblNowPos + (Layout.BodyHeight * intLinesPerRow) > Layout.BreakPosition Then
                blnFirstPage = True
                rdxRptDoc.AppendChild(rdxRdPg)
            End If
        Next
        ' Append the last page only if it is still open; a page closed by the final row was
        ' already appended inside the loop.
        If blnFirstPage = False Then rdxRptDoc.AppendChild(rdxRdPg)
        Document.DocumentElement.AppendChild(rdxRptDoc)

        ' LastPage2 is kept at 1 or more, so page counting never sees zero.
        LastPage2 = intPpIdx
        If LastPage2 = 0 Then LastPage2 = 1

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the overview rows for pay dates between DateStart2 and DateEnd2. The pay date row,
    ''' the current quarter row and the totals row are all built from _rpItems in the same order. As
    ''' a result one index names the same item in all three, and each matching figure is added to
    ''' all three at once.
    ''' </summary>
    Private Function SmReportData() As ArrayList
        Dim cmdTmp As OleDbCommand = Nothing
        Dim rdaTmp As OleDbDataReader = Nothing

        Dim intDprPos As Integer
        Dim dtePayDate As Date
        Dim intPayDateCrr As Integer
        Dim intPayDatePos As Integer
        Dim intPyPos As Integer() = Nothing
        Dim intPdPos As Integer
        Dim intDateOrd As Integer

        Dim ltdPayDate As New List(Of Date)
        Dim lttPayDate As PayCheck
        Dim lttDedItem As Deduction2
        Dim lttIncItem As PayrollIncome
        Dim lttLvItem As LeavePolicy
        Dim alMasterList As New ArrayList
        Dim cltTmp As clsRpItem
        'One heading for each quarter
        Dim strHdTotals(3) As String

        Dim ltiTempPayDateItem As RowDataType
        Dim ltiMasterList As RowDataType = Nothing
        Dim ltiTotalsItem As RowDataType
        Dim smiTempPayDate As SmItemType
        Dim smiCrrPd As SmItemType
        Dim smiTotals As SmItemType

        'Define the 4 Quarters of the Year
        strHdTotals(0) = "1st Quarter"
        strHdTotals(1) = "2nd Quarter"
        strHdTotals(2) = "3rd Quarter"
        strHdTotals(3) = "4th Quarter"

        'Get the PayDates within the dates defined
        cmdTmp = AppState.Session.Co.Cmd
        ' OleDb parameters are matched by position, not name, so the two Add calls must stay in
        ' the order of the two ? placeholders. ORDER BY PayDate returns the dates in ascending
        ' order, and the quarter switching below depends on that.
        cmdTmp.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE aPy.Status = " & CStr(1) & " AND PayDate BETWEEN ? AND ? ORDER BY PayDate"
        cmdTmp.Parameters.Clear()
        cmdTmp.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
        cmdTmp.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2
        rdaTmp = AppState.Session.Co.Cmd.ExecuteReader()
        While rdaTmp.Read
            ltdPayDate.Add(CDate(rdaTmp!PayDate))
        End While
        rdaTmp.Close()
        cmdTmp.Parameters.Clear()

        'Set up the Totals Row Item
        ltiTotalsItem = Nothing
        ' RowDataType and SmItemType are used as value types: fields are set right after assigning
        ' Nothing. Every item read back from an ArrayList below is a copy that must be stored back
        ' into the list for a change to stick.
        ltiTotalsItem.SmItemAL = New ArrayList
        ltiTotalsItem.IsTotal = True
        For Each cltTmp In MyBase._rpItems
            'Write the current item to the current row
            smiTotals = Nothing
            smiTotals.IsInUse = False
            smiTotals.Family = CInt(cltTmp.Family)
            smiTotals.IdItem = cltTmp.IdItem
            smiTotals.LinNumber = cltTmp.LinNumber
            smiTotals.ColNumber = cltTmp.ColNumber
            smiTotals.Amount = 0
            If cltTmp.LinNumber = 0 And cltTmp.ColNumber = 0 Then
                smiTotals.Text = "Totals"
            Else
                smiTotals.Text = ""
            End If
            ltiTotalsItem.SmItemAL.Add(smiTotals)
        Next

        alMasterList.Clear()
        ' intPayDateCrr starts at -1 so the first pay date always opens a quarter row; intDateOrd
        ' counts quarters seen, so from the second quarter on the finished quarter row is appended
        ' before a new one replaces it.
        intPayDateCrr = -1
        intDateOrd = 0
        ' The progress bar counts one step per distinct pay date.
        AppState.MainForm.ProgressStart("Generating Report", ltdPayDate.Count)
        intPdPos = 0
        For Each dtePayDate In ltdPayDate
            intPdPos += 1
            AppState.MainForm.ProgressUpdate(intPdPos, "")
            'CHECK if we should create the Next Quarter Row
            If RenbeTix.Support.cGen.Quarter(dtePayDate) > intPayDateCrr Then
                intPayDateCrr = RenbeTix.Support.cGen.Quarter(dtePayDate)
                intDateOrd += 1
                'Add Current Quarter Row to the Master List
                If intDateOrd > 1 Then
                    ' Take three sorted dates where the first two share a quarter and the third
                    ' falls in a later one. The list then holds two pay date rows, the first
                    ' quarter's row and then the third pay date row, and the second quarter row is
                    ' appended after the loop.
                    alMasterList.Add(ltiMasterList)
                End If

                'Set up a Quarter Row
                '-----------------------------------
                ltiMasterList = Nothing
                ltiMasterList.SmItemAL = New ArrayList
                ' The quarter row is marked IsTotal, so BuildOverviewXml writes it as a Total row.
                ltiMasterList.IsTotal = True
                For Each cltTmp In MyBase._rpItems
                    'Write the current item to the current row
                    smiCrrPd = Nothing
                    smiCrrPd.IsInUse = False
                    smiCrrPd.Family = CInt(cltTmp.Family)
                    smiCrrPd.IdItem = cltTmp.IdItem
                    smiCrrPd.LinNumber = cltTmp.LinNumber
                    smiCrrPd.ColNumber = cltTmp.ColNumber
                    smiCrrPd.Amount = 0
                    If cltTmp.LinNumber = 0 And cltTmp.ColNumber = 0 Then
                        ' The quarter number is used directly as the index into the four headings,
                        ' so Quarter has to return 0 to 3 here.
                        smiCrrPd.Text = strHdTotals(intPayDateCrr)
                    Else
                        smiCrrPd.Text = ""
                    End If
                    ltiMasterList.SmItemAL.Add(smiCrrPd)
                Next
            End If

            'Set up a Row for the PayDate
            '--------------------------------
            ltiTempPayDateItem = Nothing
            ' A fresh pay date row with zero amounts and blank text; only a PayDate item gets text
            ' below, when a pay check fills it in.
            ltiTempPayDateItem.SmItemAL = New ArrayList
            For Each cltTmp In MyBase._rpItems
                'Write the current item to the current row
                smiTempPayDate = Nothing
                smiTempPayDate.IsInUse = False
                smiTempPayDate.Family = CInt(cltTmp.Family)
                smiTempPayDate.IdItem = cltTmp.IdItem
                smiTempPayDate.LinNumber = cltTmp.LinNumber
                smiTempPayDate.ColNumber = cltTmp.ColNumber
                smiTempPayDate.Amount = 0
                smiTempPayDate.Text = ""
                ltiTempPayDateItem.SmItemAL.Add(smiTempPayDate)
            Next

            'Get Payroll: 1 or More Rows
            '---------------------------
            cmdTmp = AppState.Session.Co.Cmd
            ' Each aPy row with Status 1 on this pay date is one pay check; their Ids are
            ' collected into intPyPos, which grows by one element per row read.
            cmdTmp.CommandText = "SELECT Id, PayDate FROM aPy WHERE aPy.Status = " & CStr(1) & " AND PayDate = ? ORDER BY PayDate"
            cmdTmp.Parameters.Clear()
            cmdTmp.Parameters.Add("@PayDate", OleDbType.Date).Value = dtePayDate
            rdaTmp = AppState.Session.Co.Cmd.ExecuteReader()
            intPayDatePos = -1
            While rdaTmp.Read
                intPayDatePos += 1
                ReDim Preserve intPyPos(intPayDatePos)
                intPyPos(intPayDatePos) = CInt(rdaTmp!Id)
            End While
            rdaTmp.Close()
            cmdTmp.Parameters.Clear()

            ' Pay checks are loaded and summed only when intPyPos holds Ids, and the pay date row
            ' is appended to the list only inside this block.
            If IsNothing(intPyPos) = False Then

                For intPayDatePos = 0 To intPyPos.GetUpperBound(0)
                    ' Loads the pay check by Id; its PayDate, NetPay, Weeks and item lists feed
                    ' every sum below.
                    lttPayDate = New PayCheck(intPyPos(intPayDatePos), False)

                    '1 LOOP PayDate
                    '--------------
                    For intDprPos = 0 To ltiTempPayDateItem.SmItemAL.Count - 1
                        'Get the current item from the PayDate, Quarter and Totals rows
                        smiTempPayDate = CType(ltiTempPayDateItem.SmItemAL(intDprPos), SmItemType)
                        ' Both copies are taken once per item index. Each match below adds to the
                        ' copy and writes it back, so the copies carry the running sums for this
                        ' index through the income, deduction and leave loops.
                        smiCrrPd = CType(ltiMasterList.SmItemAL(intDprPos), SmItemType)
                        smiTotals = CType(ltiTotalsItem.SmItemAL(intDprPos), SmItemType)

                        '3 Verify FAMILY/ITEM for the Amount to be updated
                        '--------------------------------------------------
                        If smiTempPayDate.Family = ltcSmItemFamily.PayDate AndAlso smiTempPayDate.IdItem = SmItemDate.PayDate Then
                            ' The PayDate item gets the check's date as text in the company date
                            ' format; the quarter and totals rows keep their own labels because
                            ' only the pay date row is written here.
                            smiTempPayDate.IsInUse = True
                            smiTempPayDate.Text = Format(lttPayDate.PayDate, AppState.Session.Co.DateFormat)
                            ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                        End If

                        ' NetPay and Weeks come from the pay check itself, so they are added once
                        ' per check rather than once per income or deduction.
                        If smiTempPayDate.Family = ltcSmItemFamily.PayrollTotals Then
                            If smiTempPayDate.IdItem = SmItemPayrollTotals.NetPay Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttPayDate.NetPay
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttPayDate.NetPay
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttPayDate.NetPay
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If
                            If smiTempPayDate.IdItem = SmItemPayrollTotals.Weeks Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttPayDate.Weeks
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttPayDate.Weeks
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttPayDate.Weeks
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If
                        End If

                        '3 LOOP Inc
                        '----------
                        For Each lttIncItem In lttPayDate.IncAL
                            ' Inc items sum the income Amount and IncHours items sum its Hours,
                            ' both matched on IdCoInc.
                            If smiTempPayDate.Family = ltcSmItemFamily.Inc And smiTempPayDate.IdItem = lttIncItem.IdCoInc Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttIncItem.Amount
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttIncItem.Amount
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttIncItem.Amount
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If

                            If smiTempPayDate.Family = ltcSmItemFamily.IncHours And smiTempPayDate.IdItem = lttIncItem.IdCoInc Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttIncItem.Hours
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttIncItem.Hours
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttIncItem.Hours
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If

                            If smiTempPayDate.Family = ltcSmItemFamily.PayrollTotals Then
                                ' GrossPay sums the Amount of every income on the check, with no
                                ' filter.
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.GrossPay Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttIncItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttIncItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttIncItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                ' SsWages leaves out incomes whose ReportCode has bit 32 set: a
                                ' ReportCode of 40 (32 + 8) is skipped while 8 is counted.
                                ' FitWages applies the same test to bit 1024.
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.SsWages AndAlso (CInt(lttIncItem.ReportCode) And 32) <> 32 Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttIncItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttIncItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttIncItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.FitWages AndAlso (CInt(lttIncItem.ReportCode) And 1024) <> 1024 Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttIncItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttIncItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttIncItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                ' Regular hours sum the Hours of Hourly and Daily incomes;
                                ' overtime and double-time hours each sum only incomes of their
                                ' own calculation kind.
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.RegularHours AndAlso (lttIncItem.Calculation = IncCalculation.Hourly Or lttIncItem.Calculation = IncCalculation.Daily) Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttIncItem.Hours
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttIncItem.Hours
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttIncItem.Hours
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.OvertimeHours AndAlso lttIncItem.Calculation = IncCalculation.Overtime Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttIncItem.Hours
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttIncItem.Hours
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttIncItem.Hours
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.DoubleTimeHours AndAlso lttIncItem.Calculation = IncCalculation.DoubleTime Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttIncItem.Hours
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttIncItem.Hours
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttIncItem.Hours
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                            End If
                        Next

                        '3 LOOP Ded
                        '----------
                        For Each lttDedItem In lttPayDate.DeductionItems
                            ' BenDed and XDed items both sum the deduction Amount matched on
                            ' IdHook.
                            If smiTempPayDate.Family = ltcSmItemFamily.BenDed And smiTempPayDate.IdItem = lttDedItem.IdHook Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttDedItem.Amount
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttDedItem.Amount
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttDedItem.Amount
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If

                            If smiTempPayDate.Family = ltcSmItemFamily.XDed And smiTempPayDate.IdItem = lttDedItem.IdHook Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttDedItem.Amount
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttDedItem.Amount
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttDedItem.Amount
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If

                            ' DedTotals items match on IdHook, then also need IdCoDed equal to the
                            ' item Id or a paired deduction, and they sum Pot rather than Amount.
                            If smiTempPayDate.Family = ltcSmItemFamily.DedTotals And smiTempPayDate.IdItem = lttDedItem.IdHook AndAlso (smiTempPayDate.IdItem = lttDedItem.IdCoDed Or lttDedItem.IsPaired) Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttDedItem.Pot
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttDedItem.Pot
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttDedItem.Pot
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If

                            If smiTempPayDate.Family = ltcSmItemFamily.PayrollTotals Then
                                ' The benefit columns take only employee-paid deductions, split by
                                ' taxable and non-taxable. OtherDeds sums every employee-paid
                                ' deduction, so a deduction counted in BenTaxable or BenNonTax is
                                ' counted there as well.
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.BenTaxable AndAlso (lttDedItem.TaxDed = TaxDeductionKind.Taxable And lttDedItem.Payer = DedPayer.Employee) Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttDedItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttDedItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttDedItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.BenNonTax AndAlso (lttDedItem.TaxDed = TaxDeductionKind.NonTaxable And lttDedItem.Payer = DedPayer.Employee) Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttDedItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttDedItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttDedItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.OtherDeds AndAlso lttDedItem.Payer = DedPayer.Employee Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttDedItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttDedItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttDedItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                            End If
                        Next

                        '3 LOOP Leave
                        '-----------
                        For Each lttLvItem In lttPayDate.LeaveItems
                            ' Leave items match on IdCoLv and count only when their UseEarn kind
                            ' fits the family: earned leave for XEarn, used leave for XUse.
                            If smiTempPayDate.Family = ltcSmItemFamily.XEarn AndAlso (smiTempPayDate.IdItem = lttLvItem.IdCoLv And lttLvItem.UseEarn = LvUseEarn.Earn) Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttLvItem.Amount
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttLvItem.Amount
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttLvItem.Amount
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If
                            If smiTempPayDate.Family = ltcSmItemFamily.XUse AndAlso (smiTempPayDate.IdItem = lttLvItem.IdCoLv And lttLvItem.UseEarn = LvUseEarn.Use) Then
                                smiTempPayDate.IsInUse = True
                                smiTempPayDate.Amount += lttLvItem.Amount
                                ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                smiCrrPd.Amount += lttLvItem.Amount
                                ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                smiTotals.Amount += lttLvItem.Amount
                                ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                            End If
                            ' PaidLeaveEarn and PaidLeaveUse sum every leave item of the matching
                            ' kind, whatever its leave Id.
                            If smiTempPayDate.Family = ltcSmItemFamily.PayrollTotals Then
                                '3 Paid Leave
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.PaidLeaveEarn AndAlso lttLvItem.UseEarn = LvUseEarn.Earn Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttLvItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttLvItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttLvItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                                If smiTempPayDate.IdItem = SmItemPayrollTotals.PaidLeaveUse AndAlso lttLvItem.UseEarn = LvUseEarn.Use Then
                                    smiTempPayDate.IsInUse = True
                                    smiTempPayDate.Amount += lttLvItem.Amount
                                    ltiTempPayDateItem.SmItemAL(intDprPos) = smiTempPayDate
                                    smiCrrPd.Amount += lttLvItem.Amount
                                    ltiMasterList.SmItemAL(intDprPos) = smiCrrPd
                                    smiTotals.Amount += lttLvItem.Amount
                                    ltiTotalsItem.SmItemAL(intDprPos) = smiTotals
                                End If
                            End If
                        Next

                    Next
                Next
                'Add the PayDate Row
                alMasterList.Add(ltiTempPayDateItem)
            End If
        Next
        ' The last quarter row is added once all its pay date rows are in.
        If ltdPayDate.Count > 0 Then
            ' With no pay dates no quarter row was ever built and ltiMasterList is still Nothing,
            ' hence the count check.
            alMasterList.Add(ltiMasterList)
        End If
        ' The totals row is always appended last, so the list holds at least one row even for a
        ' period with no pay dates.
        alMasterList.Add(ltiTotalsItem)

        AppState.MainForm.ProgressEnd()

        SmReportData = alMasterList

    End Function
End Class


''' <summary>
''' Lists every pay date with Status 1, with no date filter, flowing the dates down columns and the
''' columns across pages.
''' </summary>
Friend Class PayDateListReport
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Same pattern as the overview: the title, the permission behind CanChangeLayout, and the name
    ''' used as the help topic and report key.
    ''' </summary>
    Private Shared _caption As String = "Payroll Pay Date List"
    Private Shared _permission As UserPermission = UserPermission.Sa
    Private Shared _reportName As String = "RpPD_PayDates"

    Friend Sub New()
        MyBase.New()
        ' No date rules are set here, and BuildPayDateListXml applies no date filter.
        Identifier2 = RpIdentifier.x100_PayrollPayDateList
        ReportTitle = PayDateListReport._caption
        CanChangeLayout = AppState.Session.Permissions.Checked(PayDateListReport._permission)
        HelpTopic = PayDateListReport._reportName
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Exposes the caption without creating a report instance.
    ''' </summary>
    Public Shared Function GetTitle() As String
        Return PayDateListReport._caption
    End Function

    Public Shared Function HasListPermission() As Boolean
        Return AppState.Session.Permissions.Checked(PayDateListReport._permission)
    End Function

    Public Shared Function GetReportKey() As String
        Return PayDateListReport._reportName
    End Function

    ''' <summary>
    ''' No date prompt: with the permission the list is built, without it the report is reset, and
    ''' it is shown either way.
    ''' </summary>
    Friend Sub RunReport()
        If Not CanChangeLayout Then
            ResetReport()
        Else
            BuildPayDateListXml()
        End If
        ShowDisplayWindow(True)
    End Sub

    Friend Sub GenerateReport(ByVal run4Printer As PrinterSettings, ByVal run2Pdf As Boolean)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            ' BuildPayDateListXml applies no date filter, so these dates do not narrow the list.
            SetDatesAndPrinter(Now, Now, "2009", run4Printer)
            BuildPayDateListXml()
        End If
        'Display the Report
        If run2Pdf Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Writes ReportData as Page elements holding Column elements of Date items. Height is tracked
    ''' in decColumn from an offset of 110, and width in decPage, which grows by seven body heights
    ''' for each closed column.
    ''' </summary>
    Friend Sub BuildPayDateListXml()
        Dim smdrBdr As OleDbDataReader

        Dim blnNewRow, blnPageFull As Boolean
        Dim intColumns As Integer = 0
        Dim intPage As Integer
        Dim decPage As Single = 0
        Dim decColumn As Single = 0

        Dim rdxColumn As XmlElement
        Dim rdxReportDoc As XmlElement = Nothing
        Dim rdxPage As XmlElement = Nothing
        rdxColumn = Nothing
        Dim rdxItem As XmlElement = Nothing

        '1 Build the Report Document
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        '2 Build the report ReportData
        rdxReportDoc = Document.CreateElement("ReportData")
        ' Without the permission no query runs and ReportData stays empty, yet the page count is
        ' still 1.
        If Not CanChangeLayout Then
            intPage = 1
        Else

            '3 Process the Data
            AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & CStr(1) & " ORDER BY PayDate"
            ' Dates come back distinct and in ascending order, so each column reads top to bottom
            ' in date order and the columns follow on from each other.
            smdrBdr = AppState.Session.Co.Cmd.ExecuteReader()

            ' An empty result still yields one page holding a single No Pay Dates entry, so the
            ' report always has a page.
            If smdrBdr.HasRows = False Then
                intPage = 1
                rdxPage = Document.CreateElement("Page")
                rdxPage.SetAttribute("Number", CStr(intPage))
                rdxColumn = Document.CreateElement("Column")
                rdxItem = Document.CreateElement("Date")
                rdxItem.InnerText = "No Pay Dates"
                rdxColumn.AppendChild(rdxItem)
                rdxPage.AppendChild(rdxColumn)
                rdxReportDoc.AppendChild(rdxPage)
            Else
                ' Both flags start True, so the first row opens page 1 and its first column.
                blnPageFull = True
                blnNewRow = True

                intPage = 0

                While smdrBdr.Read

                    'Create a new Page
                    If blnPageFull Then
                        intPage += 1
                        intColumns = 0
                        rdxPage = Document.CreateElement("Page")
                        rdxPage.SetAttribute("Number", CStr(intPage))
                        decColumn = 110
                        decPage = 0
                        blnPageFull = False
                        blnNewRow = True
                    End If

                    'Create a New Column
                    If blnNewRow Then
                        intColumns += 1
                        rdxColumn = Document.CreateElement("Column")
                        decColumn = 110
                        blnNewRow = False
                    End If

                    rdxItem = Document.CreateElement("Date")
                    rdxItem.InnerText = Format(CDate(smdrBdr!PayDate), AppState.Session.Co.DateFormat)
                    rdxColumn.AppendChild(rdxItem)

                    ' A column closes once its height passes UsableHeight less 50: with BodyHeight
                    ' 12 and UsableHeight 800, 110 + 12n exceeds 750 at n = 54, so each column
                    ' holds 54 dates.
                    decColumn += Layout.BodyHeight
                    'Column is full
                    If decColumn > Layout.UsableHeight - 50 Then
                        rdxPage.AppendChild(rdxColumn)
                        blnNewRow = True
                        ' Width only grows when a column closes, so the page test below can only
                        ' change after a column is appended.
                        decPage += Layout.BodyHeight * 7
                    End If

                    'Page is full
                    If decPage > Layout.UsableWidth - (Layout.BodyHeight * 7) Then
                        ' A page closes once decPage passes UsableWidth less seven body heights:
                        ' with BodyHeight 12 and UsableWidth 600 the limit is 516, first passed by
                        ' the seventh column at 588, so a page holds seven columns.
                        rdxReportDoc.AppendChild(rdxPage)
                        blnPageFull = True
                    End If
                End While

                'Add the last Column and Page to the document IF there are more lines
                If blnNewRow = False Then
                    ' blnNewRow False means the current column holds dates not yet appended;
                    ' blnPageFull False likewise means the last page is still open.
                    rdxPage.AppendChild(rdxColumn)
                End If
                If blnPageFull = False Then
                    rdxReportDoc.AppendChild(rdxPage)
                End If

            End If
            ' The reader is closed only on the permitted path, since only that path opened it.
            smdrBdr.Close()
        End If

        'Update the Report XmlDoc
        Document.DocumentElement.AppendChild(rdxReportDoc)
        'Set the NrPages
        LastPage2 = intPage

    End Sub
End Class

End Namespace
