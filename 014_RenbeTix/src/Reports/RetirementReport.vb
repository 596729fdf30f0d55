' Builds a retirement plan summary with one row per selected employee and a closing totals row.
' Each row carries the chosen employee and custom text fields plus period and year-to-date wage,
' hours, base and match deduction sums. The rows become Page, Row and Item elements in the base
' report's XML document and can also be exported to a delimited text file. RunReport (interactive)
' or GenerateReport (print or file) sets the dates and calls BuildReportData, which refills the
' shared _rowList and lays out pages. WriteReportToFile reads that same list, so it exports
' whatever the last build produced.
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' Each instance is one run of the report, but its computed rows live in the Shared _rowList. That
''' means the most recent BuildReportData of any instance is what WriteReportToFile exports.
''' </summary>
Friend Class RetirementReport
    Inherits ReportItemBase

    ''' <summary>
    ''' Structure to hold information about each line on the report
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure RowDataType
        ''' <summary>
        ''' Employee Id from aEm, used as the index into the lookup array that attaches custom and
        ''' payroll records to this row; the totals row uses 0.
        ''' </summary>
        Public IdRec As Integer
        Public HasData As Boolean
        Public Name As String
        ''' <summary>
        ''' Filled from the query only when the address option is 1; otherwise it stays a new, empty
        ''' cAddress so readers still have an object.
        ''' </summary>
        Public Address As cAddress
        ''' <summary>
        ''' Holds one boxed SmItemType per entry of _rpItems, in the same order for every employee
        ''' row and for the totals row, so one index means the same report item in every list.
        ''' </summary>
        Public SmItemAL As ArrayList
    End Structure

    ''' <summary>
    ''' Structure to hold information about a single item in a RowDataType structure.
    ''' </summary>
    ''' <remarks></remarks>
    Private Structure SmItemType
        ''' <summary>
        ''' Set True once any payroll amount or hours value has been added to the item; text items
        ''' never set it.
        ''' </summary>
        Public IsInUse As Boolean
        Public Family As Integer
        Public IdItem As Integer
        Public LinNumber As Integer
        Public ColNumber As Integer
        ''' <summary>
        ''' Running sum of income amounts, hours or deduction amounts for payroll items; starts at
        ''' zero for every item.
        ''' </summary>
        Public Amount As Decimal
        ''' <summary>
        ''' Display text for employee and custom items, which the output uses instead of Amount for
        ''' those families.
        ''' </summary>
        Public Text As String
    End Structure

    ''' <summary>
    ''' Shared, so the most recently constructed instance sets it; it names the permission that
    ''' decides CanChangeLayout.
    ''' </summary>
    Private Shared _permission As UserPermission
    ''' <summary>
    ''' Shared by all instances: BuildReportData clears and refills it with employee rows followed
    ''' by one totals row, and WriteReportToFile reads it afterwards.
    ''' </summary>
    Private Shared _rowList As New ArrayList

#Region " Constructors "

    ''' <summary>
    ''' The items loaded here fix which columns every later build and file export contains, and in
    ''' what line and column positions.
    ''' </summary>
    Friend Sub New()

        ' Identifier2 must be set before LoadRpItems reads it; it also keys every report setting
        ' read in BuildReportData.
        Me.Identifier2 = RpIdentifier.RpDN_Retirement
        Me.ReportTitle = GetTitle()

        Me.HasData2 = True

        ' Permissions
        _permission = UserPermission.RpDN_Retirement
        ' CanChangeLayout also serves as the access gate: RunReport and GenerateReport call
        ' ResetReport in place of building data when it is False.
        Me.CanChangeLayout = AppState.Session.Permissions.Checked(_permission)

        ' Master relative element name in XML document
        Me.HelpTopic = "RpDN_Retirement"

        ' Define items
        Me._rpItems = ReportItemBase.LoadRpItems(Me.Identifier2, True)

        ' Define allowable date options for report
        Me.AllowableDates2 = RpAllowableDates.EndDate

        ' Define default date options for report
        Me.DefaultDates2 = RpDefaultDates.DateRange

        Me.ApplyPrinterSettings(False, False, "**", 0)

    End Sub

#End Region

#Region " Title "

    ''' <summary>
    ''' Returns the saved title for this report, or the built-in title when no title setting exists;
    ''' being Shared, it needs no instance.
    ''' </summary>
    Public Shared Function GetTitle() As String
        Return ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpDN_Retirement, "Title", "Retirement Plan Summary Report")
    End Function

#End Region

#Region " Authorize user "

    ''' <summary>
    ''' Shared check callers can use before creating the report; it tests the same permission the
    ''' constructor uses for CanChangeLayout.
    ''' </summary>
    Public Shared Function HasPermission() As Boolean

        Return AppState.Session.Permissions.Checked(UserPermission.RpDN_Retirement)

    End Function

#End Region

#Region " XML name "

    ''' <summary>
    ''' Returns the same key the constructor assigns to HelpTopic.
    ''' </summary>
    Public Shared Function ReportKey() As String

        Return "RpDN_Retirement"

    End Function

#End Region

#Region " Start report "

    ''' <summary>
    ''' Interactive entry point. Restricted users get a reset report shown. Otherwise the date
    ''' prompt must return OK before data is built and displayed.
    ''' </summary>
    Public Sub RunReport()

        If Me.CanChangeLayout = False Then

            ' Warn user this report is restricted
            Me.ResetReport()

            ' Close tasks properly
            Me.ShowDisplayWindow(True)

        Else

            ' Let user specify options to filter the report
            Select Case Me.PromptDates("")

                Case Windows.Forms.DialogResult.OK

                    ' Load report
                    Me.BuildReportData()

                    ' Close tasks properly
                    Me.ShowDisplayWindow(True)

                Case Else
                    ' Any prompt result other than OK abandons the run and pops the top form off
                    ' the session form stack without showing a report window.
                    AppState.Session.FormStack.Pop()

            End Select

        End If

    End Sub

#End Region

#Region " Execute background for print or file "

    ''' <summary>
    ''' Non-interactive path: the caller's dates, pay code and printer take the place of the prompt,
    ''' then the result goes to a file or the printer.
    ''' </summary>
    Public Sub GenerateReport(ByVal e_BeginDate As Date, _
        ByVal e_EndDate As Date, ByVal e_PayCode As String, _
        ByVal e_PrinterSettings As System.Drawing.Printing.PrinterSettings, _
        ByVal e_RxToFile As Boolean)

        ' Restricted users get ResetReport in place of a build. Otherwise dates and printer are
        ' set first, because the queries in BuildReportData read DateStart2 and DateEnd2.
        If Me.CanChangeLayout = False Then

            ' Warn user this report is restricted
            Me.ResetReport()

        Else

            ' Initialize filter options for report
            Me.SetDatesAndPrinter(e_BeginDate, e_EndDate, e_PayCode, e_PrinterSettings)

            ' Load report
            Me.BuildReportData()

        End If

        ' Runs after either branch: True writes through SaveReport, False sends the report to
        ' PrintReport.
        If e_RxToFile = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If

    End Sub

#End Region

#Region " Load report "

    ''' <summary>
    ''' Works in two passes. Pass 1 reads settings, writes layout and heading elements, loads
    ''' employees and their custom and payroll values, and accumulates everything into _rowList plus
    ''' a totals row. Pass 2 walks _rowList and groups Row elements into Page elements by vertical
    ''' position, then sets LastPage2 to the page count.
    ''' </summary>
    Public Sub BuildReportData()

        ' Data Page Variables
        Dim dr As Data.OleDb.OleDbDataReader
        Dim i As Integer
        Dim mFoundTotals, mFirstPage As Boolean
        Dim mTestDate As Date

        Dim mFormat As FormatName

        ' Report Element Variables
        Dim mReportDataElement, mPageElement, mRowElement, mItemElement As System.Xml.XmlElement
        Dim mCompanyElement As System.Xml.XmlElement = Nothing
        Dim mDataHeadingElement As System.Xml.XmlElement = Nothing

        ' Company deduction Ids of the base and match retirement deductions; payroll deduction
        ' records count only when their IdCoDed equals one of these.
        Dim mAmtDefaultBase, mAmtDefaultMatch As Integer

        ' Employee Id of the current payroll record, checked against the lookup array bounds
        ' before it is used as an index.
        Dim mIgnoreRecordValue As Integer

        ' Common Variables
        Dim a, x, z As Integer
        Dim mStr, mStr1 As String
        Dim mRowData, mRowTotal As RowDataType
        Dim mSmItem, mSmItemTotal As SmItemType
        ' Maps employee Id to row position plus one, so an entry of 0 means that employee has no
        ' row on the report.
        Dim avmEmLines() As Integer

        ' Vertical position below the last row placed on the current page during pass 2.
        Dim mDataPosition As Single
        Dim mPageCount As Integer

        Dim mReportLine As clsRpItem

        Dim mIncludeEmAddress As Integer
        Dim mIncludeOption As Integer

        Dim mColumnsPerPage, mLinesPerRow As Integer

        Dim mIncludeCoHead, mIncludeCoPar, mIncludeCoAcct As Boolean
        Dim mIncludeCoAdmin, mIncludeCoPhone As Boolean


        ' Initialize
        mIncludeEmAddress = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Address Option", "1")
        ' Selects which of the five employee queries below is used; with no saved setting it is 2.
        mIncludeOption = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Option", "2")

        mColumnsPerPage = Me.ReadDefaultSetting("Columns Per Page", "3")
        mLinesPerRow = Me.ReadDefaultSetting("Lines Per Row", "3")
        ' These five flags become the HeadingOptions string, one character each, in the order
        ' heading, plan name, account, administrator, telephone.
        mIncludeCoHead = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Company Heading", "1")
        mIncludeCoPar = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Company Plan Name", "1")
        mIncludeCoAcct = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Company Account", "1")
        mIncludeCoAdmin = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Company Administrator", "0")
        mIncludeCoPhone = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Company Telephone", "0")


        ' Shows the wait cursor for the whole build; the default cursor is restored at the end of
        ' the method.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Layout, company, and period elements are written before ReportData is created;
        ' ReportData itself is attached to the document element only after both passes.
        Me.BuildReportXml()

        Me.WriteLayoutXml()

        ' Initialize company information, deduction, and income records for report
        Me.AddCompanyElement(False, False)

        ' Initialize report elements
        Me.AddReportPeriod()

        ' Every settings, heading, page and row element built below is appended under this
        ' element.
        mReportDataElement = Me.Document.CreateElement("ReportData")

        mPageElement = Nothing
        mRowElement = Nothing
        mItemElement = Nothing

        ' **** PASS 1 **** - Preprocess data to determine correctly formatted report content 

        Dim mDataPosition1 As Single
        ' mDataPosition1 collects heading heights so that pass 2 knows where the first data row of
        ' each page starts.
        mDataPosition1 = Layout.StartPosition

        ' Save report option settings enabling report writer to recreate the report.
        mCompanyElement = Me.Document.CreateElement("ColumnsPerPage")
        mCompanyElement.InnerText = mColumnsPerPage
        mReportDataElement.AppendChild(mCompanyElement)

        mCompanyElement = Me.Document.CreateElement("LinesPerRow")
        mCompanyElement.InnerText = mLinesPerRow
        mReportDataElement.AppendChild(mCompanyElement)

        mCompanyElement = Me.Document.CreateElement("IncludeAddress")
        ' CBool turns option 1 into True and 0 into False, so IncludeAddress is stored as Boolean
        ' text rather than the numeric option.
        mCompanyElement.InnerText = CStr(CBool(mIncludeEmAddress))
        mReportDataElement.AppendChild(mCompanyElement)

        ' Setup company information
        Dim mCompanyHeadingElement As System.Xml.XmlElement
        mCompanyHeadingElement = Me.Document.CreateElement("CompanyHeading")

        mCompanyElement = Me.Document.CreateElement("HeadingOptions")

        ' Builds a five-character string of 0 and 1 flags; with the default settings it becomes
        ' 11100.
        If mIncludeCoHead = True Then
            mStr1 = "1"
        Else
            mStr1 = "0"
        End If

        If mIncludeCoPar = True Then
            mStr1 = mStr1 & "1"
        Else
            mStr1 = mStr1 & "0"
        End If

        If mIncludeCoAcct = True Then
            mStr1 = mStr1 & "1"
        Else
            mStr1 = mStr1 & "0"
        End If

        If mIncludeCoAdmin = True Then
            mStr1 = mStr1 & "1"
        Else
            mStr1 = mStr1 & "0"
        End If

        If mIncludeCoPhone = True Then
            mStr1 = mStr1 & "1"
        Else
            mStr1 = mStr1 & "0"
        End If

        mCompanyElement.InnerText = mStr1
        mCompanyHeadingElement.AppendChild(mCompanyElement)

        ' Adds one heading height per set flag among characters 1 to 4; the first character does
        ' not move the position. With 11100 that is two heading heights, then a further 10 below.
        For a = 1 To 4
            If mStr1.Substring(a, 1) = "1" Then mDataPosition1 = mDataPosition1 + Layout.HeadingHeight
        Next a

        mDataPosition1 = mDataPosition1 + 10

        mCompanyElement = Me.Document.CreateElement("Name")
        ' Plan name, account, administrator and telephone come from the company Retire settings
        ' and are stored whatever their heading flags say; each is empty text when unset.
        mStr1 = AppState.Session.Co.GetSetting("Retire", "Name", "")
        mCompanyElement.InnerText = mStr1
        mCompanyHeadingElement.AppendChild(mCompanyElement)

        mCompanyElement = Me.Document.CreateElement("Account")
        mStr1 = AppState.Session.Co.GetSetting("Retire", "Account", "")
        mCompanyElement.InnerText = mStr1
        mCompanyHeadingElement.AppendChild(mCompanyElement)

        mCompanyElement = Me.Document.CreateElement("Administrator")
        mStr1 = AppState.Session.Co.GetSetting("Retire", "Administrator", "")
        mCompanyElement.InnerText = mStr1
        mCompanyHeadingElement.AppendChild(mCompanyElement)

        mCompanyElement = Me.Document.CreateElement("Phone")
        mStr1 = AppState.Session.Co.GetSetting("Retire", "Phone", "")
        mCompanyElement.InnerText = mStr1
        mCompanyHeadingElement.AppendChild(mCompanyElement)

        mReportDataElement.AppendChild(mCompanyHeadingElement)

        ' Save selected item information
        mDataHeadingElement = Me.Document.CreateElement("DataHeading")

        ' Iterate through each item that user requested for the report.
        For Each mReportLine In Me._rpItems
            ' One heading Item per selected report item, carrying its line, column and
            ' abbreviation; the data Items in pass 2 use the same Line and Column attributes.
            mItemElement = Me.Document.CreateElement("Item")
            mItemElement.SetAttribute("Line", mReportLine.LinNumber)
            mItemElement.SetAttribute("Column", mReportLine.ColNumber)
            mItemElement.InnerText = mReportLine.Abbreviation
            mDataHeadingElement.AppendChild(mItemElement)
        Next

        mReportDataElement.AppendChild(mDataHeadingElement)

        ' Determine position that indicates when to break to another page. 
        If mLinesPerRow = 1 Then
            ' Reserves room for the column headings: 3 lines per row adds 3.5 heading heights, 1
            ' line per row adds 1.3. The total is where each page's first row begins.
            mDataPosition1 = mDataPosition1 + CSng((Layout.HeadingHeight * mLinesPerRow) + (Layout.HeadingHeight * 0.3))
        Else
            mDataPosition1 = mDataPosition1 + CSng((Layout.HeadingHeight * mLinesPerRow) + (Layout.HeadingHeight * 0.5))
        End If

        ' Initialize Page Variables
        mPageCount = 0
        ' While mFirstPage is True, the next row processed must open a new Page element.
        mFirstPage = True

        ' Define additional criteria that Employees must meet
        mAmtDefaultBase = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.RetireBase, "**")
        ' The anchor lookup supplies a default Id, and a saved setting for this report replaces it
        ' when present.
        mAmtDefaultBase = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Id Base Deduction", mAmtDefaultBase)

        mAmtDefaultMatch = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.RetireMatch, "**")
        mAmtDefaultMatch = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Id Match Deduction", mAmtDefaultMatch)

        ' Determine the employee name format
        mFormat = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Name Format", 23)

        ' Define main data record
        mStr = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, DateOfBirth, HomePhone, DateHired, DateRehired, DateTerminated, RetireAccount, RetireDateEligible, RetireDateEnrollment, ListPosition"
        ' Address columns are selected only under the same test the read loop uses before reading
        ' them.
        If mIncludeEmAddress = 1 Then
            mStr = mStr & ", Street1, Street2, City, State, PostalCode, IncludeCountry, Country "
        Else
            mStr = mStr & " "
        End If

        ' Define main query
        Select Case mIncludeOption
            ' Option 0: employees who are active or on leave.
            Case 0
                mStr = mStr & "FROM aEm WHERE aEm.Status = " & tkStatus.Active & " OR aEm.Status = " & tkStatus.Leave & " ORDER BY ListPosition"
            ' Option 1: active employees only.
            Case 1
                mStr = mStr & "FROM aEm WHERE aEm.Status = " & tkStatus.Active & " ORDER BY ListPosition"
            ' Option 2: active or on-leave employees holding the base deduction. DISTINCT keeps
            ' one row per employee from the join.
            Case 2
                mStr = mStr & "FROM aEm INNER JOIN aEmDed ON aEm.Id = aEmDed.IdEm WHERE aEmDed.IdCoDed = " & mAmtDefaultBase & " AND (aEm.Status = " & tkStatus.Active & " OR aEm.Status = " & tkStatus.Leave & ") ORDER BY ListPosition"
            ' Option 3: employees with any pay record dated in the report range, whatever their
            ' status. The join returns one row per pay record, which DISTINCT collapses to one per
            ' employee.
            Case 3
                mStr = mStr & "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN #" & RenbeTix.Support.cGen.SqlDate(Me.DateStart2) & "# AND #" & RenbeTix.Support.cGen.SqlDate(Me.DateEnd2) & "# ORDER BY ListPosition"
            ' Option 4: employees holding the base deduction and having pay in the range. The
            ' dates are placed between # delimiters in the form SqlDate returns.
            Case 4
                mStr = mStr & "FROM (aEm INNER JOIN aEmDed ON aEm.Id = aEmDed.IdEm) INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN #" & RenbeTix.Support.cGen.SqlDate(Me.DateStart2) & "# AND #" & RenbeTix.Support.cGen.SqlDate(Me.DateEnd2) & "# AND aEmDed.IdCoDed = " & mAmtDefaultBase & " ORDER BY ListPosition"
        End Select

        ' Initialize query for employee and custom records
        AppState.Session.Co.Cmd.CommandText = mStr

        ' Execute the query
        dr = AppState.Session.Co.Cmd.ExecuteReader

        ' Closing the reader in Finally frees the shared command for the next query even when a
        ' field conversion throws.
        Try
            ' Initialize array
            _rowList.Clear()

            ' Initialize flag indicating an optional custom record exists for the employee
            mFoundTotals = False

            ' Process the query
            Do While dr.Read

                ' Clear row data
                mRowData = New RowDataType
                ' This Id is the key later used to attach custom fields and payroll records to
                ' this row.
                mRowData.IdRec = dr.Item("Id")

                ' Define the employee name in the specific format
                mRowData.Name = RenbeTix.Support.cGen.FormatName( _
                    mFormat, _
                    dr.Item("FirstName"), _
                    dr.Item("MiddleName"), _
                    dr.Item("LastName"), _
                    dr.Item("Prefix"), _
                    dr.Item("Suffix"))

                ' A new cAddress per row gives Lines2 and the file export an object to read even
                ' when addresses were not selected.
                mRowData.Address = New cAddress
                If mIncludeEmAddress = 1 Then
                    mRowData.Address.Street1 = dr.Item("Street1")
                    mRowData.Address.Street2 = dr.Item("Street2")
                    mRowData.Address.City = dr.Item("City")
                    mRowData.Address.State = dr.Item("State")
                    mRowData.Address.PostalCode = dr.Item("PostalCode")
                    mRowData.Address.IncludeCountry = dr.Item("IncludeCountry")
                    mRowData.Address.Country = dr.Item("Country")
                End If

                ' Initialize the row with blank values for each item selected
                mRowData.SmItemAL = New ArrayList
                ' Builds one SmItemType per report item in _rpItems order; payroll items start at
                ' zero and are filled by the later payroll queries.
                For Each mReportLine In Me._rpItems

                    ' Clear item data
                    mSmItem = New SmItemType
                    mSmItem.IsInUse = False
                    mSmItem.Family = mReportLine.Family
                    mSmItem.IdItem = mReportLine.IdItem
                    mSmItem.LinNumber = mReportLine.LinNumber
                    mSmItem.ColNumber = mReportLine.ColNumber
                    mSmItem.Amount = 0

                    ' Store individual item values in the array for the row
                    If mSmItem.Family = RpItemFamily.AuItem Then
                        Select Case mSmItem.IdItem
                            Case AuItem.ItemSSAN
                                mSmItem.Text = dr.Item("SSAN")

                            Case AuItem.ItemEmNumber
                                mSmItem.Text = dr.Item("EmNumber")

                            ' The stored status code is converted to display text.
                            Case AuItem.ItemStatus
                                mSmItem.Text = RenbeTix.Support.cGen.StatusAsString(dr.Item("Status"))

                            Case AuItem.ItemDateOfBirth
                                mTestDate = CDate(dr.Item("DateOfBirth"))
                                ' A stored date of 1/1/1753 is treated as no date and printed
                                ' blank; any other date uses the company date format, and the date
                                ' items below follow the same rule.
                                If mTestDate = #1/1/1753# Then
                                    mSmItem.Text = ""
                                Else
                                    mSmItem.Text = Format(mTestDate, AppState.Company.DateFormat)
                                End If

                            Case AuItem.ItemHomePhone
                                mSmItem.Text = dr.Item("HomePhone")

                            Case AuItem.ItemDateHired
                                mTestDate = CDate(dr.Item("DateHired"))
                                If mTestDate = #1/1/1753# Then
                                    mSmItem.Text = ""
                                Else
                                    mSmItem.Text = Format(mTestDate, AppState.Company.DateFormat)
                                End If

                            Case AuItem.ItemDateRehired
                                mTestDate = CDate(dr.Item("DateRehired"))
                                If mTestDate = #1/1/1753# Then
                                    mSmItem.Text = ""
                                Else
                                    mSmItem.Text = Format(mTestDate, AppState.Company.DateFormat)
                                End If

                            Case AuItem.ItemDateTerminated
                                mTestDate = CDate(dr.Item("DateTerminated"))
                                If mTestDate = #1/1/1753# Then
                                    mSmItem.Text = ""
                                Else
                                    mSmItem.Text = Format(mTestDate, AppState.Company.DateFormat)
                                End If

                            Case AuItem.ItemRetirementAccount
                                mSmItem.Text = dr.Item("RetireAccount")

                            Case AuItem.ItemDateEligible
                                mTestDate = CDate(dr.Item("RetireDateEligible"))
                                If mTestDate = #1/1/1753# Then
                                    mSmItem.Text = ""
                                Else
                                    mSmItem.Text = Format(mTestDate, AppState.Company.DateFormat)
                                End If


                            Case AuItem.ItemDateEnrollment
                                mTestDate = CDate(dr.Item("RetireDateEnrollment"))
                                If mTestDate = #1/1/1753# Then
                                    mSmItem.Text = ""
                                Else
                                    mSmItem.Text = Format(mTestDate, AppState.Company.DateFormat)
                                End If

                        End Select

                    ElseIf mSmItem.Family = RpItemFamily.CuItem Then
                        ' Flag indicating additionally records are required from aEmCustom
                        mFoundTotals = True

                    Else

                        ' Other families start with empty text; payroll items show their Amount
                        ' later instead.
                        mSmItem.Text = ""

                    End If

                    ' The structure is boxed into the list. Any later change must read a copy out,
                    ' modify it, and store it back at the same index.
                    mRowData.SmItemAL.Add(mSmItem)

                Next

                ' Save the row
                _rowList.Add(mRowData)
            Loop

        Finally
            ' Clean up query
            dr.Close()
        End Try

        ' Build a totals row
        mRowTotal = New RowDataType
        ' The totals row has Id 0 and the label Totals:. It is never entered in the lookup array;
        ' instead each payroll addition to an employee row is repeated on it.
        mRowTotal.IdRec = 0
        mRowTotal.Name = "Totals:"
        mRowTotal.Address = New cAddress

        ' Initialize the totals row with blank values for each item selected
        mRowTotal.SmItemAL = New ArrayList
        ' Built in the same _rpItems order as the employee rows, so index x addresses the same
        ' item in a row and in the totals row.
        For Each mReportLine In Me._rpItems
            ' Clear item data
            mSmItem = New SmItemType
            mSmItem.IsInUse = False
            mSmItem.Family = mReportLine.Family
            mSmItem.IdItem = mReportLine.IdItem
            mSmItem.LinNumber = mReportLine.LinNumber
            mSmItem.ColNumber = mReportLine.ColNumber
            mSmItem.Amount = 0
            mSmItem.Text = ""
            mRowTotal.SmItemAL.Add(mSmItem)
        Next

        ' Define a quick reference for employee row locations
        ReDim avmEmLines(0)
        ' Example: rows for Ids 5 and 12. Id 5 grows the array to upper bound 15 and stores 1 at
        ' index 5. Id 12 fits and stores 2 at index 12. Every other index stays 0.
        For a = 0 To _rowList.Count - 1
            mRowData = _rowList.Item(a)
            x = mRowData.IdRec
            If x > avmEmLines.GetUpperBound(0) Then
                ' Grows to the Id plus ten spare slots, keeping existing entries, so nearby larger
                ' Ids do not force another resize.
                ReDim Preserve avmEmLines(x + 10)
            End If
            ' Stores position plus one so that the default 0 can mean no row.
            avmEmLines(x) = a + 1
        Next a

        ' Get values for optional aEmCustom fields
        If mFoundTotals = True Then

            ' Iterate through employees
            For Each mRowData In _rowList

                ' One query per employee row, run only when at least one selected item belongs to
                ' the custom family.
                mStr = "SELECT * FROM aEmCustom WHERE IdEm = " & mRowData.IdRec

                ' Initialize query for employee and custom records
                AppState.Session.Co.Cmd.CommandText = mStr

                ' Execute the query
                dr = AppState.Session.Co.Cmd.ExecuteReader

                Do While dr.Read

                    ' Find matching row elements
                    For z = 0 To mRowData.SmItemAL.Count - 1
                        ' mRowData is a structure copy, but its SmItemAL is the same list stored
                        ' in _rowList. Writing the item back at index z therefore updates the
                        ' report row.
                        mSmItem = mRowData.SmItemAL.Item(z)
                        If mSmItem.Family = RpItemFamily.CuItem Then
                            Select Case mSmItem.IdItem
                                Case CuItem.ItemCustom0
                                    mSmItem.Text = dr.Item("Custom0")

                                Case CuItem.ItemCustom1
                                    mSmItem.Text = dr.Item("Custom1")

                                Case CuItem.ItemCustom2
                                    mSmItem.Text = dr.Item("Custom2")

                                Case CuItem.ItemCustom3
                                    mSmItem.Text = dr.Item("Custom3")

                                Case CuItem.ItemCustom4
                                    mSmItem.Text = dr.Item("Custom4")

                                Case CuItem.ItemCustom5
                                    mSmItem.Text = dr.Item("Custom5")

                                Case CuItem.ItemCustom6
                                    mSmItem.Text = dr.Item("Custom6")

                                Case CuItem.ItemCustom7
                                    mSmItem.Text = dr.Item("Custom7")

                            End Select
                            mRowData.SmItemAL.Item(z) = mSmItem
                        End If
                    Next z

                Loop

                ' Clean up query
                dr.Close()

            Next

        End If

        ' Get aPyInc information
        mStr = "SELECT aPy.IdEm, aCoInc.ReportCode, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & tkStatus.Active & " AND PayDate BETWEEN #" & RenbeTix.Support.cGen.SqlDate(Me.DateStart2) & "# AND #" & RenbeTix.Support.cGen.SqlDate(Me.DateEnd2) & "# "

        ' Initialize query
        AppState.Session.Co.Cmd.CommandText = mStr

        ' Execute query
        dr = AppState.Session.Co.Cmd.ExecuteReader

        ' Period income pass: only active pay records with PayDate inside the report range are
        ' read. Each record adds to the matching items of its employee's row and of the totals
        ' row.
        Do While dr.Read

            ' Skip income that is W2 excluded
            If (CInt(dr.Item("ReportCode")) And 32) <> 32 Then

                ' Find matching row elements
                mIgnoreRecordValue = dr.Item("IdEm")
                ' Records for employees beyond the array bounds, or mapped to 0, have no report
                ' row and are ignored.
                If mIgnoreRecordValue <= avmEmLines.GetUpperBound(0) Then
                    i = avmEmLines(mIgnoreRecordValue) - 1
                    If i >= 0 Then
                        mRowData = _rowList.Item(i)

                        ' Assign item to data
                        For x = 0 To mRowData.SmItemAL.Count - 1
                            mSmItem = mRowData.SmItemAL.Item(x)
                            mSmItemTotal = mRowTotal.SmItemAL.Item(x)

                            ' If W2 amount
                            If mSmItem.Family = RpItemFamily.RtItem And mSmItem.IdItem = RtItem.ItemW2 Then
                                mSmItem.IsInUse = True
                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Amount"))
                                mRowData.SmItemAL.Item(x) = mSmItem

                                ' The totals item at the same index gets the same addition, so
                                ' each total equals the sum over the employee rows.
                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Amount"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal

                            End If

                            ' If Hrs amount
                            If mSmItem.Family = RpItemFamily.RtItem And mSmItem.IdItem = RtItem.ItemHrs AndAlso (CInt(dr.Item("Calculation")) = ftIncomeCalc.Hour Or CInt(dr.Item("Calculation")) = ftIncomeCalc.SalHour) Then
                                mSmItem.IsInUse = True
                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Hours"))
                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Hours"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal

                            End If

                        Next x

                    End If
                End If

            End If

        Loop

        ' Clean up query
        dr.Close()

        ' Get aPyDed Information
        mStr = "SELECT aPy.IdEm, aCoDed.Id AS IdCoDed, aCoDed.IdHook, aCoDed.IsPaired, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Pot, aPyDed.Amount FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy WHERE aPy.Status = " & tkStatus.Active & " AND PayDate BETWEEN #" & RenbeTix.Support.cGen.SqlDate(Me.DateStart2) & "# AND #" & RenbeTix.Support.cGen.SqlDate(Me.DateEnd2) & "# "

        ' Initialize query
        AppState.Session.Co.Cmd.CommandText = mStr

        ' Execute the query
        dr = AppState.Session.Co.Cmd.ExecuteReader

        ' Period deduction pass. Records are matched to items by comparing the company deduction
        ' Id with the base and match Ids chosen earlier.
        Do While dr.Read

            ' Find matching row elements
            mIgnoreRecordValue = dr.Item("IdEm")
            If mIgnoreRecordValue <= avmEmLines.GetUpperBound(0) Then
                i = avmEmLines(mIgnoreRecordValue) - 1
                If i >= 0 Then
                    mRowData = _rowList.Item(i)

                    ' Assign item to data
                    For x = 0 To mRowData.SmItemAL.Count - 1
                        mSmItem = mRowData.SmItemAL.Item(x)
                        mSmItemTotal = mRowTotal.SmItemAL.Item(x)

                        ' Base and Both items add deductions whose company Id equals the base
                        ' deduction Id.
                        If mSmItem.Family = RpItemFamily.RtItem AndAlso (mSmItem.IdItem = RtItem.ItemBaseEmployee Or mSmItem.IdItem = RtItem.ItemBothEmployee) Then
                            If mAmtDefaultBase = CInt(dr.Item("IdCoDed")) Then
                                mSmItem.IsInUse = True

                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Amount"))

                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Amount"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal
                            End If
                        End If

                        ' Match and Both items add the match deduction, so a Both item holds base
                        ' plus match: base 50 and match 25 give 75.
                        If mSmItem.Family = RpItemFamily.RtItem AndAlso (mSmItem.IdItem = RtItem.ItemMatchEmployee Or mSmItem.IdItem = RtItem.ItemBothEmployee) Then
                            If mAmtDefaultMatch = CInt(dr.Item("IdCoDed")) Then
                                mSmItem.IsInUse = True

                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Amount"))

                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Amount"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal
                            End If
                        End If
                    Next x

                End If
            End If

        Loop

        ' Clean up query
        dr.Close()

        ' Get aPyInc information
        ' Just ytd income
        mStr = "SELECT aPy.IdEm, aCoInc.ReportCode, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & tkStatus.Active & " AND PayDate BETWEEN #1/1/" & AppState.Program.Year & "# AND #" & RenbeTix.Support.cGen.SqlDate(Me.DateEnd2) & "# "

        ' Initialize query
        AppState.Session.Co.Cmd.CommandText = mStr

        ' Execute the query
        dr = AppState.Session.Co.Cmd.ExecuteReader

        ' Year-to-date income follows the period rules, but covers January 1 of
        ' AppState.Program.Year through the end date and feeds only the YTD wage and hours items.
        Do While dr.Read

            ' Skip income that is W2 excluded
            If (CInt(dr.Item("ReportCode")) And 32) <> 32 Then

                ' Find matching row elements
                mIgnoreRecordValue = dr.Item("IdEm")
                If mIgnoreRecordValue <= avmEmLines.GetUpperBound(0) Then
                    i = avmEmLines(mIgnoreRecordValue) - 1
                    If i >= 0 Then
                        mRowData = _rowList.Item(i)

                        ' Assign item to data
                        For x = 0 To mRowData.SmItemAL.Count - 1
                            mSmItem = mRowData.SmItemAL.Item(x)
                            mSmItemTotal = mRowTotal.SmItemAL.Item(x)

                            ' If W2 amount
                            If mSmItem.Family = RpItemFamily.RtItem And mSmItem.IdItem = RtItem.ItemW2YTD Then
                                mSmItem.IsInUse = True
                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Amount"))
                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Amount"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal

                            End If

                            ' If Hrs amount
                            If mSmItem.Family = RpItemFamily.RtItem And mSmItem.IdItem = RtItem.ItemHrsYTD AndAlso (CInt(dr.Item("Calculation")) = ftIncomeCalc.Hour Or CInt(dr.Item("Calculation")) = ftIncomeCalc.SalHour) Then
                                mSmItem.IsInUse = True
                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Hours"))
                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Hours"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal

                            End If

                        Next x

                    End If
                End If

            End If

        Loop

        ' Clean up query
        dr.Close()

        ' Get aPyDed information
        mStr = "SELECT aPy.IdEm, aCoDed.Id AS IdCoDed, aCoDed.IdHook, aCoDed.IsPaired, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Pot, aPyDed.Amount FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy WHERE aPy.Status = " & tkStatus.Active & " AND PayDate BETWEEN #1/1/" & AppState.Program.Year & "# AND #" & RenbeTix.Support.cGen.SqlDate(Me.DateEnd2) & "# "

        ' Initialize query
        AppState.Session.Co.Cmd.CommandText = mStr

        ' Execute the query
        dr = AppState.Session.Co.Cmd.ExecuteReader

        ' Year-to-date deductions over the same span, accumulated into the YTD base, match and
        ' both items exactly as in the period pass.
        Do While dr.Read

            ' Find matching row elements
            mIgnoreRecordValue = dr.Item("IdEm")
            If mIgnoreRecordValue <= avmEmLines.GetUpperBound(0) Then
                i = avmEmLines(mIgnoreRecordValue) - 1
                If i >= 0 Then
                    mRowData = _rowList.Item(i)

                    ' Assign item to data
                    For x = 0 To mRowData.SmItemAL.Count - 1
                        mSmItem = mRowData.SmItemAL.Item(x)
                        mSmItemTotal = mRowTotal.SmItemAL.Item(x)

                        If mSmItem.Family = RpItemFamily.RtItem AndAlso (mSmItem.IdItem = RtItem.ItemBaseYTDEmployee Or mSmItem.IdItem = RtItem.ItemBothYTDEmployee) Then
                            If mAmtDefaultBase = CInt(dr.Item("IdCoDed")) Then
                                mSmItem.IsInUse = True
                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Amount"))
                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Amount"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal
                            End If
                        End If

                        If mSmItem.Family = RpItemFamily.RtItem AndAlso (mSmItem.IdItem = RtItem.ItemMatchYTDEmployee Or mSmItem.IdItem = RtItem.ItemBothYTDEmployee) Then
                            If mAmtDefaultMatch = CInt(dr.Item("IdCoDed")) Then
                                mSmItem.IsInUse = True
                                mSmItem.Amount = mSmItem.Amount + CDec(dr.Item("Amount"))
                                mRowData.SmItemAL.Item(x) = mSmItem

                                mSmItemTotal.Amount = mSmItemTotal.Amount + CDec(dr.Item("Amount"))
                                mRowTotal.SmItemAL.Item(x) = mSmItemTotal
                            End If
                        End If

                    Next x

                End If
            End If

        Loop

        ' Clean up query
        dr.Close()

        ' Add row with totals only
        _rowList.Add(mRowTotal)

        ' **** PASS 2 **** - Creates the pages and row for the report                   

        ' Process the array
        For Each mRowData In _rowList

            ' Pass 2 runs over the employee rows and the totals row appended last. A page opens
            ' for the first row and after any row that crossed BreakPosition, and each new page
            ' restarts below the headings.
            If mFirstPage = True Then
                mPageCount = mPageCount + 1
                mDataPosition = mDataPosition1
                mPageElement = Me.Document.CreateElement("Page")
                mPageElement.SetAttribute("Number", mPageCount)

                mFirstPage = False
            End If

            mRowElement = Me.Document.CreateElement("Row")
            ' The label is the formatted employee name, or Totals: for the final row.
            mRowElement.SetAttribute("Label", mRowData.Name)


            ' Lines2(0) and Lines2(1) supply the row's two address lines; the totals row's empty
            ' cAddress gives whatever those return for an empty address.
            If mIncludeEmAddress = 1 Then

                mCompanyElement = Me.Document.CreateElement("Address1")
                mCompanyElement.InnerText = mRowData.Address.Lines2(0)
                mRowElement.AppendChild(mCompanyElement)

                mCompanyElement = Me.Document.CreateElement("Address2")
                mCompanyElement.InnerText = mRowData.Address.Lines2(1)
                mRowElement.AppendChild(mCompanyElement)

            End If

            For Each mSmItem In mRowData.SmItemAL

                ' Assign to tempory value so that the following select case statement properly formats the information based on the item type
                mSmItemTotal = mSmItem

                ' Text families print their Text and CoItem prints blank. All other families print
                ' Amount with two decimals, so 1234.5 becomes 1234.50, unless IdItem is 0, which
                ' prints blank.
                Select Case mSmItemTotal.Family

                    Case RpItemFamily.AuItem, RpItemFamily.CuItem
                        mStr1 = mSmItemTotal.Text

                    Case RpItemFamily.CoItem
                        mStr1 = ""

                    Case Else
                        If mSmItemTotal.IdItem = 0 Then
                            mStr1 = ""
                        Else
                            mStr1 = Format(mSmItemTotal.Amount, "0.00")
                        End If

                End Select

                ' Create an element containing the data value for each item.
                mItemElement = Me.Document.CreateElement("Item")
                ' Line and Column let the report writer place the value under the DataHeading item
                ' with the same position.
                mItemElement.SetAttribute("Line", mSmItemTotal.LinNumber)
                mItemElement.SetAttribute("Column", mSmItemTotal.ColNumber)
                mItemElement.InnerText = mStr1
                mRowElement.AppendChild(mItemElement)

            Next

            ' Save row
            mPageElement.AppendChild(mRowElement)

            ' Determine if next row is on page or if next page needs to be created.
            If mLinesPerRow = 1 Then
                ' Advances by the row's height. One line per row uses one body height; otherwise
                ' it is lines plus 0.7, so 3 lines with body height 10 advance 37.
                mDataPosition = mDataPosition + (Layout.BodyHeight * mLinesPerRow)
            Else
                mDataPosition = mDataPosition + CSng((Layout.BodyHeight * mLinesPerRow) + (Layout.BodyHeight * 0.7))
            End If
            ' The row that crosses BreakPosition stays on the current page; that page is then
            ' closed, and the following row opens a new one.
            If mDataPosition > Layout.BreakPosition Then
                mFirstPage = True
                mReportDataElement.AppendChild(mPageElement)
            End If


        Next

        ' Add the last partial page to the report.
        If mFirstPage = False Then
            ' Skipped when the last row already closed its page, so no page is appended twice.
            mReportDataElement.AppendChild(mPageElement)
        End If

        ' Update report information with information built above
        Me.Document.DocumentElement.AppendChild(mReportDataElement)

        ' Assign total pages
        If mPageCount = 0 Then
            ' Keeps LastPage2 at least 1.
            mPageCount = 1
        End If
        Me.LastPage2 = mPageCount

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#End Region

#Region " Create Report to File "

    ''' <summary>
    ''' Exports the rows of the last build to a delimited text file using this report's cRpFile
    ''' settings. Those settings control an optional heading line, an optional quote around every
    ''' field, and whether the totals row is included.
    ''' </summary>
    Friend Sub WriteReportToFile() Handles bf_File.ClickCreateFile

        Dim mmOption As Integer
        ' Address fields are written whenever this option is nonzero, for both the heading line
        ' and every data line.
        mmOption = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Address Option", "1")
        ' Initialize
        Dim mTextData As System.String
        Dim StreamW As System.IO.StreamWriter
        Dim mapRecordLayout As cRpFile
        Dim mReportLine As clsRpItem
        Dim w, x, y, z As Integer
        Dim mDelimiter, mString1 As String
        Dim mRowData As RowDataType
        Dim mSmItem As SmItemType
        Dim mErrMessage As String

        ' Initialize
        mapRecordLayout = New cRpFile(Identifier2)
        ' mString1 is written before and after every field, so quoting applies to all fields or to
        ' none.
        If mapRecordLayout.OptionQuotes = True Then
            mString1 = """"
        Else
            mString1 = ""
        End If

        ' Initialize delimiter based on selected user option
        Select Case mapRecordLayout.Delimiter
            Case RpDelimiter.Tab
                mDelimiter = vbTab
            Case RpDelimiter.Comma
                mDelimiter = ","
            Case RpDelimiter.Semicolon
                mDelimiter = ";"
            Case RpDelimiter.Space
                mDelimiter = " "
            ' Any other delimiter setting gives an empty delimiter, which runs the fields
            ' together.
            Case Else
                mDelimiter = ""
        End Select

        ' Open file
        Try
            ' The StreamWriter creates the file at FileSpec, replacing any existing content.
            StreamW = New System.IO.StreamWriter(mapRecordLayout.FileSpec)

            ' Include field names
            If mapRecordLayout.OptionHeading Then
                StreamW.Write(mString1)
                StreamW.Write("Name")
                StreamW.Write(mString1)
                If mmOption <> 0 Then

                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write("Address1")
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write("Address2")
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write("City")
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write("State")
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write("PostalCode")
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write("Country")
                    StreamW.Write(mString1)

                End If
                For x = 0 To 5
                    For y = 0 To 2
                        For Each mReportLine In Me._rpItems
                            If mReportLine.LinNumber = y And mReportLine.ColNumber = x Then
                                ' NoItem entries are layout placeholders and produce no field.
                                If mReportLine.Family <> RpItemFamily.NoItem Then
                                    StreamW.Write(mDelimiter)
                                    StreamW.Write(mString1)
                                    StreamW.Write(mReportLine.Abbreviation)
                                    StreamW.Write(mString1)
                                End If
                            End If
                        Next
                    Next y


                Next x
                StreamW.WriteLine("")
            End If

            ' With totals the last index is Count-1, which includes the totals row BuildReportData
            ' appends; without totals it is Count-2, stopping before that row.
            If mapRecordLayout.OptionTotals = True Then
                If _rowList.Count = 0 Then
                    w = 0
                Else
                    w = _rowList.Count - 1
                End If
            Else
                ' A count of 1 means only the totals row exists. The file then holds at most its
                ' heading line, and the method reports success and returns.
                If _rowList.Count = 1 Then
                    ' Empty file so close and inform the users the process was successful
                    StreamW.Close()
                    mErrMessage = "The report file has been created successfully."
                    System.Windows.Forms.MessageBox.Show(mErrMessage, "Report to File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
                    Exit Sub
                Else
                    ' Limit output to all rows except the totals row
                    w = _rowList.Count - 2
                End If
            End If

            ' Each record is the name, then the address fields if selected, then item values in
            ' the same column and line order as the headings.
            For z = 0 To w
                mRowData = _rowList.Item(z)

                ' Process all lines
                StreamW.Write(mString1)
                StreamW.Write(mRowData.Name)
                StreamW.Write(mString1)
                If mmOption <> 0 Then
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write(mRowData.Address.Street1)
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write(mRowData.Address.Street2)
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write(mRowData.Address.City)
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write(mRowData.Address.State)
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write(mRowData.Address.PostalCode)
                    StreamW.Write(mString1)
                    StreamW.Write(mDelimiter)
                    StreamW.Write(mString1)
                    StreamW.Write(mRowData.Address.Country)
                    StreamW.Write(mString1)
                End If

                ' Initialize
                For x = 0 To 5
                    For y = 0 To 2
                        For Each mSmItem In mRowData.SmItemAL
                            If mSmItem.LinNumber = y And mSmItem.ColNumber = x Then
                                ' Text families write Text. Every other family, CoItem included,
                                ' writes Amount with two decimals, whereas the XML output leaves
                                ' CoItem blank.
                                Select Case mSmItem.Family
                                    Case RpItemFamily.AuItem, RpItemFamily.CuItem
                                        mTextData = mSmItem.Text

                                    Case Else
                                        mTextData = Format(mSmItem.Amount, "0.00")

                                End Select

                                If Not mSmItem.Family = RpItemFamily.NoItem Then
                                    StreamW.Write(mDelimiter)
                                    StreamW.Write(mString1)
                                    StreamW.Write(mTextData)
                                    StreamW.Write(mString1)

                                End If

                            End If
                        Next

                    Next y
                Next x

                ' Ends the record with a line break.
                StreamW.WriteLine("")
            Next z
            StreamW.Close()

            System.Windows.Forms.MessageBox.Show("The file has been created successfully", "Report File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Catch Dnfe As System.IO.DirectoryNotFoundException

            ' Raised when the folder in FileSpec does not exist.
            System.Windows.Forms.MessageBox.Show("Could not open the file", "Invalid Path", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Catch Uae As UnauthorizedAccessException

            System.Windows.Forms.MessageBox.Show("Access to the file was denied", "Access Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
        Catch Exp As Exception

            ' Any other failure shows the full exception text.
            System.Windows.Forms.MessageBox.Show(Exp.ToString)
        End Try
    End Sub
#End Region

End Class
End Namespace
