' Builds a combined payroll report and turns it into paged XML or a delimited text file. The
' report has one row per employee, or per 1099 recipient, plus a final totals row. BuildXmlReport
' reads the report's settings and calls CmStoreData or CmStoreData1099 to fill the shared mRowData
' list. It then walks that list to emit heading, page and row elements. Each store method first
' creates one zeroed item per configured report item for every record, then runs several incidence
' queries and adds each amount into the record's item and into the totals item at the same
' position. ExportToFile reads the finished XML document back, and mRowData, mIncludeData and
' mPermission are Shared, so every instance reads and overwrites the same values.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb
Imports System.Xml
Imports System.IO


Namespace Reports

    ''' <summary>
    ''' A report item whose rows are assembled in memory from several queries rather than read from
    ''' one result set. The constructor fixes the identifier, the permission and the layout items.
    ''' RunReport or RunReportForRange then calls BuildXmlReport, or ResetReport when the session
    ''' lacks the permission.
    ''' </summary>
    Friend Class ReportForm : Inherits ReportItemBase


        '****  Private variables

        Private Shared mPermission As UserPermission
        ''' <summary>
        ''' Read from the "Include Data" setting at the start of every build, and read again by the
        ''' store methods. Values 0 and 1 select records that have at least one active payroll or
        ''' payment. Value 2 selects records whose own status is active or on leave. Value 1 also
        ''' drops every record row whose items outside family 12 all have a zero daily amount.
        ''' </summary>
        Private Shared mIncludeData As Integer
        ''' <summary>
        ''' Holds one RowDataType per selected record, in query order, with the totals row always
        ''' appended last. Each store method clears and refills it, and BuildXmlReport then reads
        ''' it, so its contents always belong to the last build of any instance.
        ''' </summary>
        Private Shared mRowData As ArrayList = New ArrayList


        '****  Private structures

        Private Structure CmItemType
            ''' <summary>
            ''' Starts False for every item. It is set True whenever an incidence line adds into
            ''' this item.
            ''' </summary>
            Public IsInUse As Boolean
            ''' <summary>
            ''' Copied from the report item; it decides which source fills the item. Family 12 is
            ''' filled from the record's own columns, 2 and 10 from the custom tables, and the other
            ''' families from incidence queries. BuildXmlReport treats 2, 10, 12 and 14 as text and
            ''' all others as numbers.
            ''' </summary>
            Public Family As Integer
            ''' <summary>
            ''' Together with Family, selects one column or incidence. For summed families it is
            ''' compared with the incidence's company Id or hook Id. For family 1 it picks one fixed
            ''' total, such as net pay for 4.
            ''' </summary>
            Public IdItem As Integer
            Public LinNumber As Integer
            ''' <summary>
            ''' A value of 0 makes the item a row label (Label1, Label2, ...) in BuildXmlReport. Any
            ''' other value makes it a numeric column with D, M, Q and Y children, and ExportToFile
            ''' later looks it up by this number.
            ''' </summary>
            Public ColNumber As Integer
            ''' <summary>
            ''' Sum of incidence values whose pay date equals the report start date exactly. All
            ''' four sums start at zero so that additions build totals from nothing.
            ''' </summary>
            Public DAmount As Decimal
            ''' <summary>
            ''' Sum of values whose pay-date month number equals the start date's month number.
            ''' </summary>
            Public MAmount As Decimal
            ''' <summary>
            ''' Sum of values whose pay-date quarter number equals the start date's quarter.
            ''' </summary>
            Public QAmount As Decimal
            ''' <summary>
            ''' Sum of values whose pay-date year equals the start date's year.
            ''' </summary>
            Public YAmount As Decimal
            ''' <summary>
            ''' Display text for text families. It stays Nothing when no branch assigns it, for
            ''' example a family 12 IdItem that is not listed.
            ''' </summary>
            Public Text As String
        End Structure

        ''' <summary>
        ''' One record's row of items. Because this is a structure, a copy taken from mRowData
        ''' shares the same CMItemAL list with the stored value but not IdRec or HasData. Item
        ''' changes made through the list reach mRowData directly, while a changed HasData must be
        ''' written back by index.
        ''' </summary>
        Private Structure RowDataType
            ''' <summary>
            ''' The record Id from the first query, or 0 for the totals row. It is also the index
            ''' into the lookup array that the store methods build for RowForId.
            ''' </summary>
            Public IdRec As Integer
            ''' <summary>
            ''' Set only by the mIncludeData = 1 filter, and only when some non-family-12 item has a
            ''' nonzero daily amount. Rows left False are removed.
            ''' </summary>
            Public HasData As Boolean
            ''' <summary>
            ''' Holds one CmItemType per entry of _rpItems, in the same order for every row, the
            ''' totals row included. Index cnt therefore names the same report item in any row,
            ''' which the totals updates depend on.
            ''' </summary>
            Public CMItemAL As ArrayList
        End Structure


        '****  Constructors

        Friend Sub New(ByVal vIdRp As RpIdentifier)
            MyBase.New()
            ' GetReportTitle2 reads the saved "Title" setting for this identifier and supplies the
            ' built-in text for it.
            Me.ReportTitle = GetReportTitle2(vIdRp)
            Me.HasData2 = True
            Me.Identifier2 = vIdRp
            ' PermissionFor is evaluated once per construction and kept in the Shared mPermission.
            ' CanChangeLayout records whether the session grants it, and both run methods branch
            ' on that flag without checking again.
            mPermission = PermissionFor(Me.Identifier2)
            Me.CanChangeLayout = AppState.Session2.Permissions.Checked(mPermission)

            ' The help topic is the group name from CmSpName, so all identifiers in one group
            ' share a topic.
            Me.HelpTopic = CmSpName(vIdRp)
            ' The configured report items are loaded once here. Their order fixes the order of
            ' items in every row built later and the order of heading items.
            Me._rpItems = LoadRpItems(vIdRp, True)

            ' No date range is offered, and the current date is the default. The build still reads
            ' DateStart2 for the period flags and DateEnd2 as the upper bound of the incidence
            ' queries.
            Me.AllowableDates2 = RpAllowableDates.NoDates
            Me.DefaultDates2 = RpDefaultDates.CurrentDate
            Me.ApplyPrinterSettings(False, False, "**", 0)

        End Sub


        '****   Methods

        Private Shared Function CmSpName(ByVal vIdRp As RpIdentifier) As String
            ' Maps an identifier to one of four group names. The three predefined ones give
            ' "RpCM_PreDefined", the six user-defined ones "RpCM_UserDefined", and the 1099
            ' overview its own name. Every other identifier, the 1099 user-defined ones included,
            ' falls into "RpCM1099_UserDefined".
            Select Case vIdRp
                Case RpIdentifier.RpCM_PreDefined1, RpIdentifier.RpCM_PreDefined2, RpIdentifier.RpCM_PreDefined3
                    Return "RpCM_PreDefined"
                Case RpIdentifier.rpCM_UserDefined1, RpIdentifier.rpCM_UserDefined2, RpIdentifier.rpCM_UserDefined3, _
                        RpIdentifier.rpCM_UserDefined4, RpIdentifier.rpCM_UserDefined5, RpIdentifier.rpCM_UserDefined6
                    Return "RpCM_UserDefined"
                Case RpIdentifier.RpCM1099_Overview
                    Return "RpCM1099_Overview"
                Case Else
                    Return "RpCM1099_UserDefined"
            End Select
        End Function

        Public Shared Function GetReportTitle2(ByVal vIdRp As RpIdentifier) As String
            ' Pairs each known identifier with its own built-in title text under the "Title" key.
            ' Identifiers not listed pass an empty string. The method is Shared, so the
            ' constructor and outside callers can use it alike.
            Select Case vIdRp
                Case RpIdentifier.RpCM_PreDefined1
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - Overview")
                Case RpIdentifier.RpCM_PreDefined2
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - Income")
                Case RpIdentifier.RpCM_PreDefined3
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - Tax/Deduction")
                Case RpIdentifier.rpCM_UserDefined1
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - User One")
                Case RpIdentifier.rpCM_UserDefined2
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - User Two")
                Case RpIdentifier.rpCM_UserDefined3
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - User Three")
                Case RpIdentifier.rpCM_UserDefined4
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - User Four")
                Case RpIdentifier.rpCM_UserDefined5
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - User Five")
                Case RpIdentifier.rpCM_UserDefined6
                    Return ReadDefaultSetting(vIdRp, "Title", "Combined Report - User Six")
                Case RpIdentifier.RpCM1099_Overview
                    Return ReadDefaultSetting(vIdRp, "Title", "Form 1099 Combined Report - Overview")
                Case RpIdentifier.rpCM1099_UserDefined1
                    Return ReadDefaultSetting(vIdRp, "Title", "Form 1099 Combined Report - User One")
                Case RpIdentifier.rpCM1099_UserDefined2
                    Return ReadDefaultSetting(vIdRp, "Title", "Form 1099 Combined Report - User Two")
                Case RpIdentifier.rpCM1099_UserDefined3
                    Return ReadDefaultSetting(vIdRp, "Title", "Form 1099 Combined Report - User Three")
                Case RpIdentifier.rpCM1099_UserDefined4
                    Return ReadDefaultSetting(vIdRp, "Title", "Form 1099 Combined Report - User Four")
                Case Else
                    Return ReadDefaultSetting(vIdRp, "Title", "")
            End Select
        End Function

        Public Shared Function IsPermitted(ByVal vIdRp As RpIdentifier) As Boolean
            ' Runs the same check as the constructor, so a caller can test the permission without
            ' building a report object.
            IsPermitted = AppState.Session2.Permissions.Checked(PermissionFor(vIdRp))
        End Function

        Private Shared Function PermissionFor(ByVal vIdRp As RpIdentifier) As UserPermission
            ' The standard combined reports need HumanResources only. Every other identifier,
            ' including all 1099 variants, gets the arithmetic sum of three UserPermission members
            ' cast back to the enum. How Checked judges that combined value is decided by the
            ' Permissions object.
            Select Case vIdRp
                Case RpIdentifier.RpCM_PreDefined1, RpIdentifier.RpCM_PreDefined2, RpIdentifier.RpCM_PreDefined3, _
                        RpIdentifier.rpCM_UserDefined1, RpIdentifier.rpCM_UserDefined2, RpIdentifier.rpCM_UserDefined3, _
                        RpIdentifier.rpCM_UserDefined4, RpIdentifier.rpCM_UserDefined5, RpIdentifier.rpCM_UserDefined6
                    Return UserPermission.HumanResources
                Case Else
                    Return CType(UserPermission.HumanResources + UserPermission.PayrollProcessing + UserPermission.ReportsOnly, UserPermission)
            End Select
        End Function

        Public Shared Function GetCategoryKey(ByVal vIdRp As RpIdentifier) As String
            ' Returns the same group names used as help topics, so categories and help topics
            ' group the same identifiers.
            GetCategoryKey = CmSpName(vIdRp)
        End Function

        ''' <summary>
        ''' Returns the mRowData row for a record Id. An Id with no row gets an empty item list,
        ''' so nothing is summed for it.
        ''' </summary>
        Private Shared Function RowForId(ByVal vIdRecAL() As Integer, ByVal vRecId As Integer) As RowDataType
            ' Relies on the index array the store method builds: slot vRecId holds the position in
            ' mRowData of the row for that record Id.
            Dim wRow As RowDataType
            ' An Id outside the array's bounds cannot belong to a stored row, and a negative Id is
            ' rejected too, so both go straight to the empty fallback.
            If vRecId >= 0 AndAlso vRecId <= vIdRecAL.GetUpperBound(0) Then
                wRow = CType(mRowData.Item(vIdRecAL(vRecId)), RowDataType)
                ' Slots that were never assigned hold 0, which points at the first stored row, so
                ' comparing IdRec is what separates a real hit from a default slot. Example: rows
                ' for Ids 5 and 12 fill slots 5 and 12. A lookup for Id 7 reads slot 7 = 0, finds
                ' the row with IdRec 5 and falls through to the fallback.
                If wRow.IdRec = vRecId Then Return wRow
            End If
            ' The fallback row is not added to mRowData and has no items. The callers' per-item
            ' loops therefore run zero times, and neither a record nor the totals change.
            wRow = Nothing
            wRow.CMItemAL = New ArrayList
            Return wRow
        End Function

        Public Sub RunReport()
            ' Without the permission the report is reset and shown as it is, with no date prompt
            ' and no build.
            If Not Me.CanChangeLayout Then ' No permission
                ResetReport()
                Me.ShowDisplayWindow(True)
            Else
                ' The build runs only after the user confirms the dates. Cancelling pops the
                ' session's form stack, and nothing is built or shown.
                If Me.PromptDates("") = DialogResult.OK Then
                    BuildXmlReport()
                    Me.ShowDisplayWindow(True)
                Else
                    AppState.Session2.FormStack.Pop()
                End If
            End If
        End Sub


        Public Sub RunReportForRange(ByVal vDateStart As Date, ByVal vDateEnd As Date, ByVal vSubTitle As String, _
                       ByVal vPrinterSettings As Printing.PrinterSettings, ByVal vAutoPrint As Boolean)

            ' Uses the same permission branch as RunReport, but the dates, subtitle and printer
            ' come from the caller instead of a prompt.
            If Not Me.CanChangeLayout Then ' No permission
                ResetReport()
            Else
                Me.SetDatesAndPrinter(vDateStart, vDateEnd, vSubTitle, vPrinterSettings)
                BuildXmlReport()
            End If
            ' Output runs whether or not the build ran. When vAutoPrint is True the report goes to
            ' SaveReport; otherwise it goes to PrintReport.
            If vAutoPrint Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub


        Public Sub BuildXmlReport()

            '****  Local variables

            Dim runningcolnumber As Boolean = True
            Dim pagenumber As Integer
            Dim currentpos As Single
            Dim startpos As Single
            Dim newpagerequired As Boolean
            Dim colnum As Integer
            Dim columnsperpage As Integer
            Dim item As clsRpItem
            Dim cmitem As CmItemType
            Dim rowdata As RowDataType
            Dim repdata As XmlElement
            Dim heading As XmlElement = Nothing
            Dim columnheadings As XmlElement
            Dim page As XmlElement = Nothing
            Dim row As XmlElement
            Dim txt, d, m, q, y As String
            txt = "" : d = "" : m = "" : q = "" : y = ""

            '****  Begin

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor ' Display Wait Cursor

            ' The page width in numeric columns, default 7. It is written into the output as
            ' ColumnsPerPage, and ExportToFile reads it back to decide how many columns each line
            ' gets.
            columnsperpage = CInt(Me.ReadDefaultSetting("Columns Per Page", "7"))

            ' Must be read before the store step, because both store methods choose their record
            ' query and their final filter from it.
            mIncludeData = CInt(ReadDefaultSetting(Me.Identifier2, "Include Data", "0"))

            ' These base-class steps run before the data step. The ReportData element built below
            ' is appended to the document element only at the end.
            Me.BuildReportXml()
            Me.WriteLayoutXml()
            Me.AddCompanyElement(False, False)
            Me.AddReportPeriod()
            ' The 1099 overview and its four user-defined variants read recipients and payments.
            ' Every other identifier reads employees and payrolls.
            Select Case Me.Identifier2
                Case RpIdentifier.RpCM1099_Overview, RpIdentifier.rpCM1099_UserDefined1, RpIdentifier.rpCM1099_UserDefined2, _
                        RpIdentifier.rpCM1099_UserDefined3, RpIdentifier.rpCM1099_UserDefined4
                    CmStoreData1099()
                Case Else
                    CmStoreData()
            End Select

            repdata = Me.Document.CreateElement("ReportData")

            ' The first page's rows start at the layout's start position, pushed down below the
            ' heading block.
            startpos = Me.Layout.StartPosition
            columnheadings = Me.Document.CreateElement("ColumnsPerPage")
            columnheadings.InnerText = CStr(columnsperpage)
            repdata.AppendChild(columnheadings)
            columnheadings = Me.Document.CreateElement("Heading")
            For Each item In Me._rpItems
                If item.ColNumber = 0 Then
                    If Not (item.LinNumber = 0) Then runningcolnumber = False
                End If
                If runningcolnumber Then
                    heading = Me.Document.CreateElement("Item")
                    heading.SetAttribute("Column", CStr(item.ColNumber))
                    heading.InnerText = item.Abbreviation
                    columnheadings.AppendChild(heading)
                End If
                ' Reset on each pass, so one skipped item does not suppress the next.
                runningcolnumber = True
            Next
            repdata.AppendChild(columnheadings)
            ' The heading block takes 2.7 heading heights, 1 plus 1.7. With a heading height of
            ' 10, rows begin 27 units below the start position.
            startpos += CSng(Me.Layout.HeadingHeight + CSng(Me.Layout.HeadingHeight * 1.7))

            pagenumber = 0
            newpagerequired = True
            ' Pages open lazily: the first row, and the first row after a break, create a new Page
            ' numbered from 1. Each store method always appends a totals row, so this loop runs at
            ' least once and page is set before the final append.
            For Each rowdata In mRowData
                If newpagerequired Then
                    pagenumber += 1
                    currentpos = startpos
                    page = Me.Document.CreateElement("Page")
                    page.SetAttribute("Number", CStr(pagenumber))
                    newpagerequired = False
                End If

                row = Me.Document.CreateElement("Row")

                colnum = 1
                ' Each item becomes an Item element carrying its column and line. Text families
                ' supply Text, and other families supply their four sums formatted with two
                ' decimals, for example 1234.5 as "1234.50".
                For Each cmitem In rowdata.CMItemAL
                    cmitem = cmitem
                    heading = Me.Document.CreateElement("Item")
                    heading.SetAttribute("Column", CStr(cmitem.ColNumber))
                    heading.SetAttribute("Line", CStr(cmitem.LinNumber))
                    ' Families 2, 10, 12 and 14 are taken as text, and any other family as
                    ' numeric.
                    Select Case cmitem.Family
                        Case 2, 10, 12, 14
                            txt = cmitem.Text
                        Case Else
                            d = Format(cmitem.DAmount, "0.00")
                            m = Format(cmitem.MAmount, "0.00")
                            q = Format(cmitem.QAmount, "0.00")
                            y = Format(cmitem.YAmount, "0.00")
                    End Select
                    ' A column-0 item puts its text on the Row as Label1, Label2 and so on, in
                    ' item order, and its Item element is still appended without children. Other
                    ' items get D, M, Q and Y children in that order, and ExportToFile reads them
                    ' by child index 0 to 3.
                    If cmitem.ColNumber = 0 Then
                        row.SetAttribute("Label" & colnum, txt)
                        colnum += 1
                    Else
                        columnheadings = Me.Document.CreateElement("D")
                        columnheadings.InnerText = d
                        heading.AppendChild(columnheadings)
                        columnheadings = Me.Document.CreateElement("M")
                        columnheadings.InnerText = m
                        heading.AppendChild(columnheadings)
                        columnheadings = Me.Document.CreateElement("Q")
                        columnheadings.InnerText = q
                        heading.AppendChild(columnheadings)
                        columnheadings = Me.Document.CreateElement("Y")
                        columnheadings.InnerText = y
                        heading.AppendChild(columnheadings)
                    End If
                    row.AppendChild(heading)
                Next
                page.AppendChild(row)
                ' Each row moves the position down 4.7 body heights (3 plus 1.7). Example: start
                ' 100, body height 10 and break 300 give positions 147, 194, 241, 288 and 335. The
                ' fifth row passes the break and closes the page.
                currentpos += (Me.Layout.BodyHeight * 3) + CSng(Me.Layout.BodyHeight * 1.7)

                ' A page is appended to ReportData when a row pushes past the break position. The
                ' row that overflowed stays on that page, and the next row opens a new one.
                If currentpos > Me.Layout.BreakPosition Then
                    newpagerequired = True
                    repdata.AppendChild(page)
                End If
            Next
            ' The last page is appended here only if the loop did not just close it, so no page is
            ' appended twice.
            If Not newpagerequired Then
                repdata.AppendChild(page)
            End If
            Me.Document.DocumentElement.AppendChild(repdata)
            ' Receives the number of pages created in this build.
            Me.LastPage2 = pagenumber

            System.Windows.Forms.Cursor.Current = Cursors.Default ' Display Default Cursor

        End Sub

        Private Sub CmStoreData()

            '****  Local variables

            Dim dr As OleDbDataReader
            Dim cnt As Integer
            Dim wRecId As Integer
            Dim wHasCustomData As Boolean
            Dim wReportThisDay As Boolean
            Dim wReportThisWeek As Boolean
            Dim wReportThisMonth As Boolean
            Dim wReportThisQuarter As Boolean
            Dim wReportThisYear As Boolean
            Dim OldestYr As String
            Dim TestDate As Date
            Dim wTestDate As Date
            Dim wIdRecAL() As Integer
            Dim wmonth As Integer
            Dim wquarter As Integer
            Dim wyear As Integer
            Dim item As clsRpItem
            Dim wAbbrev As String
            Dim wCmItem As CmItemType
            Dim wCmItem0 As CmItemType
            Dim wRow As RowDataType
            Dim wRow0 As RowDataType
            Dim wString As String

            '****  Begin

            wString = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, " & _
                "DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, " & _
                "Sex, Race, Badge, DateHired, DateRehired, DateRaise, DateEval, DateTerminated, " & _
                "aEm.Frequency, RetireAccount, RetireDateEligible, RetireDateEnrollment, ListPosition "

            ' Modes 0 and 1 take employees with at least one active payroll, and DISTINCT keeps
            ' one row per employee however many payrolls join. Mode 2 takes employees whose own
            ' status is active or on leave, with or without payrolls. Both sort by ListPosition,
            ' which fixes the row order in the output.
            Select Case mIncludeData
                Case 0, 1
                    wString &= "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm "
                    wString &= "WHERE aPy.Status = " & CStr(Status.Active) & " "
                    wString &= "ORDER BY ListPosition"
                Case 2 ' Active & on leave employees only
                    wString &= "FROM aEm "
                    wString &= "WHERE aEm.Status = " & CStr(Status.Active) & _
                        " OR aEm.Status = " & CStr(Status.Leave) & " "
                    wString &= "ORDER BY ListPosition"
            End Select

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            ' Every query in this method runs through the session's shared command object, and
            ' each reader is closed before the next query is set.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            ' The list is cleared only after the record query has executed, then refilled below.
            ' The start date's month, quarter and year numbers are taken once. Example: a start
            ' date of 15 May gives month 5 and quarter 2.
            mRowData.Clear()
            wHasCustomData = False
            TestDate = Me.DateStart2
            wmonth = DatePart(DateInterval.Month, TestDate)
            wquarter = DatePart(DateInterval.Quarter, TestDate)
            wyear = DatePart(DateInterval.Year, TestDate)
            ' The lower bound of every incidence query: 1 January of the year held in the registry
            ' settings.
            OldestYr = "1/1/" & AppState.RegistrySettings.Year

            ' First pass: one row per employee, and one item per report item in _rpItems order,
            ' with all sums at zero.
            While dr.Read
                wRow = Nothing
                wRow.IdRec = CInt(dr.Item("Id"))
                wRow.CMItemAL = New ArrayList

                For Each item In Me._rpItems

                    '****  Build the arraylist of all possible line items
                    '      ***** Note All money amounts must be set to zero for totals *****

                    wCmItem = Nothing

                    wCmItem.IsInUse = False
                    wCmItem.Family = CInt(item.Family)
                    wCmItem.IdItem = item.IdItem            ' Item Identifier
                    wCmItem.LinNumber = item.LinNumber        ' Line Number - Optional
                    wCmItem.ColNumber = item.ColNumber        ' Column Number
                    wCmItem.DAmount = 0
                    wCmItem.QAmount = 0
                    wCmItem.MAmount = 0
                    wCmItem.YAmount = 0

                    ' Family 12 items are filled now from the employee columns of the current
                    ' reader row, and IdItem picks the column. An IdItem not listed leaves Text as
                    ' Nothing.
                    If wCmItem.Family = 12 Then

                        Select Case wCmItem.IdItem

                            Case 2 ' Name
                                wCmItem.Text = cGen.FormatName(AppState.Session2.CompanyFormats.NameFormat, CStr(dr.Item("FirstName")), _
                                                                CStr(dr.Item("MiddleName")), CStr(dr.Item("LastName")), _
                                                                CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
                            Case 3 ' SSN/TIN
                                wCmItem.Text = CStr(dr.Item("SSAN"))

                            ' Only an 11-character value is masked, keeping its last four
                            ' characters, so 123-45-6789 becomes xxx-xx-6789. A value of any other
                            ' length is shown as stored.
                            Case 8 ' SSN/TIN, masked
                                Dim OldSSAN As String
                                OldSSAN = CStr(dr.Item("SSAN"))
                                If OldSSAN.Length = 11 Then
                                    wCmItem.Text = "xxx-xx-" & OldSSAN.Substring(7, 4)
                                Else
                                    wCmItem.Text = OldSSAN
                                End If

                            Case 4 ' Number
                                wCmItem.Text = CStr(dr.Item("EmNumber"))

                            Case 5 'Cm_Status
                                wCmItem.Text = cGen.StatusAsString(CType(dr.Item("Status"), Status))

                            Case 20 'bdy_CmDateOfBirth
                                wTestDate = CDate(dr.Item("DateOfBirth"))

                                ' A stored date equal to 1/1/1753 is shown as an empty cell, and
                                ' any other date uses the company's date format. The same test is
                                ' repeated for each date column below.
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 30 'Cm_HomePhone
                                wCmItem.Text = CStr(dr.Item("HomePhone"))

                            Case 31 'Cm_EmergencyPhone
                                wCmItem.Text = CStr(dr.Item("EmergencyPhone"))

                            Case 32 'Cm_SpouseName
                                wCmItem.Text = CStr(dr.Item("SpouseName"))

                            Case 33 'Cm_ContactName
                                wCmItem.Text = CStr(dr.Item("ContactName"))

                            Case 34 'Cm_MobilePhone
                                wCmItem.Text = CStr(dr.Item("MobilePhone"))

                            Case 36 'Cm_Race
                                wCmItem.Text = CStr(dr.Item("Race"))

                            Case 37 'Cm_Sex
                                wCmItem.Text = cGen.SexAsString(CStr(dr.Item("Sex")))

                            Case 41 'Cm_Employee Badge
                                wCmItem.Text = CStr(dr.Item("Badge"))

                            Case 42 'Cm_DateHired
                                wTestDate = CDate(dr.Item("DateHired"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 43 'Cm_DateRehired
                                wTestDate = CDate(dr.Item("DateRehired"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 44 'Cm_DateRaise
                                wTestDate = CDate(dr.Item("DateRaise"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 45 'Cm_DateEval
                                wTestDate = CDate(dr.Item("DateEval"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 46 'Cm_DateTerminated
                                wTestDate = CDate(dr.Item("DateTerminated"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 60
                                wCmItem.Text = cGen.FrequencyAsString(CType(dr.Item("Frequency"), Frequency))

                            Case 70
                                wCmItem.Text = CStr(dr.Item("RetireAccount"))

                            Case 71
                                wTestDate = CDate(dr.Item("RetireDateEligible"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 72
                                wTestDate = CDate(dr.Item("RetireDateEnrollment"))
                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                        End Select

                    ElseIf wCmItem.Family = 2 Then ' Custom Data
                        ' Custom-data items are left without text here. They only mark that the
                        ' custom table must be read in a later pass.
                        wHasCustomData = True

                    Else
                        ' Every other family starts with empty text, and its values come from the
                        ' incidence queries.
                        wCmItem.Text = ""

                    End If

                    ' CmItemType is a structure, so the list holds its own copy. Every later
                    ' change reads an item out, changes it and writes it back by index.
                    wRow.CMItemAL.Add(wCmItem)

                Next

                mRowData.Add(wRow)

            End While
            dr.Close()


            ' The totals row has IdRec 0 and is built from the same report items in the same
            ' order, so index cnt in any employee row matches index cnt here.
            wRow0 = Nothing
            wRow0.IdRec = 0

            wRow0.CMItemAL = New ArrayList

            For Each item In Me._rpItems

                '****  Build the arraylist of all possible line items
                '      ***** Note All money amounts must be set to zero for totals *****

                wCmItem0 = Nothing

                wCmItem0.IsInUse = False
                wCmItem0.Family = CInt(item.Family)
                wCmItem0.IdItem = item.IdItem            ' Item Identifier
                wCmItem0.LinNumber = item.LinNumber        ' Line Number - Optional
                wCmItem0.ColNumber = item.ColNumber        ' Column Number
                wCmItem0.DAmount = 0
                wCmItem0.QAmount = 0
                wCmItem0.MAmount = 0
                wCmItem0.YAmount = 0

                If item.LinNumber = 0 And item.ColNumber = 0 Then
                    wCmItem0.Text = "Totals"
                Else
                    wCmItem0.Text = ""
                End If

                wRow0.CMItemAL.Add(wCmItem0)

            Next

            ' Appended last. That is why the filter loops stop at Count - 2, and why
            ' BuildXmlReport writes the totals after all employees.
            mRowData.Add(wRow0)

            '****  Build the index array for using with the incidence data

            ReDim wIdRecAL(0)

            ' Builds the lookup from record Id to list position. The array grows to Id + 10,
            ' keeping existing slots, whenever an Id passes its upper bound. Example: Ids 5, 12
            ' and then the totals' 0: Id 5 grows it to 0..15 and sets slot 5 = 0, Id 12 sets slot
            ' 12 = 1, and the totals set slot 0 = 2.
            For cnt = 0 To mRowData.Count - 1

                wRow = CType(mRowData.Item(cnt), RowDataType)
                wRecId = wRow.IdRec

                If wRecId > wIdRecAL.GetUpperBound(0) Then
                    ReDim Preserve wIdRecAL(wRecId + 10)
                End If

                wIdRecAL(wRecId) = cnt

            Next


            '*****  If custom data is included, add custom data information to cmitem

            If wHasCustomData Then

                ' Runs one custom-table query per row, the totals row included. Writing into
                ' wRow.CMItemAL changes the stored row even though wRow is a copy, because both
                ' hold the same list object.
                For Each wRow In mRowData

                    wString = "SELECT * FROM aEmCustom " & _
                        "WHERE IdEm = " & CStr(wRow.IdRec)
                    AppState.Session2.CompanyFormats.Cmd.CommandText = wString

                    dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

                    ' If the custom table returns several rows for one Id, each pass overwrites
                    ' the texts, so the last row read wins. With no rows, the custom items keep no
                    ' text.
                    While dr.Read
                        For cnt = 0 To wRow.CMItemAL.Count - 1
                            wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)

                            If wCmItem.Family = 2 Then

                                ' IdItem values 0 to 7 pick Custom0 to Custom7. Any other IdItem
                                ' leaves the text unset.
                                Select Case wCmItem.IdItem

                                    Case 0 ' Item 0
                                        wCmItem.Text = CStr(dr.Item("Custom0"))
                                    Case 1 ' Item 1
                                        wCmItem.Text = CStr(dr.Item("Custom1"))
                                    Case 2 ' Item 2
                                        wCmItem.Text = CStr(dr.Item("Custom2"))
                                    Case 3 ' Item 3
                                        wCmItem.Text = CStr(dr.Item("Custom3"))
                                    Case 4 ' Item 4
                                        wCmItem.Text = CStr(dr.Item("Custom4"))
                                    Case 5 ' Item 5
                                        wCmItem.Text = CStr(dr.Item("Custom5"))
                                    Case 6 ' Item 6
                                        wCmItem.Text = CStr(dr.Item("Custom6"))
                                    Case 7 ' Item 7
                                        wCmItem.Text = CStr(dr.Item("Custom7"))

                                End Select

                                wRow.CMItemAL.Item(cnt) = wCmItem

                            End If

                        Next
                    End While
                    dr.Close()

                Next

            End If


            '****  Get totals information sitting in memory

            wRow0 = CType(mRowData.Item(mRowData.Count - 1), RowDataType)


            '****  Get information regarding incidences of those items
            '      (earnings, taxes, etc.) selected by the user


            '******   Payroll Incidences

            wString = "SELECT aPy.IdEm, aCoInc.ReportCode, aPy.PayDate, " & _
                    "aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount " & _
                "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) " & _
                "ON aPy.Id = aPyInc.IdPy " & _
                "WHERE aPy.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            ' Takes incidence lines on active payrolls dated from 1 January of the registry year
            ' through DateEnd2. The # delimiters make the dates literals for the provider.
            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            ' Each incidence line adds into its employee's item and into the totals item at the
            ' same index. A line whose employee has no row adds nothing anywhere, because RowForId
            ' returns an empty item list.
            While dr.Read

                ' The day flag needs an exact match with the start date, while the month, quarter
                ' and year flags compare only that part of the pay date. The query's date range
                ' decides which years can appear. Example with a start date of 15 May: a 3 April
                ' line counts toward quarter and year, but not month or day.
                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                wRecId = CInt(dr.Item("IdEm"))

                ' wRow is a copy, but its item list is the stored one, so items written back below
                ' update mRowData.
                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    ' The totals item at the same index. Both structures are changed locally and
                    ' written back to their own lists after each addition.
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '****  Earnings
                    If wCmItem.Family = 3 And wCmItem.IdItem = CInt(dr.Item("IdCoInc")) Then
                        ' Family 3 matches the line's company incidence Id and adds Amount. Family
                        ' 4 below matches the same Id but adds Hours. A line can feed both when
                        ' both items are in the layout.
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Amount"))
                            wCmItem0.DAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Amount"))
                            wCmItem0.MAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Amount"))
                            wCmItem0.QAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Amount"))
                            wCmItem0.YAmount += CDec(dr.Item("Amount"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Hours
                    If wCmItem.Family = 4 And wCmItem.IdItem = CInt(dr.Item("IdCoInc")) Then
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Hours"))
                            wCmItem0.DAmount += CDec(dr.Item("Hours"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Hours"))
                            wCmItem0.MAmount += CDec(dr.Item("Hours"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Hours"))
                            wCmItem0.QAmount += CDec(dr.Item("Hours"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Hours"))
                            wCmItem0.YAmount += CDec(dr.Item("Hours"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Paychecks

                    If wCmItem.Family = 1 Then

                        '****  Gross Pay
                        If wCmItem.IdItem = 1 Then
                            ' Item 1 adds the Amount of every incidence line, with no ReportCode
                            ' test.
                            wCmItem.IsInUse = True
                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("Amount"))
                                wCmItem0.DAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("Amount"))
                                wCmItem0.MAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("Amount"))
                                wCmItem0.QAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("Amount"))
                                wCmItem0.YAmount += CDec(dr.Item("Amount"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If

                        '****  Taxable Gross Income
                        If wCmItem.IdItem = 3 Then
                            ' Item 3 skips lines whose ReportCode has bit 32 set. Example:
                            ' ReportCode 33 gives 33 And 32 = 32, so the line is skipped;
                            ' ReportCode 1 gives 0, so it is added.
                            If (CInt(dr.Item("ReportCode")) And 32) <> 32 Then
                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Deductible Gross Income
                        If wCmItem.IdItem = 2 Then
                            ' Item 2 applies the same test to bit 1024. ReportCode 1025 is
                            ' skipped, and ReportCode 1 is added.
                            If (CInt(dr.Item("ReportCode")) And 1024) <> 1024 Then
                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Hours
                        If wCmItem.IdItem = 5 Then
                            ' Item 5 adds Hours only for Hours or SalaryX_Hours calculations.
                            ' Items 6 and 7 below add the same Hours column for Units and Days
                            ' calculations.
                            If CInt(dr.Item("Calculation")) = Calc.Hours Or _
                                        CInt(dr.Item("Calculation")) = Calc.SalaryX_Hours Then

                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.DAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.MAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.QAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.YAmount += CDec(dr.Item("Hours"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Units
                        If wCmItem.IdItem = 6 Then
                            If CInt(dr.Item("Calculation")) = Calc.Units Then

                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.DAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.MAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.QAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.YAmount += CDec(dr.Item("Hours"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Days
                        If wCmItem.IdItem = 7 Then
                            If CInt(dr.Item("Calculation")) = Calc.Days Then

                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.DAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.MAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.QAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.YAmount += CDec(dr.Item("Hours"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                    End If
                Next

            End While
            dr.Close()

            '****  Get information regarding deduction incidences

            '******   Payroll Deduction

            wString = "SELECT aPy.IdEm, aPy.PayDate, " & _
                "aCoDed.IdHook, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Amount " & _
                "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) " & _
                "ON aPy.Id = aPyDed.IdPy " & _
                "WHERE aPy.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            ' Deduction lines over the same active-payroll date range. IdHook, TaxDed and Payer
            ' come from the company deduction the line points to.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            While dr.Read

                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                wRecId = CInt(dr.Item("IdEm"))

                ' Uses the same record lookup as the incidence pass; employees without a row
                ' contribute nothing.
                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '***** Non-Taxable Deductions
                    If wCmItem.Family = 5 And wCmItem.IdItem = CInt(dr.Item("IdHook")) Then
                        ' Families 5 and 6 both compare the deduction's IdHook with IdItem and add
                        ' Amount in the same way.
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Amount"))
                            wCmItem0.DAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Amount"))
                            wCmItem0.MAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Amount"))
                            wCmItem0.QAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Amount"))
                            wCmItem0.YAmount += CDec(dr.Item("Amount"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Taxable Deductions
                    If wCmItem.Family = 6 And wCmItem.IdItem = CInt(dr.Item("IdHook")) Then
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Amount"))
                            wCmItem0.DAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Amount"))
                            wCmItem0.MAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Amount"))
                            wCmItem0.QAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Amount"))
                            wCmItem0.YAmount += CDec(dr.Item("Amount"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Paychecks

                    If wCmItem.Family = 1 Then

                        '****  WcPayState
                        If wCmItem.IdItem = 8 Then
                            ' Item 8 needs Payer 1 with TaxDed 1, and item 9 needs Payer 1 with
                            ' TaxDed 2. Item 10 needs only Payer 1, so any line counted by item 8
                            ' or 9 is also counted by item 10.
                            If CInt(dr.Item("TaxDed")) = 1 And CInt(dr.Item("Payer")) = 1 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  WcPayLocal
                        If wCmItem.IdItem = 9 Then
                            If CInt(dr.Item("TaxDed")) = 2 And CInt(dr.Item("Payer")) = 1 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  WcPayEmployer
                        If wCmItem.IdItem = 10 Then
                            If CInt(dr.Item("Payer")) = 1 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                    End If
                Next

            End While
            dr.Close()

            '****  Get information regarding pay method amounts

            '******   Payroll_PayMethod

            wString = "SELECT aPy.IdEm, aPy.PayDate, " & _
                "aPyLv.IdCoLv, aPyLv.UseEarn, aPyLv.Amount " & _
                "FROM aPy INNER JOIN (aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) " & _
                "ON aPy.Id = aPyLv.IdPy " & _
                "WHERE aPy.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            ' Pay-method lines from the same active payrolls and date range. UseEarn decides which
            ' family or item receives each Amount.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            While dr.Read

                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                wRecId = CInt(dr.Item("IdEm"))

                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '***** If first incidence is Cash Income
                    If wCmItem.Family = 7 Then
                        ' Family 7 takes lines for its own IdCoLv with UseEarn 1, and family 8
                        ' takes those with UseEarn 2.
                        If wCmItem.IdItem = CInt(dr.Item("IdCoLv")) And CByte(dr.Item("UseEarn")) = 1 Then

                            wCmItem.IsInUse = True
                            ' Set Daily Amount
                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("Amount"))
                                wCmItem0.DAmount += CDec(dr.Item("Amount"))
                            End If
                            ' Set Month-To-Date Amount
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("Amount"))
                                wCmItem0.MAmount += CDec(dr.Item("Amount"))
                            End If
                            ' Set Quarter-To-Date Amount
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("Amount"))
                                wCmItem0.QAmount += CDec(dr.Item("Amount"))
                            End If
                            ' Set Year-To-Date Amount
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("Amount"))
                                wCmItem0.YAmount += CDec(dr.Item("Amount"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If
                    End If

                    '***** If first incidence is a Non-Taxable Deduction
                    If wCmItem.Family = 8 Then
                        If wCmItem.IdItem = CInt(dr.Item("IdCoLv")) And CByte(dr.Item("UseEarn")) = 2 Then

                            wCmItem.IsInUse = True
                            ' Set Daily Amount
                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("Amount"))
                                wCmItem0.DAmount += CDec(dr.Item("Amount"))
                            End If
                            ' Set Month-To-Date Amount
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("Amount"))
                                wCmItem0.MAmount += CDec(dr.Item("Amount"))
                            End If
                            ' Set Quarter-To-Date Amount
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("Amount"))
                                wCmItem0.QAmount += CDec(dr.Item("Amount"))
                            End If
                            ' Set Year-To-Date Amount
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("Amount"))
                                wCmItem0.YAmount += CDec(dr.Item("Amount"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If
                    End If

                    '****  Paychecks

                    If wCmItem.Family = 1 Then

                        '****  WcPayMethod1
                        If wCmItem.IdItem = 11 Then
                            ' Items 11 and 12 total all pay-method lines by UseEarn 1 or 2,
                            ' whatever their IdCoLv.
                            If CByte(dr.Item("UseEarn")) = 1 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  WcPayMethod 2
                        If wCmItem.IdItem = 12 Then
                            If CByte(dr.Item("UseEarn")) = 2 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                    End If

                Next

            End While
            dr.Close()

            '****  Get information regarding paycheck posting information including
            '      net pay.

            '******   Payroll_Paycheck

            wString = "SELECT aPy.IdEm, aPy.PayDate, " & _
                "aPy.NetPay, aPy.CheckNumber " & _
                "FROM aPy WHERE aPy.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & _
                        OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            ' One row per active payroll in range, so item 4 sums NetPay once per payroll rather
            ' than once per incidence line.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            While dr.Read

                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                wRecId = CInt(dr.Item("IdEm"))

                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '****  Net Pay
                    If wCmItem.Family = 1 Then
                        If wCmItem.IdItem = 4 Then
                            wCmItem.IsInUse = True

                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.DAmount += CDec(dr.Item("NetPay"))
                            End If
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.MAmount += CDec(dr.Item("NetPay"))
                            End If
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.QAmount += CDec(dr.Item("NetPay"))
                            End If
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.YAmount += CDec(dr.Item("NetPay"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If
                    End If

                Next

            End While
            dr.Close()

            '****  Remove any items that have no data

            Dim rindex As Integer
            Dim irow As CmItemType

            ' In mode 1 an employee row is kept only when some item outside family 12 has a
            ' nonzero daily amount. Month, quarter and year sums are not tested, and the totals
            ' row, last in the list, is excluded and always kept.
            If mIncludeData = 1 Then
                For cnt = 0 To mRowData.Count - 2
                    wRow = CType(mRowData.Item(cnt), RowDataType)

                    For Each irow In wRow.CMItemAL

                        If irow.Family <> 12 Then

                            If irow.DAmount <> 0 Then
                                wRow.HasData = True
                                ' HasData has to be stored back, because wRow is a copy of the
                                ' structure in the list.
                                mRowData.Item(cnt) = wRow
                                Exit For
                            End If

                        End If
                    Next

                Next

                ' Removing from the end toward the start keeps the positions of rows not yet
                ' visited valid. The totals already include every removed row's month, quarter and
                ' year sums.
                For cnt = mRowData.Count - 2 To 0 Step -1

                    wRow = CType(mRowData.Item(cnt), RowDataType)

                    If wRow.HasData = False Then
                        mRowData.RemoveAt(cnt)
                    End If

                Next

            End If

        End Sub

        Private Sub CmStoreData1099()

            '****  Local variables

            Dim dr As OleDbDataReader
            Dim cnt As Integer
            Dim wRecId As Integer
            Dim wHasCustomData As Boolean
            Dim wReportThisDay As Boolean
            Dim wReportThisWeek As Boolean
            Dim wReportThisMonth As Boolean
            Dim wReportThisQuarter As Boolean
            Dim wReportThisYear As Boolean
            Dim OldestYr As String
            Dim TestDate As Date
            Dim wTestDate As Date
            Dim wIdRecAL() As Integer
            Dim wmonth As Integer
            Dim wquarter As Integer
            Dim wyear As Integer
            Dim item As clsRpItem
            Dim wAbbrev As String
            Dim wCmItem As CmItemType
            Dim wCmItem0 As CmItemType
            Dim wRow As RowDataType
            Dim wRow0 As RowDataType
            Dim wString As String

            '****  Begin

            wString = "SELECT DISTINCT aRc.Id, aRc.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN, " & _
                "DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, " & _
                "Sex, Race, " & _
                "aRc.FormType, aRc.Frequency, ListPosition "

            ' Uses the same selection modes as CmStoreData, applied to recipients and payments.
            ' Modes 0 and 1 need an active payment, and mode 2 takes active or on-leave
            ' recipients.
            Select Case mIncludeData

                Case 0, 1
                    wString &= "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc "
                    wString &= "WHERE aPa.Status = " & CStr(Status.Active) & " "
                    wString &= "ORDER BY ListPosition"

                Case 2
                    wString &= "FROM aRc "
                    wString &= "WHERE aRc.Status = " & CStr(Status.Active) & _
                        " OR aRc.Status = " & CStr(Status.Leave) & " "
                    wString &= "ORDER BY ListPosition"

            End Select

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            ' Clears and refills the shared list, as in CmStoreData. The start date's parts again
            ' drive the four period flags.
            mRowData.Clear()
            wHasCustomData = False
            TestDate = Me.DateStart2
            wmonth = DatePart(DateInterval.Month, TestDate)
            wquarter = DatePart(DateInterval.Quarter, TestDate)
            wyear = DatePart(DateInterval.Year, TestDate)
            OldestYr = "1/1/" & AppState.RegistrySettings.Year

            ' First pass: one row per recipient, with a zeroed item for each report item in layout
            ' order.
            While dr.Read
                wRow = Nothing
                wRow.IdRec = CInt(dr.Item("Id"))
                wRow.CMItemAL = New ArrayList

                For Each item In Me._rpItems

                    '****  Build the arraylist of all possible line items
                    '      ***** Note All money amounts must be set to zero for totals *****

                    wCmItem = Nothing

                    wCmItem.IsInUse = False
                    wCmItem.Family = CInt(item.Family)
                    wCmItem.IdItem = item.IdItem            ' Item Identifier
                    wCmItem.LinNumber = item.LinNumber        ' Line Number - Optional
                    wCmItem.ColNumber = item.ColNumber        ' Column Number
                    wCmItem.DAmount = 0
                    wCmItem.QAmount = 0
                    wCmItem.MAmount = 0
                    wCmItem.YAmount = 0

                    ' Family 12 texts come from recipient columns. Here the name uses the
                    ' NameFormat of AppState.Company, item 4 shows FederalEIN, and item 7 shows
                    ' the form type. None of the hire, raise or retirement columns are read.
                    If wCmItem.Family = 12 Then

                        Select Case wCmItem.IdItem

                            Case 2 ' Name
                                wCmItem.Text = cGen.FormatName(AppState.Company.NameFormat, CStr(dr.Item("FirstName")), _
                                                                CStr(dr.Item("MiddleName")), CStr(dr.Item("LastName")), _
                                                                CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
                            Case 3 ' SSN/TIN
                                wCmItem.Text = CStr(dr.Item("SSAN"))

                            Case 8 ' SSN/TIN, masked
                                Dim OldSSAN As String
                                OldSSAN = CStr(dr.Item("SSAN"))
                                If OldSSAN.Length = 11 Then
                                    wCmItem.Text = "xxx-xx-" & OldSSAN.Substring(7, 4)
                                Else
                                    wCmItem.Text = OldSSAN
                                End If

                            Case 4 ' Number
                                wCmItem.Text = CStr(dr.Item("FederalEIN"))

                            Case 7
                                wCmItem.Text = cGen.Form1099TypeAsString(CType(dr.Item("FormType"), Form1099Type))

                            Case 5 'Cm_Status
                                wCmItem.Text = cGen.StatusAsString(CType(dr.Item("Status"), Status))

                            Case 20 'bdy_CmDateOfBirth
                                wTestDate = CDate(dr.Item("DateOfBirth"))

                                If wTestDate = #1/1/1753# Then
                                    wCmItem.Text = ""

                                Else
                                    wCmItem.Text = Format(wTestDate, AppState.Session2.CompanyFormats.DateFormat)
                                End If

                            Case 30 'Cm_HomePhone
                                wCmItem.Text = CStr(dr.Item("HomePhone"))

                            Case 31 'Cm_EmergencyPhone
                                wCmItem.Text = CStr(dr.Item("EmergencyPhone"))

                            Case 32 'Cm_SpouseName
                                wCmItem.Text = CStr(dr.Item("SpouseName"))

                            Case 33 'Cm_ContactName
                                wCmItem.Text = CStr(dr.Item("ContactName"))

                            Case 34 'Cm_MobilePhone
                                wCmItem.Text = CStr(dr.Item("MobilePhone"))

                            Case 36 'Cm_Race
                                wCmItem.Text = CStr(dr.Item("Race"))

                            Case 37 'Cm_Sex
                                wCmItem.Text = cGen.SexAsString(CStr(dr.Item("Sex")))

                            Case 60
                                wCmItem.Text = cGen.FrequencyAsString(CType(dr.Item("Frequency"), Frequency))

                        End Select

                    ElseIf wCmItem.Family = 10 Then ' Custom Data
                        ' Family 10 is the custom-data family for recipients. It is filled later
                        ' from aRcCustom.
                        wHasCustomData = True

                    Else
                        wCmItem.Text = ""

                    End If

                    wRow.CMItemAL.Add(wCmItem)

                Next

                mRowData.Add(wRow)

            End While
            dr.Close()


            wRow0 = Nothing
            wRow0.IdRec = 0

            wRow0.CMItemAL = New ArrayList

            For Each item In Me._rpItems

                '****  Build the arraylist of all possible line items
                '      ***** Note All money amounts must be set to zero for totals *****

                wCmItem0 = Nothing

                wCmItem0.IsInUse = False
                wCmItem0.Family = CInt(item.Family)
                wCmItem0.IdItem = item.IdItem            ' Item Identifier
                wCmItem0.LinNumber = item.LinNumber        ' Line Number - Optional
                wCmItem0.ColNumber = item.ColNumber        ' Column Number
                wCmItem0.DAmount = 0
                wCmItem0.QAmount = 0
                wCmItem0.MAmount = 0
                wCmItem0.YAmount = 0

                If item.LinNumber = 0 And item.ColNumber = 0 Then
                    wCmItem0.Text = "Totals"
                Else
                    wCmItem0.Text = ""
                End If

                wRow0.CMItemAL.Add(wCmItem0)

            Next

            ' The totals row is appended last, built from the same items in the same order as
            ' every recipient row.
            mRowData.Add(wRow0)

            '****  Build the index array for using with the incidence data

            ReDim wIdRecAL(0)

            ' Builds the same Id-to-position lookup as CmStoreData, keyed by recipient Id.
            For cnt = 0 To mRowData.Count - 1

                wRow = CType(mRowData.Item(cnt), RowDataType)
                wRecId = wRow.IdRec

                If wRecId > wIdRecAL.GetUpperBound(0) Then
                    ReDim Preserve wIdRecAL(wRecId + 10)
                End If

                wIdRecAL(wRecId) = cnt

            Next


            '*****  If custom data is included, add custom data information to cmitem

            If wHasCustomData Then

                ' One aRcCustom query per row. Changes land in mRowData through the shared item
                ' list.
                For Each wRow In mRowData

                    wString = "SELECT * FROM aRcCustom " & _
                        "WHERE IdRc = " & CStr(wRow.IdRec)
                    AppState.Session2.CompanyFormats.Cmd.CommandText = wString

                    dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

                    While dr.Read
                        For cnt = 0 To wRow.CMItemAL.Count - 1
                            wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)

                            ' Only family 10 items take custom text, with IdItem 0 to 7 picking
                            ' Custom0 to Custom7.
                            If wCmItem.Family = 10 Then

                                Select Case wCmItem.IdItem

                                    Case 0 ' Item 0
                                        wCmItem.Text = CStr(dr.Item("Custom0"))
                                    Case 1 ' Item 1
                                        wCmItem.Text = CStr(dr.Item("Custom1"))
                                    Case 2 ' Item 2
                                        wCmItem.Text = CStr(dr.Item("Custom2"))
                                    Case 3 ' Item 3
                                        wCmItem.Text = CStr(dr.Item("Custom3"))
                                    Case 4 ' Item 4
                                        wCmItem.Text = CStr(dr.Item("Custom4"))
                                    Case 5 ' Item 5
                                        wCmItem.Text = CStr(dr.Item("Custom5"))
                                    Case 6 ' Item 6
                                        wCmItem.Text = CStr(dr.Item("Custom6"))
                                    Case 7 ' Item 7
                                        wCmItem.Text = CStr(dr.Item("Custom7"))

                                End Select

                                wRow.CMItemAL.Item(cnt) = wCmItem

                            End If

                        Next
                    End While
                    dr.Close()

                Next

            End If


            '****  Get totals information sitting in memory

            wRow0 = CType(mRowData.Item(mRowData.Count - 1), RowDataType)


            '****  Get information regarding incidences of those items
            '      (payments, taxes, etc.) selected by the user


            '******   Payment Incidences

            wString = "SELECT aPa.IdRc, aCoCmp.ReportCode, aPa.PayDate, " & _
                    "aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.Hours, aPaCmp.Amount " & _
                "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) " & _
                "ON aPa.Id = aPaCmp.IdPa " & _
                "WHERE aPa.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            While dr.Read

                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                ' Payment lines are keyed by recipient Id, and RowForId turns an unknown Id into a
                ' row with no items.
                wRecId = CInt(dr.Item("IdRc"))

                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '****  Payments
                    If wCmItem.Family = 50 And wCmItem.IdItem = CInt(dr.Item("IdCoCmp")) Then
                        ' Family 50 matches the payment incidence's company Id and adds Amount.
                        ' Family 51 below matches the same Id and adds Hours.
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Amount"))
                            wCmItem0.DAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Amount"))
                            wCmItem0.MAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Amount"))
                            wCmItem0.QAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Amount"))
                            wCmItem0.YAmount += CDec(dr.Item("Amount"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Hours
                    If wCmItem.Family = 51 And wCmItem.IdItem = CInt(dr.Item("IdCoCmp")) Then
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Hours"))
                            wCmItem0.DAmount += CDec(dr.Item("Hours"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Hours"))
                            wCmItem0.MAmount += CDec(dr.Item("Hours"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Hours"))
                            wCmItem0.QAmount += CDec(dr.Item("Hours"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Hours"))
                            wCmItem0.YAmount += CDec(dr.Item("Hours"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Paychecks

                    If wCmItem.Family = 1 Then

                        '****  Total Income
                        If wCmItem.IdItem = 15 Then
                            ' Item 15 adds the Amount of every payment incidence line, without any
                            ' further test.
                            wCmItem.IsInUse = True

                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("Amount"))
                                wCmItem0.DAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("Amount"))
                                wCmItem0.MAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("Amount"))
                                wCmItem0.QAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("Amount"))
                                wCmItem0.YAmount += CDec(dr.Item("Amount"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If

                        '****  Hours
                        If wCmItem.IdItem = 5 Then
                            ' Item 5 here counts Hours calculations only; SalaryX_Hours is not
                            ' included as it is in CmStoreData.
                            If CInt(dr.Item("Calculation")) = Calc.Hours Then

                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.DAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.MAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.QAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.YAmount += CDec(dr.Item("Hours"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Units
                        If wCmItem.IdItem = 6 Then
                            If CInt(dr.Item("Calculation")) = Calc.Units Then

                                wCmItem.IsInUse = True
                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.DAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.MAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.QAmount += CDec(dr.Item("Hours"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Hours"))
                                    wCmItem0.YAmount += CDec(dr.Item("Hours"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                    End If
                Next

            End While
            dr.Close()

            '****  Get information regarding tax incidences

            '******   Payment Taxes

            wString = "SELECT aPa.IdRc, aPa.PayDate, " & _
                "aCoTax.IdHook, aCoTax.TaxDed, aPaTax.Amount " & _
                "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) " & _
                "ON aPa.Id = aPaTax.IdPa " & _
                "WHERE aPa.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            ' Tax lines from active payments in the same date range. IdHook and TaxDed come from
            ' the company tax definition.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            While dr.Read

                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                wRecId = CInt(dr.Item("IdRc"))

                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '***** Taxes Withheld
                    If wCmItem.Family = 52 And wCmItem.IdItem = CInt(dr.Item("IdHook")) Then
                        ' Families 52 and 53 both compare IdHook with IdItem and add Amount.
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Amount"))
                            wCmItem0.DAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Amount"))
                            wCmItem0.MAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Amount"))
                            wCmItem0.QAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Amount"))
                            wCmItem0.YAmount += CDec(dr.Item("Amount"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '***** Other Deductions
                    If wCmItem.Family = 53 And wCmItem.IdItem = CInt(dr.Item("IdHook")) Then
                        wCmItem.IsInUse = True
                        ' Set Daily Amount
                        If wReportThisDay Then
                            wCmItem.DAmount += CDec(dr.Item("Amount"))
                            wCmItem0.DAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Month-To-Date Amount
                        If wReportThisMonth Then
                            wCmItem.MAmount += CDec(dr.Item("Amount"))
                            wCmItem0.MAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Quarter-To-Date Amount
                        If wReportThisQuarter Then
                            wCmItem.QAmount += CDec(dr.Item("Amount"))
                            wCmItem0.QAmount += CDec(dr.Item("Amount"))
                        End If
                        ' Set Year-To-Date Amount
                        If wReportThisYear Then
                            wCmItem.YAmount += CDec(dr.Item("Amount"))
                            wCmItem0.YAmount += CDec(dr.Item("Amount"))
                        End If

                        wRow.CMItemAL.Item(cnt) = wCmItem
                        wRow0.CMItemAL.Item(cnt) = wCmItem0

                    End If

                    '****  Paychecks

                    If wCmItem.Family = 1 Then

                        '****  State Taxes Withheld
                        If wCmItem.IdItem = 8 Then
                            ' Items 8 and 9 split tax lines by TaxDed 1 or 2. Item 10 adds every
                            ' tax line, so a line counted by 8 or 9 is counted again in 10.
                            If CInt(dr.Item("TaxDed")) = 1 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Local Taxes Withheld
                        If wCmItem.IdItem = 9 Then
                            If CInt(dr.Item("TaxDed")) = 2 Then
                                wCmItem.IsInUse = True

                                If wReportThisDay Then
                                    wCmItem.DAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.DAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisMonth Then
                                    wCmItem.MAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.MAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisQuarter Then
                                    wCmItem.QAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.QAmount += CDec(dr.Item("Amount"))
                                End If
                                If wReportThisYear Then
                                    wCmItem.YAmount += CDec(dr.Item("Amount"))
                                    wCmItem0.YAmount += CDec(dr.Item("Amount"))
                                End If

                                wRow.CMItemAL.Item(cnt) = wCmItem
                                wRow0.CMItemAL.Item(cnt) = wCmItem0

                            End If
                        End If

                        '****  Employment Taxes Withheld
                        If wCmItem.IdItem = 10 Then
                            wCmItem.IsInUse = True

                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("Amount"))
                                wCmItem0.DAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("Amount"))
                                wCmItem0.MAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("Amount"))
                                wCmItem0.QAmount += CDec(dr.Item("Amount"))
                            End If
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("Amount"))
                                wCmItem0.YAmount += CDec(dr.Item("Amount"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If

                    End If
                Next

            End While
            dr.Close()

            '****  Get information regarding payment posting information including
            '      net pay.

            '******   Payment_Paycheck

            wString = "SELECT aPa.IdRc, aPa.PayDate, " & _
                "aPa.NetPay, aPa.CheckNumber " & _
                "FROM aPa WHERE aPa.Status = " & CStr(Status.Active) & " AND PayDate BETWEEN #" & _
                        OldestYr & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# "

            AppState.Session2.CompanyFormats.Cmd.CommandText = wString
            ' One row per active payment in range, so item 4 sums NetPay once per payment.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

            While dr.Read

                wReportThisDay = (CDate(dr.Item("PayDate")) = Me.DateStart2)
                wReportThisMonth = (DatePart(DateInterval.Month, CDate(dr.Item("PayDate"))) = wmonth)
                wReportThisQuarter = (DatePart(DateInterval.Quarter, CDate(dr.Item("PayDate"))) = wquarter)
                wReportThisYear = (DatePart(DateInterval.Year, CDate(dr.Item("PayDate"))) = wyear)

                wRecId = CInt(dr.Item("IdRc"))

                wRow = RowForId(wIdRecAL, wRecId)

                For cnt = 0 To wRow.CMItemAL.Count - 1

                    wCmItem = CType(wRow.CMItemAL.Item(cnt), CmItemType)
                    wCmItem0 = CType(wRow0.CMItemAL.Item(cnt), CmItemType)

                    '****  Net Pay
                    If wCmItem.Family = 1 Then
                        If wCmItem.IdItem = 4 Then
                            wCmItem.IsInUse = True

                            If wReportThisDay Then
                                wCmItem.DAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.DAmount += CDec(dr.Item("NetPay"))
                            End If
                            If wReportThisMonth Then
                                wCmItem.MAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.MAmount += CDec(dr.Item("NetPay"))
                            End If
                            If wReportThisQuarter Then
                                wCmItem.QAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.QAmount += CDec(dr.Item("NetPay"))
                            End If
                            If wReportThisYear Then
                                wCmItem.YAmount += CDec(dr.Item("NetPay"))
                                wCmItem0.YAmount += CDec(dr.Item("NetPay"))
                            End If

                            wRow.CMItemAL.Item(cnt) = wCmItem
                            wRow0.CMItemAL.Item(cnt) = wCmItem0

                        End If
                    End If

                Next

            End While
            dr.Close()

            '****  Remove any items that have no data

            Dim rindex As Integer
            Dim irow As CmItemType

            ' Same keep rule as CmStoreData: mode 1 drops recipient rows with no nonzero daily
            ' amount outside family 12. The totals row is left out of the test and always kept.
            If mIncludeData = 1 Then
                For cnt = 0 To mRowData.Count - 2
                    wRow = CType(mRowData.Item(cnt), RowDataType)

                    For Each irow In wRow.CMItemAL

                        If irow.Family <> 12 Then

                            If irow.DAmount <> 0 Then
                                wRow.HasData = True
                                mRowData.Item(cnt) = wRow
                                Exit For
                            End If

                        End If
                    Next

                Next

                ' Walks backward so removals do not shift rows that have not been checked yet.
                For cnt = mRowData.Count - 2 To 0 Step -1

                    wRow = CType(mRowData.Item(cnt), RowDataType)

                    If wRow.HasData = False Then
                        mRowData.RemoveAt(cnt)
                    End If

                Next

            End If

        End Sub

        ''' <summary>
        ''' Writes the last built XML document to the file named by the report's file settings.
        ''' Quoting and the delimiter come from cRpFile, and an unrecognised delimiter gives an
        ''' empty one, so fields run together.
        ''' </summary>
        Friend Sub ExportToFile() Handles bf_File.ClickCreateFile
            Dim x As Integer
            Dim pos As Boolean

            Dim rp As New cRpFile(Me.Identifier2)
            Dim fil As StreamWriter
            Dim value As String
            Dim delim As String
            Dim quotes As String

            If rp.OptionQuotes Then
                quotes = """"
            Else
                quotes = ""
            End If
            Select Case rp.Delimiter
                Case RpDelimiter.Tab
                    delim = vbTab
                Case RpDelimiter.Comma
                    delim = ","
                Case RpDelimiter.SemiColon
                    delim = ";"
                Case RpDelimiter.Space
                    delim = " "
                Case Else
                    delim = ""
            End Select

            Dim columnstodisplay As Integer
            ' Needs a built document: the value is the ColumnsPerPage element that BuildXmlReport
            ' wrote.
            columnstodisplay = CInt(Me.Document.SelectSingleNode("//ColumnsPerPage").InnerText)

            Try
                fil = New StreamWriter(rp.FileSpec)

                Dim columntitle As XmlNode

                ' The heading line holds every Heading/Item text in document order, quoted when
                ' quotes are on and separated by the delimiter. The first flag suppresses the
                ' delimiter before the first field.
                If rp.OptionHeading Then
                    Dim first As Boolean
                    first = False
                    For Each columntitle In Me.Document.SelectNodes("//Heading/Item")
                        If Not columntitle Is Nothing Then
                            If first Then
                                fil.Write(delim)
                            Else
                                first = True
                            End If
                            value = columntitle.InnerText
                            fil.Write(quotes)
                            fil.Write(value)
                            fil.Write(quotes)
                        End If
                    Next
                    fil.WriteLine("")
                End If

                Dim rows As XmlNode
                Dim y As Integer
                ' Rows are written only when the totals option is on, and each Row becomes four
                ' lines, y = 0 to 3. Line y starts with the row's y-th attribute, or an empty
                ' field when the row has fewer attributes. Child y of each item for columns 1 to
                ' columnstodisplay follows, which is D, M, Q and Y in order.
                For Each rows In Me.Document.SelectNodes("//Page/Row")
                    If rp.OptionTotals Then
                        y = 0
                        Do
                            pos = False
                            If y > rows.Attributes.Count - 1 Then
                                value = ""
                            Else
                                value = rows.Attributes(y).Value
                            End If

                            ' pos is set before the column loop, so a delimiter precedes every
                            ' column value. Example: a row with Label1, Label2 and columns 1 and 2
                            ' writes Label1,D1,D2 and Label2,M1,M2. It then writes an empty first
                            ' field followed by Q1,Q2, and the same for Y1,Y2.
                            pos = True
                            fil.Write(quotes)
                            fil.Write(value)
                            fil.Write(quotes)

                            For x = 1 To columnstodisplay
                                ' The XPath selects the Item whose Column attribute equals x.
                                ' Label items (column 0), columns missing from the row and columns
                                ' above columnstodisplay are not written.
                                columntitle = rows.SelectSingleNode("Item[@Column=" & CStr(x) & "]")
                                If Not columntitle Is Nothing Then
                                    If pos Then
                                        fil.Write(delim)
                                    Else
                                        pos = True
                                    End If
                                    fil.Write(quotes)
                                    fil.Write(columntitle.ChildNodes(y).InnerText)
                                    fil.Write(quotes)
                                End If
                            Next
                            fil.WriteLine("")
                            y += 1
                        Loop While y <= 3
                    End If
                Next
                ' The writer is closed before the success message, so the file is complete when
                ' the message appears.
                fil.Close()
                MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch ex As System.IO.DirectoryNotFoundException
                ' Directory and access failures get their own messages, and any other exception
                ' shows its full text. In every failure case the success message is skipped.
                MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex2 As UnauthorizedAccessException
                MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex3 As Exception
                MessageBox.Show(ex3.ToString)
            End Try
        End Sub

    End Class

End Namespace
