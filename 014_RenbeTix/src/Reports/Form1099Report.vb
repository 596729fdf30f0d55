' Builds a report listing records from the aRc table with columns the user picked, and can export
' it as a delimited text file. QueryRows turns the column list into one SQL query and shapes each
' result row into cells. BuildHeading and BuildReportXml4 then lay those cells out as paged XML in
' Document for preview or print. WriteReportFile reads the Heading and Page/Row nodes back out of
' Document, so a report must be built first. The constructor fills _rpItems and Identifier2, and
' every later method walks that same list, so column order and numbering all come from it.
Namespace Reports
Friend Class Form1099Report
    Inherits ReportItemBase

#Region "Variations for Each Report"
    ''' <summary>
    ''' A single permission shared by every report identifier this class serves. The constructor and
    ''' IsPermitted both test it, and the result decides whether Run and Print rebuild the report or
    ''' call ResetReport.
    ''' </summary>
    Private Shared _
    RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.aRp9_PostWageReports

#End Region

#Region "Constructor and Code to Return Report Variations"

    ''' <summary>
    ''' Sets up one report instance for the given identifier. The title comes from stored defaults
    ''' and the help topic from GetFileKey. The column list is loaded with the all-columns flag.
    ''' Dates are limited to a whole year, and the period is fixed to the "2009" string that Print
    ''' and the terminated-date filter in QueryRows also use.
    ''' </summary>
    Friend Sub New(ByVal Identifier As RenbeTix.Support.cEnum.RpIdentifier)
        MyBase.New()
        ReportTitle = GetTitle(Identifier) ' Sets the title for the report
        HasData2 = True
        Identifier2 = Identifier     ' Set this variable to the correct report index
        ' CanChangeLayout is computed once here. Run and Print test it later rather than asking
        ' the session again, so a permission change after construction is not seen by this
        ' instance.
        CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission) ' Check whether the user has permission
        HelpTopic = GetFileKey(Identifier)
        ' _rpItems is the column list that BuildHeading, QueryRows and BuildReportXml4 all
        ' iterate, so it must be loaded before any of them runs.
        _rpItems = ReportItemBase.LoadRpItems(Identifier, True) ' Assume all possible columns
        DateStart2 = Today ' Initialize Dates
        DateEnd2 = Today
        ' This year string must stay in step with the one passed in Print and the fixed date range
        ' in QueryRows, because nothing derives them from each other.
        Period = "2009"
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.YearOnly ' Allowable date range is year only
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.Assigned
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Maps the identifier onto one of three keys. The two annual identifiers share the pre-defined
    ''' key, the terminated identifier has its own key, and every other identifier falls to the
    ''' user-defined key. The constructor uses the result as the help topic, and GetKey exposes it
    ''' to callers.
    ''' </summary>
    Private Shared Function GetFileKey(ByVal Identifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        ' Based on report index, select appropriate variation
        Select Case Identifier
            Case RenbeTix.Support.cEnum.RpIdentifier.rp1099_Mn_SummaryAnnual, _
                RenbeTix.Support.cEnum.RpIdentifier.rp1099_Mn_DetailAnnual
                GetFileKey = "RpMN1099_PreDefined"  ' File name generated from the group annual report
            Case RenbeTix.Support.cEnum.RpIdentifier.rp1099_Mn_Terminated
                GetFileKey = "RpMN1099_Terminated" ' File name generated from the terminated report
            Case Else
                GetFileKey = "RpMN1099_UserDefined" ' File name generated from the group reports
        End Select
    End Function

    ''' <summary>
    ''' Reads the stored "Title" default for the identifier and returns an empty string when none is
    ''' stored. The constructor relies on this for ReportTitle, which is also the caption passed to
    ''' ProgressStart.
    ''' </summary>
    Public Shared Function GetTitle(ByVal Identifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        GetTitle = ReportPrinterBase.ReadDefaultSetting(Identifier, "Title", "")
    End Function

    ''' <summary>
    ''' Reads the stored "Button" default for the identifier, with an empty string when nothing is
    ''' stored.
    ''' </summary>
    Public Shared Function GetButtonText(ByVal Identifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        GetButtonText = ReportPrinterBase.ReadDefaultSetting(Identifier, "Button", "")
    End Function

    ''' <summary>
    ''' The result depends only on the shared RequiredPermission; the Identifier argument is not
    ''' consulted, so every identifier answers the same way for a given user.
    ''' </summary>
    Public Shared Function IsPermitted(ByVal Identifier As RenbeTix.Support.cEnum.RpIdentifier) As Boolean
        IsPermitted = AppState.Session.Permissions.Checked(RequiredPermission)
    End Function

    ''' <summary>
    ''' Returns the same key GetFileKey chooses, so callers outside the class get the key the
    ''' constructor used for HelpTopic.
    ''' </summary>
    Public Shared Function GetKey(ByVal Identifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        GetKey = GetFileKey(Identifier) ' Default File Name
    End Function

    ''' <summary>
    ''' Opens the display window in both branches. Only a user with the layout permission gets a
    ''' fresh build through BuildReportXml4; otherwise ResetReport is called first.
    ''' </summary>
    Public Sub Run()

        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        Else
            BuildReportXml4()
            ShowDisplayWindow(True)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors Run for output without a window. Permitted users get the dates set to now with the
    ''' fixed period, the printer applied, and the XML rebuilt; others go through ResetReport. In
    ''' either case the result is then saved or printed.
    ''' </summary>
    Public Sub Print(ByVal PrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal IsInTesting As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(Now(), Now(), "2009", PrinterSettings)
            BuildReportXml4()
        End If

        ' In testing the built report is saved through SaveReport instead of being sent to the
        ' printer, so the same build path can be checked without printing.
        If IsInTesting Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub

#End Region

#Region "Common Code Used by Most Program Run-Related Subroutines"

    ''' <summary>
    ''' Builds the whole report XML. It reads the stored filter and sort defaults, writes the base,
    ''' layout, company and period parts, and adds a ColumnsPerPage element and the heading. It then
    ''' streams the QueryRows result into Page elements of Data rows. Pages break when the next line
    ''' would cross Layout.BreakPosition. Finally LastPage2 gets the page count, and the progress
    ''' bar runs across the row loop.
    ''' </summary>
    Public Sub BuildReportXml4()

        Dim QuantityOfDataLines, C, J, QuantityOfLines As Integer
        Dim RowData As RowDataType
        Dim ItemData As SmItemType

        QuantityOfLines = 0

        Dim IncludeActive, IncludeInactive As Boolean
        ' Stored defaults decide which status values QueryRows filters on. Active defaults to
        ' "True" and Inactive to "False", so with nothing stored only active records appear.
        IncludeActive = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Active", "True")
        IncludeInactive = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Inactive", "False")
        Dim TerminatedThisYear As Boolean
        ' This flag only has an effect for the terminated identifier. There QueryRows limits
        ' DateTerminated to the fixed year range.
        TerminatedThisYear = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Terminated This Year", "False")

        Dim G1, G2 As Integer

        ' With nothing stored, G1 is 28 and G2 is 12. In QueryRows that pair selects the
        ' "LastName, FirstName, MiddleName" ordering from the iMajor 12 table.
        G1 = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Sort Item", 28)
        G2 = ReportPrinterBase.ReadDefaultSetting(Identifier2, "Sort Family", 12)
        ' C becomes the ColumnsPerPage text, which WriteReportFile later reads back to decide how
        ' many Column indexes to export on each line; the default is 2.
        C = ReadDefaultSetting("Columns Per Page", "2")

        ' The order matters: the base XML has to exist before the layout, company and period
        ' elements are written into Document, and Layout values are read just below when positions
        ' are computed.
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()
        Dim Page As Xml.XmlElement
        Dim Row As Xml.XmlElement
        Dim Item As Xml.XmlElement
        Dim CurrentItemText As String
        Dim CurrentDataLineFirstItem As Single
        Dim ReportData As Xml.XmlElement = Document.CreateElement("ReportData")

        Dim ColumnsPerPage As Xml.XmlElement
        Dim FirstDataLinePosition As Single = Layout.StartPosition


        ' The ColumnsPerPage element carries the setting into the XML, because WriteReportFile
        ' reads only Document and not the stored defaults.
        ColumnsPerPage = Document.CreateElement("ColumnsPerPage")
        ColumnsPerPage.InnerText = C
        ReportData.AppendChild(ColumnsPerPage)

        ' The heading is appended directly under ReportData ahead of every Page, so there is a
        ' single Heading for the whole report, not one per page.
        Page = BuildHeading()
        ReportData.AppendChild(Page)

        ' The first data line starts one and a half heading heights below the layout start. With a
        ' start of 100 and a heading height of 20, the first line sits at 130.
        FirstDataLinePosition += Layout.HeadingHeight + Layout.HeadingHeight / 2

        J = 0

        Dim OnFirstLineOfNewPage As Boolean = True
        ' QueryRows is called once here only to get the row count for the progress bar, and again
        ' for the loop below, so the query and the per-row lookups run twice. The count is never
        ' below 1, because QueryRows adds a placeholder row when nothing matches.
        QuantityOfDataLines = QueryRows(IncludeActive, IncludeInactive, TerminatedThisYear, G1, G2).Count
        If QuantityOfDataLines > 0 Then AppState.MainForm.ProgressStart(ReportTitle, QuantityOfDataLines)

        For Each RowData In QueryRows(IncludeActive, IncludeInactive, TerminatedThisYear, G1, G2)
            ' A new Page element is opened lazily on the first row after a break. That way a break
            ' on the very last row never leaves an empty page behind. Each new page restarts at
            ' the first data line position and takes the next page number.
            If OnFirstLineOfNewPage Then
                J = J + 1
                CurrentDataLineFirstItem = FirstDataLinePosition
                Page = Document.CreateElement("Page")
                Page.SetAttribute("Number", J)
                OnFirstLineOfNewPage = False
            End If
            Row = Document.CreateElement("Row")
            Row.SetAttribute("Type", "Data")
            ' Each cell becomes an Item tagged with its ColNumber. WriteReportFile later finds
            ' cells by that attribute, not by their position in the row.
            For Each ItemData In RowData.SmItemAL
                Item = Document.CreateElement("Item")
                Item.SetAttribute("Column", ItemData.ColNumber)

                ' Look up the text to go in this slot
                Select Case ItemData.Family
                    ' These families hold text prepared in QueryRows, so that text is used as is.
                    Case RenbeTix.Support.cEnum.RpItemFamily.ManagementItem, _
                        RenbeTix.Support.cEnum.RpItemFamily.ClientItem, _
                        RenbeTix.Support.cEnum.RpItemFamily.Vendor_Compensation, _
                        RenbeTix.Support.cEnum.RpItemFamily.Vendor_Tax, _
                        RenbeTix.Support.cEnum.RpItemFamily.Client_Tax
                        CurrentItemText = ItemData.Text
                    Case RenbeTix.Support.cEnum.RpItemFamily.Vendor_CustomItem
                        CurrentItemText = ""
                    ' Any other family shows its Amount with two decimals, unless IdItem is 0, in
                    ' which case the cell is left empty.
                    Case Else
                        If ItemData.IdItem = 0 Then
                            CurrentItemText = ""
                        Else
                            CurrentItemText = Format(ItemData.Amount, "0.00")
                        End If
                End Select

                Item.InnerText = CurrentItemText
                Row.AppendChild(Item)
            Next
            Page.AppendChild(Row)


            ' The position moves down one body height per row, and the page closes when another
            ' row would pass BreakPosition. With a first line at 130, a body height of 15 and a
            ' break at 400, the 17th row leaves 385, and 385+15 is not over 400. The 18th row
            ' leaves 400, and 400+15 is, so each page holds 18 rows.
            CurrentDataLineFirstItem = CurrentDataLineFirstItem + Layout.BodyHeight
            ' Has the page broke
            If CurrentDataLineFirstItem + Layout.BodyHeight > Layout.BreakPosition Then
                OnFirstLineOfNewPage = True
                ReportData.AppendChild(Page)
            End If


            QuantityOfLines = QuantityOfLines + 1
            AppState.MainForm.ProgressUpdate(QuantityOfLines, "")
        Next

        ' Appends the last page only if it still holds rows. If the final row triggered a break,
        ' that page was already appended inside the loop, and appending again would move the same
        ' node rather than add a new one.
        If Not OnFirstLineOfNewPage Then
            ReportData.AppendChild(Page)
        End If
        Document.DocumentElement.AppendChild(ReportData)
        ' J counts the Page elements opened, so LastPage2 is the number of pages in the document.
        LastPage2 = J

        AppState.MainForm.ProgressEnd()

    End Sub

    ''' <summary>
    ''' Builds one Heading element with an Item for each entry of _rpItems. Each Item gets Column,
    ''' Name, Alignment and Width children in that order. Width and title are chosen by family and
    ''' item, and anything unmatched keeps the defaults of left alignment, width 0 and an empty
    ''' title.
    ''' </summary>
    Private Function BuildHeading() As Xml.XmlElement

        ' Make sure the XML contains the Column Titles and the Column Widths of the report for the Print Preview and the print.
        Dim ColumnWidth As Integer
        Dim DefaultName As Xml.XmlElement

        Dim clsCoCustom As RenbeTix.clsCoCustom
        Dim RpItem As clsRpItem
        Dim sAlignment As String
        Dim sColHead As String
        Dim Alignment As Xml.XmlElement
        Dim Name As Xml.XmlElement
        Dim Item As Xml.XmlElement
        Dim Width As Xml.XmlElement


        DefaultName = Document.CreateElement("Heading")

        ' The defaults are reset for every item, so a family or item with no case here gets width
        ' 0 and a blank title instead of the previous column's values.
        For Each RpItem In _rpItems
            ColumnWidth = 0
            sAlignment = "Left"
            sColHead = ""
            Item = Document.CreateElement("Item")

            ' This first child is named Column and holds the column number; the title follows as
            ' the second child, which is the position WriteReportFile reads.
            Name = Document.CreateElement("Column")
            Name.InnerText = RpItem.ColNumber
            Item.AppendChild(Name)

            Select Case RpItem.Family
                Case RenbeTix.Support.cEnum.RpItemFamily.ManagementItem
                    Select Case RpItem.IdItem
                        Case RenbeTix.Support.cEnum.RpManagementItem.FullName : ColumnWidth = 245 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Prefix : ColumnWidth = 60 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.FirstName : ColumnWidth = 150 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.MiddleName : ColumnWidth = 150 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.LastName : ColumnWidth = 150 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Suffix : ColumnWidth = 60 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Street1 : ColumnWidth = 335 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Street2 : ColumnWidth = 335 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.FullAddress : ColumnWidth = 335 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.City : ColumnWidth = 160 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.State : ColumnWidth = 50 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.PostalCode : ColumnWidth = 110 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Country : ColumnWidth = 150 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        ' Both the raw and the masked social security items share one width and
                        ' title, since QueryRows reads the same SSAN column for both.
                        Case RenbeTix.Support.cEnum.RpManagementItem.SSAN, RenbeTix.Support.cEnum.RpManagementItem.SSANFormatted : ColumnWidth = 140 : sColHead = "Social Security"
                        Case RenbeTix.Support.cEnum.RpManagementItem.FederalEIN : ColumnWidth = 100 : sColHead = "FEIN"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Status : ColumnWidth = 125 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        ' The outer case groups the four birth-date items, and this inner select
                        ' then gives each its own width. Only Age is right-aligned, because it
                        ' shows a number.
                        Case RenbeTix.Support.cEnum.RpManagementItem.DateOfBirth, RenbeTix.Support.cEnum.RpManagementItem.Age, _
                            RenbeTix.Support.cEnum.RpManagementItem.AgeNext, RenbeTix.Support.cEnum.RpManagementItem.MonthDayOfBirth
                            Select Case RpItem.IdItem
                                Case RenbeTix.Support.cEnum.RpManagementItem.DateOfBirth : ColumnWidth = 125 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                                Case RenbeTix.Support.cEnum.RpManagementItem.Age : sAlignment = "Right" : ColumnWidth = 40 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                                Case RenbeTix.Support.cEnum.RpManagementItem.MonthDayOfBirth : ColumnWidth = 75 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                                Case RenbeTix.Support.cEnum.RpManagementItem.AgeNext : ColumnWidth = 165 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                            End Select
                        Case RenbeTix.Support.cEnum.RpManagementItem.HomePhone : ColumnWidth = 135 : sColHead = "Home"
                        Case RenbeTix.Support.cEnum.RpManagementItem.EmergencyPhone : ColumnWidth = 135 : sColHead = "Emergency"
                        Case RenbeTix.Support.cEnum.RpManagementItem.MobilePhone : ColumnWidth = 135 : sColHead = "Mobile"
                        Case RenbeTix.Support.cEnum.RpManagementItem.SpouseName : ColumnWidth = 135 : sColHead = "Spouse"
                        Case RenbeTix.Support.cEnum.RpManagementItem.ContactName : ColumnWidth = 135 : sColHead = "Contact"
                        Case RenbeTix.Support.cEnum.RpManagementItem.eMail : ColumnWidth = 300 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Race : ColumnWidth = 135 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Sex : ColumnWidth = 100 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Contract : ColumnWidth = 150 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.Account : ColumnWidth = 150 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.FormType1099 : ColumnWidth = 60 : sColHead = "Form"
                        Case RenbeTix.Support.cEnum.RpManagementItem.DistributionCodes1099 : ColumnWidth = 70 : sColHead = "Codes"
                        Case RenbeTix.Support.cEnum.RpManagementItem.StartDate1099 : ColumnWidth = 110 : sColHead = "Start"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Frequency1099 : ColumnWidth = 100 : sColHead = "Frequency"
                        Case RenbeTix.Support.cEnum.RpManagementItem.TerminationDate1099 : ColumnWidth = 110 : sColHead = "Terminated"
                        Case RenbeTix.Support.cEnum.RpManagementItem.TerminationReason1099 : ColumnWidth = 225 : sColHead = RenbeTix.Support.cGen.ManagementItemAsString(RpItem.IdItem)
                        Case RenbeTix.Support.cEnum.RpManagementItem.DpIdentifier : ColumnWidth = 200 : sColHead = "Department"
                        Case RenbeTix.Support.cEnum.RpManagementItem.J1Identifier : ColumnWidth = 200 : sColHead = "Job Code"
                        Case RenbeTix.Support.cEnum.RpManagementItem.J2Identifier : ColumnWidth = 200 : sColHead = "Job Class"
                        Case RenbeTix.Support.cEnum.RpManagementItem.J3Identifier : ColumnWidth = 200 : sColHead = "Job Category"
                        ' The Blank item still gets a 100-wide column with no title, so it
                        ' reserves space in the layout while QueryRows adds no SQL column for it.
                        Case RenbeTix.Support.cEnum.RpManagementItem.Blank : ColumnWidth = 100 : sColHead = ""

                    End Select
                ' The width of a custom field column depends on how the field is entered: 200 for
                ' text entry and 110 for any other input mode. The title comes from the field
                ' definition loaded here.
                Case RenbeTix.Support.cEnum.RpItemFamily.ClientItem
                    clsCoCustom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Vendor, RpItem.IdItem)
                    If clsCoCustom.FieldType = RenbeTix.Support.cEnum.InputMode.TextEntry Then
                        ColumnWidth = 200
                    Else
                        ColumnWidth = 110
                    End If
                    sColHead = clsCoCustom.Title
                ' The three money families share the same layout: right-aligned, 110 wide, and
                ' titled with the item's abbreviation.
                Case RenbeTix.Support.cEnum.RpItemFamily.Vendor_Compensation
                    sAlignment = "Right"
                    ColumnWidth = 110
                    sColHead = RpItem.Abbreviation
                Case RenbeTix.Support.cEnum.RpItemFamily.Vendor_Tax
                    sAlignment = "Right"
                    ColumnWidth = 110
                    sColHead = RpItem.Abbreviation
                Case RenbeTix.Support.cEnum.RpItemFamily.Client_Tax
                    sAlignment = "Right"
                    ColumnWidth = 110
                    sColHead = RpItem.Abbreviation
            End Select

            ' The child order Column, Name, Alignment, Width must be kept, because WriteReportFile
            ' takes the heading text from child index 1.
            Name = Document.CreateElement("Name")
            Name.InnerText = sColHead
            Item.AppendChild(Name)
            Alignment = Document.CreateElement("Alignment")
            Alignment.InnerText = sAlignment
            Item.AppendChild(Alignment)
            Width = Document.CreateElement("Width")
            Width.InnerText = ColumnWidth
            Item.AppendChild(Width)
            DefaultName.AppendChild(Item)

        Next

        BuildHeading = DefaultName


    End Function

#End Region

#Region "Code to Fill the Big Table"

    ''' <summary>
    ''' Builds one SELECT over aRc from the selected columns, the sort pair and the status flags,
    ''' and fills a DataTable. It then turns each record into a RowDataType with one SmItemType cell
    ''' per entry of _rpItems, in list order. Custom fields and money columns are looked up per
    ''' record with separate calls, not through the main query. When nothing matches, a single "No
    ''' Data" row is returned, so the list is never empty.
    ''' </summary>
    Public Function QueryRows(ByVal ShowActive As Boolean, ByVal ShowInside As Boolean, ByVal ThisYear As Boolean, ByVal iOrder As Integer, ByVal iMajor As Integer) As System.Collections.ArrayList

        ' ************************************************************************************************
        ' Build a table of data from the actual RC table which will contain the entire body of the report.
        ' ************************************************************************************************

        Dim sSqlString As String = ""
        Dim sName As String = ""
        Dim sSort As String = ""
        Dim odaSQL As System.Data.OleDb.OleDbDataAdapter
        Dim odrSQL As System.Data.OleDb.OleDbDataReader
        Dim slSmDataAll As New System.Collections.ArrayList
        Dim dr As System.Data.DataRow
        Dim dt As System.Data.DataTable
        Dim RpItem As clsRpItem
        Dim RowData As RowDataType
        Dim ItemData As SmItemType

        Dim clsCoCustom As RenbeTix.clsCoCustom
        Dim BirthDate As Date
        Dim Age As Integer
        Dim TempString As String


        ' First get the collected data from the database into a DataTable
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Turn any selected list item Is True and set a flag to indicate that at least one 
        ' field has been selected by the user

        sSqlString = "SELECT aRc.Id "

        ' These flags make sure grouped columns are selected only once. All six name items pull
        ' the same five fields, all three address items pull Street1 and Street2, and all four
        ' birth-date items pull DateOfBirth.
        Dim NameNotAdded, StreetNotAdded, BirthDateNotAdded As Boolean
        NameNotAdded = True
        StreetNotAdded = True
        BirthDateNotAdded = True
        ' AddComma decides whether a separator goes in before sName. It starts true because the
        ' query already holds "aRc.Id", and it is set false for any item that adds no field, so no
        ' empty ", " entry appears.
        Dim AddComma As Boolean = True

        For Each RpItem In _rpItems
            Select Case RpItem.Family
                Case RenbeTix.Support.cEnum.RpItemFamily.ManagementItem
                    Select Case RpItem.IdItem
                        Case RenbeTix.Support.cEnum.RpManagementItem.FullName, _
                            RenbeTix.Support.cEnum.RpManagementItem.Prefix, _
                            RenbeTix.Support.cEnum.RpManagementItem.FirstName, _
                            RenbeTix.Support.cEnum.RpManagementItem.MiddleName, _
                            RenbeTix.Support.cEnum.RpManagementItem.LastName, _
                            RenbeTix.Support.cEnum.RpManagementItem.Suffix
                            ' The first name-type item adds all five name fields, because FullName
                            ' needs every part and the single parts read their own fields from the
                            ' same row.
                            If NameNotAdded Then
                                sName = "Prefix, FirstName, MiddleName, LastName, Suffix"
                                NameNotAdded = False
                                AddComma = True
                            Else
                                sName = ""
                                AddComma = False
                            End If
                        Case RenbeTix.Support.cEnum.RpManagementItem.Street1, _
                            RenbeTix.Support.cEnum.RpManagementItem.Street2, _
                            RenbeTix.Support.cEnum.RpManagementItem.FullAddress
                            ' A repeated address item adds nothing. The first one keeps AddComma
                            ' from the earlier reset to true, so it still gets its separator.
                            If StreetNotAdded Then
                                sName = "Street1, Street2"
                                StreetNotAdded = False
                            Else
                                sName = ""
                                AddComma = False
                            End If
                        Case RenbeTix.Support.cEnum.RpManagementItem.City
                            sName = "City"
                        Case RenbeTix.Support.cEnum.RpManagementItem.State
                            sName = "State"
                        Case RenbeTix.Support.cEnum.RpManagementItem.PostalCode
                            sName = "PostalCode"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Country
                            sName = "Country"
                        Case RenbeTix.Support.cEnum.RpManagementItem.SSAN, RenbeTix.Support.cEnum.RpManagementItem.SSANFormatted
                            sName = "SSAN"
                        Case RenbeTix.Support.cEnum.RpManagementItem.FederalEIN
                            sName = "FederalEIN"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Status
                            sName = "aRc.Status"
                        Case RenbeTix.Support.cEnum.RpManagementItem.DateOfBirth, _
                            RenbeTix.Support.cEnum.RpManagementItem.Age, _
                            RenbeTix.Support.cEnum.RpManagementItem.AgeNext, _
                            RenbeTix.Support.cEnum.RpManagementItem.MonthDayOfBirth
                            ' DateOfBirth is selected once and then shared by the four birth-date
                            ' items, each of which derives its own text from it per row.
                            If BirthDateNotAdded Then
                                sName = "DateOfBirth"
                                BirthDateNotAdded = False
                            Else
                                sName = ""
                                AddComma = False
                            End If
                        Case RenbeTix.Support.cEnum.RpManagementItem.HomePhone
                            sName = "HomePhone"
                        Case RenbeTix.Support.cEnum.RpManagementItem.EmergencyPhone
                            sName = "EmergencyPhone"
                        Case RenbeTix.Support.cEnum.RpManagementItem.MobilePhone
                            sName = "MobilePhone"
                        Case RenbeTix.Support.cEnum.RpManagementItem.SpouseName
                            sName = "SpouseName"
                        Case RenbeTix.Support.cEnum.RpManagementItem.ContactName
                            sName = "ContactName"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Race
                            sName = "Race"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Sex
                            sName = "Sex"
                        Case RenbeTix.Support.cEnum.RpManagementItem.eMail
                            sName = "EMailAddress"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Contract
                            sName = "Contract"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Account
                            sName = "Account"
                        Case RenbeTix.Support.cEnum.RpManagementItem.FormType1099
                            sName = "FormType"
                        Case RenbeTix.Support.cEnum.RpManagementItem.DistributionCodes1099
                            sName = "DistributionCodes"
                        Case RenbeTix.Support.cEnum.RpManagementItem.StartDate1099
                            sName = "DateStart"
                        Case RenbeTix.Support.cEnum.RpManagementItem.Frequency1099
                            sName = "Frequency"
                        Case RenbeTix.Support.cEnum.RpManagementItem.TerminationDate1099
                            sName = "DateTerminated"
                        Case RenbeTix.Support.cEnum.RpManagementItem.TerminationReason1099
                            sName = "TerminationReason"
                        Case RenbeTix.Support.cEnum.RpManagementItem.DpIdentifier
                            sName = "IdDp"
                        Case RenbeTix.Support.cEnum.RpManagementItem.J1Identifier
                            sName = "IdJ1"
                        Case RenbeTix.Support.cEnum.RpManagementItem.J2Identifier
                            sName = "IdJ2"
                        Case RenbeTix.Support.cEnum.RpManagementItem.J3Identifier
                            sName = "IdJ3"
                        ' Blank adds no field and suppresses the separator; its cell later gets no
                        ' text, since no case below fills it.
                        Case RenbeTix.Support.cEnum.RpManagementItem.Blank
                            sName = ""
                            AddComma = False

                    End Select
                ' Custom fields and the three money families add nothing to the main query; their
                ' values are fetched per record inside the row loop.
                Case RenbeTix.Support.cEnum.RpItemFamily.ClientItem
                    clsCoCustom = New RenbeTix.clsCoCustom(RenbeTix.Support.cEnum.RecordCategory.Vendor, RpItem.IdItem)
                    sName = ""
                    AddComma = False
                Case RenbeTix.Support.cEnum.RpItemFamily.Vendor_Compensation
                    sName = ""
                    AddComma = False
                Case RenbeTix.Support.cEnum.RpItemFamily.Vendor_Tax
                    sName = ""
                    AddComma = False
                Case RenbeTix.Support.cEnum.RpItemFamily.Client_Tax
                    sName = ""
                    AddComma = False
            End Select

            ' We found and added a the name to the query
            If AddComma Then sSqlString = sSqlString & ", "
            ' The flag is reset after every item, so only the item that cleared it skips the
            ' separator. For the items FirstName, LastName and City, the query becomes "SELECT
            ' aRc.Id , Prefix, FirstName, MiddleName, LastName, Suffix, City". The LastName pass
            ' adds nothing.
            AddComma = True
            sSqlString = sSqlString & sName

        Next

        ' Create the sort by section for the query

        Select Case iMajor
            ' For iMajor 12, iOrder picks a sort column from this table, with last, first and
            ' middle name as tie-breakers. For example, 28 sorts by name alone and 21 sorts by
            ' DateOfBirth newest first.
            Case 12 ' INDIVIDUAL
                Select Case CShort(iOrder)
                    Case 28 : sSort = "LastName, FirstName, MiddleName"
                    Case 26 : sSort = "FirstName, LastName"
                    Case 24 : sSort = "Prefix, LastName, FirstName, MiddleName"
                    Case 25 : sSort = "Suffix, LastName, FirstName, MiddleName"
                    Case 12 : sSort = "City, LastName, FirstName, MiddleName"
                    Case 14 : sSort = "PostalCode, LastName, FirstName, MiddleName"
                    Case 13 : sSort = "State, LastName, FirstName, MiddleName"
                    Case 15 : sSort = "Country, LastName, FirstName, MiddleName"
                    Case 3 : sSort = "SSAN, LastName, FirstName, MiddleName"
                    Case 6 : sSort = "FederalEIN, LastName, FirstName, MiddleName"
                    Case 20 : sSort = "DateOfBirth, LastName, FirstName, MiddleName"
                    Case 21 : sSort = "DateOfBirth DESC, LastName, FirstName, MiddleName"
                    Case 23 : sSort = "DATEPART('m', DateOfBirth), DATEPART('d', DateOfBirth), LastName, FirstName, MiddleName"
                    Case 30 : sSort = "HomePhone, LastName, FirstName, MiddleName"
                    Case 31 : sSort = "EmergencyPhone, LastName, FirstName, MiddleName"
                    Case 34 : sSort = "MobilePhone, LastName, FirstName, MiddleName"
                    Case 32 : sSort = "SpouseName, LastName, FirstName, MiddleName"
                    Case 33 : sSort = "ContactName, LastName, FirstName, MiddleName"
                    Case 37 : sSort = "Sex, LastName, FirstName, MiddleName"
                    Case 5 : sSort = "Status, LastName, FirstName, MiddleName"
                    Case 36 : sSort = "Race, LastName, FirstName, MiddleName"
                    Case 35 : sSort = "EMailAddress, LastName, FirstName, MiddleName"
                    Case 7 : sSort = "FormType, LastName, FirstName, MiddleName"
                    Case 60 : sSort = "Frequency DESC, LastName, FirstName, MiddleName"
                    Case 81 : sSort = "Account, LastName, FirstName, MiddleName"
                    Case 80 : sSort = "Contract, LastName, FirstName, MiddleName"
                    Case 83 : sSort = "DistributionCodes, LastName, FirstName, MiddleName"
                    Case 82 : sSort = "DateStart, LastName, FirstName, MiddleName"
                    Case 46 : sSort = "DateTerminated, LastName, FirstName, MiddleName"
                    Case 47 : sSort = "TerminationReason, LastName, FirstName, MiddleName"
                    Case 61 : sSort = "aDp.ListPosition, LastName, FirstName, MiddleName"
                    Case 62 : sSort = "aJ1.ListPosition, LastName, FirstName, MiddleName"
                    Case 63 : sSort = "aJ2.ListPosition, LastName, FirstName, MiddleName"
                    Case 64 : sSort = "aJ3.ListPosition, LastName, FirstName, MiddleName"

                End Select
            ' For iMajor 10 the sort is on a column named "Custom" followed by the number, such as
            ' Custom5 for iOrder 5; the FROM clause below joins aRcCustom so that column exists.
            Case 10
                sSort = "Custom" & iOrder
        End Select

        ' The FROM clause has to match the sort chosen above. Sorts on aDp, aJ1, aJ2 or aJ3
        ' ListPosition left-join that table on the record's id field, the custom sort left-joins
        ' aRcCustom, and every other sort reads aRc alone.
        Select Case iMajor
            Case 12 ' INDIVIDUAL
                Select Case CShort(iOrder)
                    Case 61 ' DP
                        sSqlString = sSqlString & " FROM aRc LEFT JOIN aDp ON aRc.IdDp = aDp.Id"
                    Case 62
                        sSqlString = sSqlString & " FROM aRc LEFT JOIN aJ1 ON aRc.IdJ1 = aJ1.Id"
                    Case 63
                        sSqlString = sSqlString & " FROM aRc LEFT JOIN aJ2 ON aRc.IdJ2 = aJ2.Id"
                    Case 64
                        sSqlString = sSqlString & " FROM aRc LEFT JOIN aJ3 ON aRc.IdJ3 = aJ3.Id"
                    Case Else
                        sSqlString = sSqlString & " FROM aRc"
                End Select
            Case 10
                sSqlString = sSqlString & " FROM aRc LEFT JOIN aRcCustom ON aRc.Id = aRcCustom.IdRc"
        End Select

        ' Maps the two flags onto a status filter. Active only gives Active, Inside only gives
        ' Inside, neither gives Terminated, and both give Active or Inside.
        If ShowActive And Not ShowInside Then
            sSqlString = sSqlString & " WHERE aRc.Status = " & RenbeTix.Support.cEnum.Status.Active
        ElseIf Not ShowActive And ShowInside Then
            sSqlString = sSqlString & " WHERE aRc.Status = " & RenbeTix.Support.cEnum.Status.Inside
        ElseIf Not ShowActive And Not ShowInside Then
            sSqlString = sSqlString & " WHERE aRc.Status = " & RenbeTix.Support.cEnum.Status.Terminated
        Else
            sSqlString = sSqlString & " WHERE (aRc.Status = " & RenbeTix.Support.cEnum.Status.Active & " OR aRc.Status = " & RenbeTix.Support.cEnum.Status.Inside & ")"
        End If

        ' The terminated identifier also requires a nonzero IsTerminated flag. When ThisYear is
        ' set, it further limits DateTerminated to the fixed year range written in Access date
        ' syntax.
        Select Case Identifier2
            Case RenbeTix.Support.cEnum.RpIdentifier.rp1099_Mn_Terminated
                sSqlString = sSqlString & " AND IsTerminated <> 0"
                If ThisYear = True Then
                    sSqlString = sSqlString & " AND (DateTerminated BETWEEN #1/1/2009# AND #12/31/2009#)"
                End If

        End Select

        ' The sort goes last, so the ORDER BY sits after the WHERE clause and any AND terms added
        ' above.
        sSqlString = sSqlString & " ORDER BY " & sSort

        ' The session's shared command object carries this query. The per-record lookups below
        ' overwrite its text, which works only because Fill has already finished before they run.
        AppState.Session.Co.Cmd.CommandText = sSqlString

        ' Build the Data Adapter

        odaSQL = New System.Data.OleDb.OleDbDataAdapter
        odaSQL.SelectCommand = AppState.Session.Co.Cmd


        ' Fill the Data Table with the adapter
        dt = New System.Data.DataTable
        ' Fill opens and closes the connection as needed and loads every matching record at once,
        ' so the loop below works on an in-memory table.
        odaSQL.Fill(dt)


        ' Step through the datatable and add the data in the appropriate
        ' sSmData String object. The SmDataAll ArrayList holds the complete
        ' line of data by "infield" objects.

        slSmDataAll.Clear()

        ' Each record becomes one RowDataType keyed by its Id, holding one cell per report column
        ' in the order of _rpItems.
        For Each dr In dt.Rows

            RowData = New RowDataType
            With RowData
                .IdRec = dr.Item("Id")
                .IsTotal = False
                .SmItemAL = New System.Collections.ArrayList
            End With


            ' Now add all the data ...

            For Each RpItem In _rpItems
                ' Each cell copies its family, item, line and column numbers from the column
                ' definition. Amount starts at 0, and only Text is filled below.
                Dim DataCell As New SmItemType
                With DataCell
                    .IsInUse = False
                    .Family = RpItem.Family
                    .IdItem = RpItem.IdItem
                    .LinNumber = RpItem.LinNumber
                    .ColNumber = RpItem.ColNumber
                    .Amount = 0
                End With

                If DataCell.Family = RenbeTix.Support.cEnum.RpItemFamily.ManagementItem Then
                    With DataCell
                        Select Case .IdItem
                            Case RenbeTix.Support.cEnum.RpManagementItem.FullName
                                ' The full name is assembled by the shared formatter using the
                                ' company's name format, from the five name fields added to the
                                ' query.
                                .Text = RenbeTix.Support.cGen.FormatName(AppState.Company.NameFormat, dr.Item("FirstName"), dr.Item("MiddleName"), dr.Item("LastName"), dr.Item("Prefix"), dr.Item("Suffix"))
                            Case RenbeTix.Support.cEnum.RpManagementItem.Prefix
                                .Text = dr.Item("Prefix")
                            Case RenbeTix.Support.cEnum.RpManagementItem.FirstName
                                .Text = dr.Item("FirstName")
                            Case RenbeTix.Support.cEnum.RpManagementItem.MiddleName
                                .Text = dr.Item("MiddleName")
                            Case RenbeTix.Support.cEnum.RpManagementItem.LastName
                                .Text = dr.Item("LastName")
                            Case RenbeTix.Support.cEnum.RpManagementItem.Suffix
                                .Text = dr.Item("Suffix")
                            Case RenbeTix.Support.cEnum.RpManagementItem.Street1
                                .Text = dr.Item("Street1")
                            Case RenbeTix.Support.cEnum.RpManagementItem.Street2
                                .Text = dr.Item("Street2")
                            ' Street2 is appended after a comma only when it is not empty, so a
                            ' one-line address shows no trailing comma.
                            Case RenbeTix.Support.cEnum.RpManagementItem.FullAddress
                                .Text = dr.Item("Street1")
                                If CStr(dr.Item("Street2")).Length > 0 Then .Text = .Text & ", " & CStr(dr.Item("Street2"))
                            Case RenbeTix.Support.cEnum.RpManagementItem.City
                                .Text = dr.Item("City")
                            Case RenbeTix.Support.cEnum.RpManagementItem.State
                                .Text = dr.Item("State")
                            Case RenbeTix.Support.cEnum.RpManagementItem.PostalCode
                                .Text = dr.Item("PostalCode")
                            Case RenbeTix.Support.cEnum.RpManagementItem.Country
                                .Text = dr.Item("Country")
                            Case RenbeTix.Support.cEnum.RpManagementItem.SSAN
                                .Text = dr.Item("SSAN")
                            ' An 11-character SSAN is masked to "xxx-xx-" plus its last four
                            ' characters, taken from index 7. A value of any other length is shown
                            ' unchanged.
                            Case RenbeTix.Support.cEnum.RpManagementItem.SSANFormatted
                                TempString = dr.Item("SSAN")
                                If TempString.Length = 11 Then
                                    .Text = "xxx-xx-" & TempString.Substring(7, 4)
                                Else
                                    .Text = TempString
                                End If
                            Case RenbeTix.Support.cEnum.RpManagementItem.FederalEIN
                                .Text = dr.Item("FederalEIN")

                            Case RenbeTix.Support.cEnum.RpManagementItem.FormType1099
                                .Text = RenbeTix.Support.cGen.Form1099TypeAsString(dr.Item("FormType"))
                            Case RenbeTix.Support.cEnum.RpManagementItem.Status
                                .Text = RenbeTix.Support.cGen.StatusAsString(dr.Item("Status"))
                            ' The date #1/1/1753# is treated as no date here and in the other date
                            ' cells below, giving an empty cell; any other date uses the company's
                            ' date format.
                            Case RenbeTix.Support.cEnum.RpManagementItem.DateOfBirth
                                BirthDate = dr.Item("DateOfBirth")
                                If BirthDate = #1/1/1753# Then
                                    .Text = ""
                                Else
                                    .Text = Format(BirthDate, AppState.Company.DateFormat)
                                End If
                            ' Age is the year difference, reduced by one if this year's birthday
                            ' has not yet come. Someone born in month 5 and evaluated in month 3
                            ' of a year 44 later gets 43. In month 5 itself, the result is 43
                            ' before the birth day and 44 on or after it.
                            Case RenbeTix.Support.cEnum.RpManagementItem.Age
                                BirthDate = dr.Item("DateOfBirth")
                                If BirthDate = #1/1/1753# Then
                                    .Text = ""
                                Else
                                    Age = Now.Year - BirthDate.Year
                                    If BirthDate.Month > Now.Month Then
                                        Age = Age - 1
                                    ElseIf BirthDate.Month = Now.Month Then
                                        If BirthDate.Day > Now.Day Then
                                            Age = Age - 1
                                        End If
                                    End If
                                    .Text = Age
                                End If
                            Case RenbeTix.Support.cEnum.RpManagementItem.MonthDayOfBirth
                                BirthDate = dr.Item("DateOfBirth")
                                If BirthDate = #1/1/1753# Then
                                    .Text = ""
                                Else
                                    .Text = Format(BirthDate, "MMM dd")
                                End If
                            ' Shows "Birthday Today" for the same month and day as now, otherwise
                            ' "Birthday This Month" for the same month. It shows "Birthday Next
                            ' Month" for the following month, which includes January when the
                            ' current month is December, and an empty cell for any other month.
                            Case RenbeTix.Support.cEnum.RpManagementItem.AgeNext
                                BirthDate = dr.Item("DateOfBirth")
                                If BirthDate = #1/1/1753# Then
                                    .Text = ""
                                Else
                                    If BirthDate.Month = Now.Date.Month And BirthDate.Day = Now.Date.Day Then
                                        .Text = "Birthday Today"
                                    ElseIf BirthDate.Month = Now.Month Then
                                        .Text = "Birthday This Month"
                                    ElseIf BirthDate.Month = Now.Month + 1 Or (BirthDate.Month = 1 And Now.Month = 12) Then
                                        .Text = "Birthday Next Month"
                                    Else
                                        .Text = ""
                                    End If
                                End If
                            Case RenbeTix.Support.cEnum.RpManagementItem.HomePhone
                                .Text = dr.Item("HomePhone")
                            Case RenbeTix.Support.cEnum.RpManagementItem.EmergencyPhone
                                .Text = dr.Item("EmergencyPhone")
                            Case RenbeTix.Support.cEnum.RpManagementItem.MobilePhone
                                .Text = dr.Item("MobilePhone")
                            Case RenbeTix.Support.cEnum.RpManagementItem.SpouseName
                                .Text = dr.Item("SpouseName")
                            Case RenbeTix.Support.cEnum.RpManagementItem.ContactName
                                .Text = dr.Item("ContactName")
                            Case RenbeTix.Support.cEnum.RpManagementItem.Sex
                                TempString = dr.Item("Sex")
                                If TempString = "M" Then
                                    .Text = "Male"
                                ElseIf TempString = "F" Then
                                    .Text = "Female"
                                Else
                                    .Text = ""
                                End If
                            Case RenbeTix.Support.cEnum.RpManagementItem.Race
                                .Text = dr.Item("Race")
                            Case RenbeTix.Support.cEnum.RpManagementItem.eMail
                                .Text = dr.Item("EmailAddress")

                            Case RenbeTix.Support.cEnum.RpManagementItem.Account
                                .Text = dr.Item("Account")
                            Case RenbeTix.Support.cEnum.RpManagementItem.Contract
                                .Text = dr.Item("Contract")
                            ' Frequency text is shown only when FormType is 8; for every other
                            ' form type the cell stays empty even though Frequency was read.
                            Case RenbeTix.Support.cEnum.RpManagementItem.Frequency1099
                                Select Case CType(dr.Item("FormType"), RenbeTix.Support.cEnum.Form1099Type)
                                    Case 8
                                        .Text = RenbeTix.Support.cGen.FrequencyAsString(dr.Item("Frequency"))
                                    Case Else
                                        .Text = ""
                                End Select
                            Case RenbeTix.Support.cEnum.RpManagementItem.DistributionCodes1099
                                .Text = dr.Item("DistributionCodes")
                            Case RenbeTix.Support.cEnum.RpManagementItem.StartDate1099
                                ' The BirthDate variable is reused for the start and termination
                                ' dates, with the same empty-date rule.
                                BirthDate = dr.Item("DateStart")
                                If BirthDate = #1/1/1753# Then
                                    .Text = ""
                                Else
                                    .Text = Format(BirthDate, AppState.Company.DateFormat)
                                End If
                            Case RenbeTix.Support.cEnum.RpManagementItem.TerminationDate1099
                                BirthDate = dr.Item("DateTerminated")
                                If BirthDate = #1/1/1753# Then
                                    .Text = ""
                                Else
                                    .Text = Format(BirthDate, AppState.Company.DateFormat)
                                End If
                            Case RenbeTix.Support.cEnum.RpManagementItem.TerminationReason1099
                                .Text = dr.Item("TerminationReason")
                            Case RenbeTix.Support.cEnum.RpManagementItem.DpIdentifier
                                ' Department and job ids are turned into titles through
                                ' JobRecord.GetTitle, with the job type telling it which list to
                                ' look in.
                                .Text = JobRecord.GetTitle(dr.Item("IdDp"), RenbeTix.Support.cEnum.JobType.Department)
                            Case RenbeTix.Support.cEnum.RpManagementItem.J1Identifier
                                .Text = JobRecord.GetTitle(dr.Item("IdJ1"), RenbeTix.Support.cEnum.JobType.Code)
                            Case RenbeTix.Support.cEnum.RpManagementItem.J2Identifier
                                .Text = JobRecord.GetTitle(dr.Item("IdJ2"), RenbeTix.Support.cEnum.JobType.[Class])
                            Case RenbeTix.Support.cEnum.RpManagementItem.J3Identifier
                                .Text = JobRecord.GetTitle(dr.Item("IdJ3"), RenbeTix.Support.cEnum.JobType.Category)
                        End Select
                    End With
                ElseIf DataCell.Family = RenbeTix.Support.cEnum.RpItemFamily.ClientItem Then
                    ' Custom field values are read per record by id and field, rather than through
                    ' the main query.
                    DataCell.Text = Recipient.GetCustomValue(dr.Item("Id"), RpItem.IdItem)
                ElseIf DataCell.Family = RenbeTix.Support.cEnum.RpItemFamily.Vendor_Compensation Then
                    ' Reads the record's compensation entry with a single-row reader on the shared
                    ' command. The reader is closed after each cell, because the command cannot
                    ' open another reader while one is still open.
                    AppState.Session.Co.Cmd.CommandText = "SELECT Rate, Basis, Calculation FROM aRcCmp WHERE IdRc = " & CInt(dr.Item("Id")) & " AND IdCoCmp = " & RpItem.IdItem
                    odrSQL = AppState.Session.Co.Cmd.ExecuteReader(System.Data.CommandBehavior.SingleRow)
                    Try
                        odrSQL.Read()
                        ' Calculation codes 1, 2 and 5 show Rate with two to six decimals; any
                        ' other code shows Basis with two decimals. If no entry exists, reading
                        ' the row throws and the cell is left empty.
                        Select Case CInt(odrSQL.Item("Calculation"))
                            Case 1, 2, 5
                                DataCell.Text = Format(CDbl(odrSQL.Item("Rate")), "0.00####")
                            Case Else
                                DataCell.Text = Format(CDec(odrSQL.Item("Basis")), "0.00")
                        End Select
                    Catch ex As Exception
                        DataCell.Text = ""
                    End Try
                    odrSQL.Close()
                ElseIf DataCell.Family = RenbeTix.Support.cEnum.RpItemFamily.Vendor_Tax Or DataCell.Family = RenbeTix.Support.cEnum.RpItemFamily.Client_Tax Then
                    ' Taxes of both families read from aRcTax by record and tax id, following the
                    ' same one-reader-per-cell pattern as compensation.
                    AppState.Session.Co.Cmd.CommandText = "SELECT Rate, Basis, Calculation FROM aRcTax WHERE IdRc = " & CInt(dr.Item("Id")) & " AND IdCoTax = " & RpItem.IdItem
                    odrSQL = AppState.Session.Co.Cmd.ExecuteReader(System.Data.CommandBehavior.SingleRow)
                    Try
                        odrSQL.Read()
                        ' Codes 3 and 6 show Rate, codes 4 and 5 show Basis, and any other code
                        ' leaves the cell empty. A missing row or a failed conversion also ends in
                        ' an empty cell through the catch.
                        Select Case CInt(odrSQL.Item("Calculation"))
                            Case 3, 6
                                DataCell.Text = Format(CDbl(odrSQL.Item("Rate")), "0.00####")
                            Case 4, 5
                                DataCell.Text = Format(CDec(odrSQL.Item("Basis")), "0.00")
                            Case Else
                                DataCell.Text = ""
                        End Select
                    Catch ex As Exception
                        DataCell.Text = ""
                    End Try
                    odrSQL.Close()
                End If
                RowData.SmItemAL.Add(DataCell)
            Next

            slSmDataAll.Add(RowData)
        Next

        ' Show that there is a problem
        If slSmDataAll.Count = 0 Then
            ' The placeholder row has one ManagementItem cell in column 0 with IdItem 0 and the
            ' text "No Data". BuildReportXml4 prints that text as is, and the export writes it as
            ' the only data line.
            RowData = New RowDataType
            With RowData
                .IdRec = 0
                .IsTotal = False
                .SmItemAL = New System.Collections.ArrayList
            End With
            ItemData = New SmItemType
            With ItemData
                .Family = RenbeTix.Support.cEnum.RpItemFamily.ManagementItem
                .IdItem = 0
                .LinNumber = 0
                .ColNumber = 0
                .Text = "No Data"
            End With
            RowData.SmItemAL.Add(ItemData)
            slSmDataAll.Add(RowData)
        End If
        ' The returned list holds RowDataType values in query order; BuildReportXml4 relies on
        ' that order for paging.
        QueryRows = slSmDataAll

    End Function

#End Region

#Region "Code to Do the Actual Disk File Creation"

    ''' <summary>
    ''' Writes the built report to the file named by the report's file settings, with the heading
    ''' line if requested and then one line per row. Each field is wrapped in the chosen quote and
    ''' separated by the chosen delimiter. It reads only Document, so it depends on a build having
    ''' produced the Heading, ColumnsPerPage and Page/Row nodes.
    ''' </summary>
    Friend Sub WriteReportFile() Handles bf_File.ClickCreateFile

        ' ******************************************************************
        ' Take the information in the XmlDocument and write it to a file
        ' The XmlDocument has the complete data set the column totals
        ' where the print program collects it.
        ' ******************************************************************

        Dim H As Integer
        Dim ColumnCount As Integer
        Dim rpFile As New RenbeTix.cRpFile(Identifier2)
        Dim WritePen As System.IO.StreamWriter
        Dim strDelimiter, strQuote As String
        Dim bTemp As Boolean

        ' Chr(34) is the double-quote character; with quoting off, an empty string is written
        ' around each field instead.
        If rpFile.OptionQuotes Then strQuote = Chr(34) Else strQuote = ""
        ' An unrecognized delimiter setting yields an empty separator, so fields are written back
        ' to back.
        Select Case rpFile.Delimiter
            Case RenbeTix.Support.cEnum.RpDelimiter.Tab : strDelimiter = Chr(9)
            Case RenbeTix.Support.cEnum.RpDelimiter.Comma : strDelimiter = ","
            Case RenbeTix.Support.cEnum.RpDelimiter.Semicolon : strDelimiter = ";"
            Case RenbeTix.Support.cEnum.RpDelimiter.Space : strDelimiter = " "
            Case Else : strDelimiter = ""
        End Select

        ' Get the "real" number of columns used on a line
        ColumnCount = CInt(Document.SelectSingleNode("//ColumnsPerPage").InnerText)

        ' Write the data from the xmldoc

        Try

            Dim ItemNode As Xml.XmlNode
            Dim xn As Xml.XmlNode
            Dim s As String


            ' The StreamWriter creates or overwrites the target file. Path and access errors from
            ' here are caught below and shown to the user.
            WritePen = New System.IO.StreamWriter(rpFile.FileSpec)

            ' bTemp marks that a field has already been written on the line, so the delimiter goes
            ' only between fields and never before the first one.
            If rpFile.OptionHeading Then
                bTemp = False
                For Each xn In Document.SelectNodes("//Heading/Item")
                    If xn IsNot Nothing Then
                        If bTemp Then
                            WritePen.Write(strDelimiter)
                        Else
                            bTemp = True
                        End If
                        ' Child index 1 is the Name element, because BuildHeading writes Column
                        ' first and Name second.
                        s = xn.ChildNodes.Item(1).InnerText
                        WritePen.Write(strQuote)
                        WritePen.Write(s)
                        WritePen.Write(strQuote)
                    End If
                Next
                WritePen.WriteLine("")       '  Carriage Return and Line Feed
            End If

            ' Every row built in this class has Type "Data", so the totals option matters only
            ' when other row types are present.
            For Each xn In Document.SelectNodes("//Page/Row")
                If xn.Attributes("Type").Value = "Data" Or rpFile.OptionTotals = True Then
                    bTemp = False
                    ' Only Column indexes from 0 to ColumnsPerPage minus 1 are exported. With the
                    ' default of 2, only cells in columns 0 and 1 appear, and a missing column is
                    ' skipped without leaving an empty field.
                    For H = 0 To ColumnCount - 1
                        ' The XPath picks the cell whose Column attribute equals H, so the cell
                        ' order inside the Row element does not matter.
                        ItemNode = xn.SelectSingleNode("Item[@Column=" & H & "]")
                        If ItemNode IsNot Nothing Then
                            If bTemp Then
                                WritePen.Write(strDelimiter)
                            Else
                                bTemp = True
                            End If
                            WritePen.Write(strQuote)
                            WritePen.Write(ItemNode.InnerText)
                            WritePen.Write(strQuote)
                        End If
                    Next
                    WritePen.WriteLine("")    ' Carriage Return and Line Feed
                End If
            Next
            WritePen.Close()
            MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch dnfe As System.IO.DirectoryNotFoundException
            ' A missing folder in the file path shows an error message instead of ending the
            ' program; the stream is not opened in this case.
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch uae As UnauthorizedAccessException
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception
            ' Any other failure shows the full exception text. If it happens after the writer
            ' opened, the writer is not closed on this path.
            MessageBox.Show(ex.ToString)

        End Try

    End Sub

#End Region

#Region "Structures for the Data Strings"

    ''' <summary>
    ''' One report line: the source record id, a total flag, and an ArrayList of SmItemType cells in
    ''' column-list order. The placeholder row uses IdRec 0.
    ''' </summary>
    Protected Structure RowDataType
        Dim IdRec As Integer
        Dim IsTotal As Boolean
        Dim HasData As Boolean
        Dim SmItemAL As System.Collections.ArrayList
    End Structure

    ''' <summary>
    ''' One cell of a line. Family and IdItem decide how BuildReportXml4 picks its text, ColNumber
    ''' places it in the XML and the export, and Amount is shown only for families with no text
    ''' case.
    ''' </summary>
    Protected Structure SmItemType
        Dim IsInUse As Boolean
        Dim Family As Integer
        Dim IdItem As Integer
        Dim LinNumber As Integer
        Dim ColNumber As Integer
        Dim Amount As Decimal
        Dim Text As String
    End Structure

#End Region

End Class
End Namespace
