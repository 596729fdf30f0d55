' Builds an employee roster report as XML in the inherited Document and can export it as a
' delimited text file. The report items in _rpItems, loaded once in the constructor, drive three
' things in the same order: the Heading built by BuildHeading, the select list and cell values
' built by LoadRowData, and the Column numbers that tie each cell to its heading. RunReport
' (interactive) and GenerateReport (print or save) both go through BuildReportXml3, which reads
' saved options, calls LoadRowData and splits the returned rows into Page elements by vertical
' position. ExportReportFile reads the finished Document back, so it needs BuildReportXml3 to have
' run first. The permission result stored in CanChangeLayout decides whether any data is built at
' all.
Imports System.IO
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen


Namespace Reports
''' <summary>
''' Roster report that reads its options through ReadDefaultSetting and its variant from
''' Identifier2: the New Hire and Terminated identifiers add their own SQL filters, New Hire also
''' prompts for dates and adds an identification block, and every other identifier builds a plain
''' list. The XML it writes is ReportData holding ColumnsPerPage, Heading, an optional
''' Identification element and numbered Page elements of Row and Item nodes.
''' </summary>
Friend Class EmployeeRosterReport
    Inherits ReportItemBase

    ' The calculation codes the roster reads from aEmInc/aEmDed, under the names it uses.
    Private Enum Calculation
        ''' <summary>
        ''' The first four members come from the income enumeration and are tested only against
        ''' aEmInc rows in the Info branch of LoadRowData; the rest come from the deduction
        ''' enumeration and are tested only against aEmDed rows in the Money branch. Because each
        ''' group is only compared inside its own Select, a value shared across the two groups
        ''' causes no mix-up.
        ''' </summary>
        Hourly = cEnum.IncCalculation.Hourly
        HourlyLimited = cEnum.IncCalculation.HourlyNoCount
        OtHoursBank = cEnum.IncCalculation.Piece
        OtHoursPay = cEnum.IncCalculation.PercentOfSales
        DeductHours = cEnum.DedCalculation.Hourly
        DeductCpHours = cEnum.DedCalculation.CoHourly
        Hours = cEnum.DedCalculation.Piece
        HoursBank = cEnum.DedCalculation.AgPercent
        HoursPaid = cEnum.DedCalculation.PercentDeduction
        Contribution = cEnum.DedCalculation.Percent
        HoursContribution = cEnum.DedCalculation.CoPercent
        HoursBankContribution = cEnum.DedCalculation.PercentAfterTax
        ManualAmount = cEnum.DedCalculation.Variable
        AutomaticAmount = cEnum.DedCalculation.Fixed
    End Enum

    ''' <summary>
    ''' One shared permission serves every identifier, so the constructor and HasReportPermission
    ''' give the same answer for all variants of this report.
    ''' </summary>
    Private Shared RequiredPermission As UserPermission = UserPermission.PermissionUserReserved

    ''' <summary>
    ''' Sets title, identifier, help topic, report items, date rules and printer settings in that
    ''' order; every later method depends on _rpItems and Identifier2 having been filled here.
    ''' </summary>
    Friend Sub New(ByVal RpIdentifier As RpIdentifier)
        ReportTitle = GetTitle(RpIdentifier)
        HasData2 = True

        ' Identifier2 is what BuildReportXml3, LoadRowData and ExportReportFile later use to
        ' choose settings, filters and the export file; the next step stores the permission check
        ' in CanChangeLayout, which RunReport and GenerateReport test before building any data.
        Identifier2 = RpIdentifier

        ' Permissions
        CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)

        ' PreDefined report group
        HelpTopic = GetHelpTopic(RpIdentifier)

        ' Standard items
        _rpItems = LoadRpItems(RpIdentifier, True)

        ' Dates
        AllowableDates2 = RpAllowableDates.PeriodApplicable
        ' LoadRowData reads DateStart2 and DateEnd2 only for the New Hire identifier; the other
        ' variants build the same rows whatever period is chosen.
        DefaultDates2 = RpDefaultDates.PeriodSiWeek

        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Maps an identifier to a help topic name. The phone, address and name lists share one topic,
    ''' New Hire and Terminated each have their own, and any other identifier, including one added
    ''' later, falls through to the user-defined topic.
    ''' </summary>
    Private Shared Function GetHelpTopic(ByVal RpIdentifier As RpIdentifier) As String
        Select Case RpIdentifier
            Case RpIdentifier.MnPhoneList, _
                 RpIdentifier.MnAddressList, _
                 RpIdentifier.MnNameList
                GetHelpTopic = "RpMN_PreDefined"

            Case RpIdentifier.MnNewHire
                GetHelpTopic = "RpMN_NewHire"

            Case RpIdentifier.MnTerminated
                GetHelpTopic = "RpMN_Terminated"

            Case Else
                GetHelpTopic = "RpMN_UserDefined"
        End Select
    End Function

    ''' <summary>
    ''' The title comes from the saved "Title" setting for this identifier; when nothing is saved
    ''' the title is an empty string.
    ''' </summary>
    Public Shared Function GetTitle(ByVal RpIdentifier As RpIdentifier) As String
        GetTitle = ReadDefaultSetting(RpIdentifier, "Title", "")
    End Function

    ''' <summary>
    ''' The identifier is accepted but not consulted, so every identifier gets the same result from
    ''' the shared RequiredPermission.
    ''' </summary>
    Public Shared Function HasReportPermission(ByVal RpIdentifier As RpIdentifier) As Boolean
        HasReportPermission = AppState.Session.Permissions.Checked(RequiredPermission)
    End Function

    ''' <summary>
    ''' The report key is the help topic, so MnPhoneList, MnAddressList and MnNameList all yield the
    ''' same key, and every identifier not named in GetHelpTopic shares the user-defined key.
    ''' </summary>
    Public Shared Function GetReportKey(ByVal RpIdentifier As RpIdentifier) As String
        GetReportKey = GetHelpTopic(RpIdentifier)
    End Function

    ''' <summary>
    ''' Interactive entry point. Without permission the report is reset and the window is still
    ''' shown; New Hire asks for a period first; every other identifier builds at once with whatever
    ''' dates are already set.
    ''' </summary>
    Public Sub RunReport()
        ' No data is built here, so the window shows the reset report instead of employee rows.
        If Not CanChangeLayout Then
            ResetReport()                       ' Missing permissions
            ShowDisplayWindow(True)
        ElseIf Identifier2 = RpIdentifier.MnNewHire Then
            ' New Hire Report
            Select Case PromptDates("")
                ' Only an OK result builds and shows the report; the chosen period must be in
                ' place before BuildReportXml3 because LoadRowData reads DateStart2 and DateEnd2
                ' for this variant.
                Case DialogResult.OK
                    BuildReportXml3()
                    ShowDisplayWindow(True)
                ' Any other dialog result pops the top entry of FormStack and shows no report
                ' window.
                Case Else
                    AppState.Session.FormStack.Pop()
            End Select
        Else
            ' No date prompt here, so the variant filters in LoadRowData that do not use dates are
            ' the only ones applied.
            BuildReportXml3()
            ShowDisplayWindow(True)
        End If
    End Sub

    ''' <summary>
    ''' Non-interactive entry point: the caller supplies the period, printer and settings, and
    ''' SaveToFile picks between saving and printing.
    ''' </summary>
    Public Sub GenerateReport(ByVal StartDate As Date, ByVal EndDate As Date, ByVal PrinterName As String, ByVal Settings As Drawing.Printing.PrinterSettings, ByVal SaveToFile As Boolean)
        If Not CanChangeLayout Then
            ResetReport()                       ' Missing permissions
        Else
            ' Dates and printer are applied before BuildReportXml3 so that the build, and the New
            ' Hire date filter inside LoadRowData, see the values passed in.
            SetDatesAndPrinter(StartDate, EndDate, PrinterName, Settings)
            BuildReportXml3()
        End If
        ' The output step runs in both branches, so without permission the reset report is still
        ' saved or printed.
        If SaveToFile Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole report: reads options, lets the base class fill the Document, then appends
    ''' one ReportData element holding ColumnsPerPage, Heading, the New Hire identification block
    ''' and the paged rows, and finally sets LastPage2 to the page count.
    ''' </summary>
    Public Sub BuildReportXml3()
        Dim IncludeActive As Boolean
        Dim IncludeInactive As Boolean
        Dim TerminatedThisYear As Boolean
        ' Used only as the index over the address lines of the identification block.
        Dim RowId As Integer

        Dim SortItem As Integer
        Dim SortFamily As Integer

        Dim ColumnsPerPage As Integer
        Dim ProgressPosition As Integer = 0

        Dim XmlRow As XmlElement
        Dim XmlItem As XmlElement
        Dim XmlNode As XmlElement
        Dim XmlData As XmlElement

        Dim SmItemType As SmItemType
        Dim ItemType As String
        Dim RowDataType As RowDataType

        ' FirstLine is where body rows start on page 1 and grows with each identification line
        ' shown; NextLine is where they start on every later page; CurrentLine tracks the bottom
        ' of the page being filled.
        Dim FirstLine As Single
        Dim NextLine As Single
        Dim CurrentLine As Single

        Dim PageNumber As Integer
        Dim NeedNewPage As Boolean

        Dim IncludeIdentification As Boolean
        Dim IncludeName As Boolean
        Dim IncludeAddress As Boolean
        Dim IncludeFEIN As Boolean
        Dim IncludeWHNumber As Boolean
        Dim IncludeUINumber As Boolean
        Dim Text As String

        ' Copy report options and get the sort sequence
        '==============================================================
        IncludeActive = CBool(ReadDefaultSetting(Identifier2, "Include Active", "True"))
        ' CBool turns the stored "True"/"False" text into a flag; a stored value that is neither
        ' text form nor numeric makes CBool throw.
        IncludeInactive = CBool(ReadDefaultSetting(Identifier2, "Include Inactive", "False"))
        TerminatedThisYear = CBool(ReadDefaultSetting(Identifier2, "Terminated This Year", "False"))
        ' Sort item and family are stored as the numeric enum values in text; the defaults sort by
        ' last name within the Management family, matching one of the cases in LoadRowData.
        SortItem = CInt(ReadDefaultSetting(Identifier2, "Sort Item", CStr(RpManagementItem.ManagementLastName)))
        SortFamily = CInt(ReadDefaultSetting(Identifier2, "Sort Family", CStr(RpItemFamily.Management)))
        ' Unlike the other options, this one is read without the report identifier. The value is
        ' written into the document as the ColumnsPerPage node.
        ColumnsPerPage = CInt(ReadDefaultSetting("Columns Per Page", "2"))

        ' Fill internal structures
        '==============================================================
        BuildReportXml()
        ' These calls fill the inherited Document; ReportData is built separately below and only
        ' attached to Document.DocumentElement at the end, after all pages are complete.
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        ' Create xml document
        '==============================================================
        ' Create data section
        XmlData = Document.CreateElement("ReportData")

        ' Both start at the same position; FirstLine is moved further down by the identification
        ' lines, and both are moved by the heading below.
        FirstLine = Layout.StartPosition
        NextLine = Layout.StartPosition

        ' ColumnsPerPage is the first child of ReportData; ExportReportFile looks it up by the
        ' path //ColumnsPerPage.
        XmlNode = Document.CreateElement("ColumnsPerPage")
        XmlNode.InnerText = CStr(ColumnsPerPage)
        XmlData.AppendChild(XmlNode)

        ' Create heading node
        XmlRow = BuildHeading()
        ' The heading goes in before any page; ExportReportFile reads its items both for the
        ' header line and to know how many columns to write.
        XmlData.AppendChild(XmlRow)

        ' Add custom heading
        '==============================================================
        If Identifier2 = RpIdentifier.MnNewHire Then
            ' Only the New Hire variant gets an Identification element, and it is added even when
            ' IncludeIdentification is False so the Include attribute can tell the layout to hide
            ' it; these settings are read without the report identifier.
            XmlRow = Document.CreateElement("Identification")
            IncludeIdentification = CBool(ReadDefaultSetting("Include Identification", "False"))
            XmlRow.SetAttribute("Include", CStr(IncludeIdentification))

            If IncludeIdentification Then
                ' Company name
                '==============================================================
                IncludeName = CBool(ReadDefaultSetting("Include Name", "True"))
                XmlItem = Document.CreateElement("CompanyName")
                XmlItem.SetAttribute("Include", CStr(IncludeName))
                ' The text is stored whether or not IncludeName is set; only the Include attribute
                ' and the FirstLine offset depend on it.
                XmlItem.InnerText = AppState.Session.Co.Name
                XmlRow.AppendChild(XmlItem)

                ' Each line the identification block shows pushes the first page's body down by
                ' one body height; later pages are not affected.
                If IncludeName Then FirstLine += Layout.BodyHeight

                ' Company address
                '==============================================================
                IncludeAddress = CBool(ReadDefaultSetting("Include Address", "True"))
                XmlItem = Document.CreateElement("Address")
                XmlItem.SetAttribute("Include", CStr(IncludeAddress))

                If IncludeAddress Then
                    ' GetUpperBound(0) is the last valid index, so every address line gets its own
                    ' Line node and its own body height.
                    For RowId = 0 To AppState.Session.Co.Address.Lines.GetUpperBound(0)
                        XmlNode = Document.CreateElement("Line")
                        XmlNode.InnerText = AppState.Session.Co.Address.Lines(RowId)
                        XmlItem.AppendChild(XmlNode)
                        FirstLine += Layout.BodyHeight
                    Next

                End If
                XmlRow.AppendChild(XmlItem)

                ' One spacing line follows the name and address block when either of them is
                ' shown, and none when both are hidden.
                If IncludeName Or IncludeAddress Then FirstLine += Layout.BodyHeight

                ' FEIN
                '==============================================================
                IncludeFEIN = CBool(ReadDefaultSetting("Include FEIN", "True"))
                XmlItem = Document.CreateElement("FEIN")
                XmlItem.SetAttribute("Include", CStr(IncludeFEIN))
                ' The EIN comes from the "Federal"/"EIN" setting, with an empty string when it has
                ' never been saved.
                XmlItem.InnerText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
                XmlRow.AppendChild(XmlItem)

                If IncludeFEIN Then FirstLine += Layout.BodyHeight

                ' WH Number
                '==============================================================
                IncludeWHNumber = CBool(ReadDefaultSetting("Include WH Number", "True"))
                XmlItem = Document.CreateElement("WHNumber")
                XmlItem.SetAttribute("Include", CStr(IncludeWHNumber))
                ' The saved state code goes into the State attribute and also selects which
                ' withholding account clsCoState.GetAccountWH returns for the text.
                Text = ReadDefaultSetting("WH State", "")
                XmlItem.SetAttribute("State", Text)
                XmlItem.InnerText = clsCoState.GetAccountWH(Text)
                XmlRow.AppendChild(XmlItem)

                If IncludeWHNumber Then FirstLine += Layout.BodyHeight

                ' UI Number
                '==============================================================
                IncludeUINumber = CBool(ReadDefaultSetting("Include UI Number", "True"))
                XmlItem = Document.CreateElement("UINumber")
                XmlItem.SetAttribute("Include", CStr(IncludeUINumber))
                ' Same pattern as the withholding number, using the UI state setting and
                ' clsCoState.GetAccountUI.
                Text = ReadDefaultSetting("UI State", "")
                XmlItem.SetAttribute("State", Text)
                XmlItem.InnerText = clsCoState.GetAccountUI(Text)
                XmlRow.AppendChild(XmlItem)

                If IncludeUINumber Then FirstLine += Layout.BodyHeight

            End If
            ' Runs for every New Hire report, even when IncludeIdentification is False. Example
            ' with name, two address lines and FEIN shown but no WH or UI numbers: 1 + 2 + 1
            ' spacing + 1 + 1 here gives six body heights added to FirstLine.
            FirstLine += Layout.BodyHeight

            XmlData.AppendChild(XmlRow)

        End If

        ' Heading
        FirstLine += CSng(Layout.HeadingHeight + Layout.HeadingHeight / 2)
        ' The heading takes one and a half heading heights on every page; with a heading height of
        ' 20 both FirstLine and NextLine move down by 30.
        NextLine += CSng(Layout.HeadingHeight + Layout.HeadingHeight / 2)

        ' Create body data section according to the sort sequence
        '==============================================================
        PageNumber = 0
        ' Starting True makes the first row open page 1; after that a page is opened only when a
        ' row arrives, so no empty trailing page is ever created.
        NeedNewPage = True
        ' LoadRowData always returns at least one row (a "No Data" placeholder when the query
        ' finds nothing), so every report has at least one page.
        For Each RowDataType In LoadRowData(IncludeActive, IncludeInactive, TerminatedThisYear, SortItem, SortFamily)
            If NeedNewPage Then
                PageNumber = PageNumber + 1
                ' Only page 1 starts at FirstLine, below the identification block; every later
                ' page starts at NextLine.
                If PageNumber = 1 Then
                    CurrentLine = FirstLine
                Else
                    CurrentLine = NextLine
                End If
                ' The page element is created here but attached to ReportData only when it fills
                ' up or after the last row.
                XmlRow = Document.CreateElement("Page")
                XmlRow.SetAttribute("Number", CStr(PageNumber))
                NeedNewPage = False
            End If
            XmlItem = Document.CreateElement("Row")
            ' Every row built here is typed "Data"; ExportReportFile always writes those rows and
            ' writes other types only when the totals option is set.
            XmlItem.SetAttribute("Type", "Data")
            For Each SmItemType In RowDataType.SmItemAL
                XmlNode = Document.CreateElement("Item")
                ' The Column attribute carries the report item's column number, which
                ' ExportReportFile matches against positions 0 to heading count minus one.
                XmlNode.SetAttribute("Column", CStr(SmItemType.ColNumber))
                ' Text families write the text LoadRowData prepared; a Space item writes nothing;
                ' any other family writes the Amount with two decimals, or nothing when its item
                ' id is 0.
                Select Case SmItemType.Family
                    Case RpItemFamily.Custom, RpItemFamily.Info, _
                         RpItemFamily.Money, RpItemFamily.Units, RpItemFamily.Management

                        ItemType = SmItemType.Text

                    Case RpItemFamily.Space
                        ItemType = ""

                    Case Else
                        If SmItemType.IdItem = 0 Then
                            ItemType = ""
                        Else
                            ItemType = Format(SmItemType.Amount, "0.00")
                        End If
                End Select
                XmlNode.InnerText = ItemType
                XmlItem.AppendChild(XmlNode)

            Next SmItemType

            XmlRow.AppendChild(XmlItem)

            ' Check if this row is the last one for this page
            CurrentLine += Layout.BodyHeight
            ' The page closes when one more row would pass the break position. Example with
            ' StartPosition 100, HeadingHeight 20, BodyHeight 15 and BreakPosition 200: rows start
            ' at 130, after four rows CurrentLine is 190 and 190 + 15 = 205 exceeds 200, so later
            ' pages hold four rows.
            If CurrentLine + Layout.BodyHeight > Layout.BreakPosition Then
                NeedNewPage = True
                ' A full page is attached now; the next row starts a new page element because
                ' NeedNewPage is set.
                XmlData.AppendChild(XmlRow)
            End If

            ' Advances the progress bar that LoadRowData started with ProgressStart, counting from
            ' 0 here.
            AppState.MainForm.ProgressUpdate(ProgressPosition, "")
            ProgressPosition += 1
        Next RowDataType

        ' If the final row closed its page, that page is already attached and attaching it again
        ' is skipped; otherwise the partly filled last page is attached here.
        If Not NeedNewPage Then
            XmlData.AppendChild(XmlRow)     ' Last page wasn't added yet
        End If

        Document.DocumentElement.AppendChild(XmlData)
        ' The page count becomes LastPage2; it is at least 1 because LoadRowData never returns an
        ' empty list.
        LastPage2 = PageNumber
        ' Closes the progress bar started in LoadRowData.
        AppState.MainForm.ProgressEnd()
    End Sub

    ''' <summary>
    ''' Builds one heading Item per report item, in _rpItems order, with the children Column, Name,
    ''' Alignment and Width in that order; ExportReportFile reads the name as child index 1, so that
    ''' order must be kept.
    ''' </summary>
    Private Function BuildHeading() As XmlElement
        Dim Width As Integer
        Dim Alignment As String
        Dim FieldName As String
        Dim CoCustom As clsCoCustom
        Dim RpItem As clsRpItem

        ' Heading
        BuildHeading = Document.CreateElement("Heading")

        For Each RpItem In _rpItems
            ' These defaults stay in place for any family or item the Select below does not match:
            ' an unnamed, left-aligned column of width 0.
            Width = 0
            Alignment = "Left"
            FieldName = ""

            Dim XmlNode As XmlElement
            Dim XmlNodeItem As XmlElement
            Dim XmlNodeName As XmlElement
            Dim XmlNodeAlignment As XmlElement
            Dim XmlNodeWidth As XmlElement

            XmlNodeItem = Document.CreateElement("Item")

            XmlNode = Document.CreateElement("Column")
            XmlNode.InnerText = CStr(RpItem.ColNumber)
            XmlNodeItem.AppendChild(XmlNode)

            Select Case RpItem.Family
                Case RpItemFamily.Management
                    Select Case RpItem.IdItem
                        ' Most management columns take their label from ManagementItemAsString; a
                        ' few use fixed shorter labels instead.
                        Case RpManagementItem.ManagementName
                            Width = 245
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementName)

                        Case RpManagementItem.ManagementPrefix
                            Width = 60
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementPrefix)

                        Case RpManagementItem.ManagementFirstName
                            Width = 150
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementFirstName)

                        Case RpManagementItem.ManagementMiddleName
                            Width = 150
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementMiddleName)

                        Case RpManagementItem.ManagementLastName
                            Width = 150
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementLastName)

                        Case RpManagementItem.ManagementSuffix
                            Width = 60
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementSuffix)

                        Case RpManagementItem.ManagementStreet1
                            Width = 335
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementStreet1)

                        Case RpManagementItem.ManagementStreet2
                            Width = 335
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementStreet2)

                        Case RpManagementItem.ManagementStreet
                            Width = 335
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementStreet)

                        Case RpManagementItem.ManagementCity
                            Width = 160
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementCity)

                        Case RpManagementItem.ManagementState
                            Width = 50
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementState)

                        Case RpManagementItem.ManagementPostalCode
                            Width = 110
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementPostalCode)

                        Case RpManagementItem.ManagementCountry
                            Width = 150
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementCountry)

                        ' Plain and masked social security numbers share one label and width; only
                        ' the cell text in LoadRowData differs.
                        Case RpManagementItem.ManagementSSAN, RpManagementItem.ManagementSSANMasked
                            Width = 140
                            FieldName = "Social Security"

                        Case RpManagementItem.ManagementNumber
                            Width = 100
                            FieldName = "Number"

                        Case RpManagementItem.ManagementStatus
                            Width = 125
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementStatus)

                        ' The four birthday-related items share one outer case and are told apart
                        ' in the inner Select.
                        Case RpManagementItem.ManagementDateOfBirth, RpManagementItem.ManagementAge, _
                             RpManagementItem.ManagementNextBirthday, RpManagementItem.ManagementLastBirthday
                            Select Case RpItem.IdItem
                                Case RpManagementItem.ManagementDateOfBirth
                                    Width = 125
                                    FieldName = ManagementItemAsString(RpManagementItem.ManagementDateOfBirth)

                                Case RpManagementItem.ManagementAge
                                    ' Age is the only management column aligned right.
                                    Alignment = "Right"
                                    Width = 40
                                    FieldName = ManagementItemAsString(RpManagementItem.ManagementAge)

                                Case RpManagementItem.ManagementLastBirthday
                                    Width = 75
                                    FieldName = ManagementItemAsString(RpManagementItem.ManagementLastBirthday)

                                Case RpManagementItem.ManagementNextBirthday
                                    Width = 165
                                    FieldName = ManagementItemAsString(RpManagementItem.ManagementNextBirthday)

                            End Select

                        Case RpManagementItem.ManagementHomePhone
                            Width = 135
                            FieldName = "Home"

                        Case RpManagementItem.ManagementEmergencyPhone
                            Width = 135
                            FieldName = "Emergency"

                        Case RpManagementItem.ManagementMobilePhone
                            Width = 135
                            FieldName = "Mobile"

                        Case RpManagementItem.ManagementSpouseName
                            Width = 135
                            FieldName = "Spouse"

                        Case RpManagementItem.ManagementContactName
                            Width = 135
                            FieldName = "Contact"

                        Case RpManagementItem.ManagementEMailAddress
                            Width = 300
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementEMailAddress)

                        Case RpManagementItem.ManagementRace
                            Width = 135
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementRace)

                        Case RpManagementItem.ManagementSex
                            Width = 100
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementSex)

                        Case RpManagementItem.ManagementFrequency
                            Width = 100
                            FieldName = "Frequency"

                        Case RpManagementItem.ManagementJobTitle
                            Width = 230
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementJobTitle)

                        Case RpManagementItem.ManagementBadge
                            Width = 100
                            FieldName = "Badge"

                        Case RpManagementItem.ManagementLastRaise
                            Width = 110
                            FieldName = "Last Raise"

                        Case RpManagementItem.ManagementDateOfLastRaise
                            Width = 250
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementDateOfLastRaise)

                        Case RpManagementItem.ManagementDateHired
                            Width = 110
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementDateHired)

                        Case RpManagementItem.ManagementDateOfHire
                            Width = 250
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementDateOfHire)

                        Case RpManagementItem.ManagementLastRehired
                            Width = 110
                            FieldName = "Rehired"

                        Case RpManagementItem.ManagementLastEvaluation
                            Width = 110
                            FieldName = "Last Eval"

                        Case RpManagementItem.ManagementDateOfLastEvaluation
                            Width = 250
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementDateOfLastEvaluation)

                        Case RpManagementItem.ManagementTerminated
                            Width = 110
                            FieldName = "Terminated"

                        Case RpManagementItem.ManagementTerminationReason
                            Width = 225
                            FieldName = ManagementItemAsString(RpManagementItem.ManagementTerminationReason)

                        Case RpManagementItem.ManagementRetirementAccount
                            Width = 135
                            FieldName = "Account"

                        Case RpManagementItem.ManagementRetirementEligible
                            Width = 110
                            FieldName = "Eligible"

                        Case RpManagementItem.ManagementRetirementEnrolled
                            Width = 110
                            FieldName = "Enrollment"

                        Case RpManagementItem.ManagementDepartment
                            Width = 200
                            FieldName = "Department"

                        Case RpManagementItem.ManagementJob1
                            Width = 200
                            FieldName = "Job Code"

                        Case RpManagementItem.ManagementJob2
                            Width = 200
                            FieldName = "Job Class"

                        Case RpManagementItem.ManagementJob3
                            Width = 200
                            FieldName = "Job Category"

                        ' A Space item is an empty-titled column 100 wide; LoadRowData selects
                        ' nothing for it and BuildReportXml3 writes an empty cell.
                        Case RpManagementItem.ManagementSpace
                            Width = 100
                            FieldName = ""

                    End Select

                Case RpItemFamily.Custom
                    ' The custom field definition is loaded for each custom item; text fields get
                    ' a width of 200 and every other field type 110, and the heading uses the
                    ' field's title.
                    CoCustom = New clsCoCustom(RecordCategory.CoCustom, RpItem.IdItem)
                    If CoCustom.FieldType = InputMode.Text Then
                        Width = 200
                    Else
                        Width = 110
                    End If
                    FieldName = CoCustom.Title

                ' Info, Money and Units columns are numeric, so they are right-aligned, 110 wide
                ' and titled with the item's abbreviation.
                Case RpItemFamily.Info
                    Alignment = "Right"
                    Width = 110
                    FieldName = RpItem.Abbreviation

                Case RpItemFamily.Money
                    Alignment = "Right"
                    Width = 110
                    FieldName = RpItem.Abbreviation

                Case RpItemFamily.Units
                    Alignment = "Right"
                    Width = 110
                    FieldName = RpItem.Abbreviation

            End Select

            XmlNodeName = Document.CreateElement("Name")
            XmlNodeName.InnerText = FieldName
            XmlNodeItem.AppendChild(XmlNodeName)

            XmlNodeAlignment = Document.CreateElement("Alignment")
            XmlNodeAlignment.InnerText = Alignment
            XmlNodeItem.AppendChild(XmlNodeAlignment)

            XmlNodeWidth = Document.CreateElement("Width")
            XmlNodeWidth.InnerText = CStr(Width)
            XmlNodeItem.AppendChild(XmlNodeWidth)

            ' The finished Item is added to the heading element that this function returns.
            BuildHeading.AppendChild(XmlNodeItem)
        Next RpItem

    End Function

    ''' <summary>
    ''' Builds one SELECT from the report items, the sort choice, the status options and the
    ''' variant, fills a DataTable, then turns each employee row into a RowDataType whose SmItemAL
    ''' holds one SmItemType per report item. Info, Money and Units items run one extra single-row
    ''' query per employee per item. The returned list is never empty.
    ''' </summary>
    Private Function LoadRowData(ByVal IncludeActive As Boolean, ByVal IncludeInactive As Boolean, ByVal TerminatedThisYear As Boolean, ByVal SortItem As Integer, ByVal SortFamily As Integer) As ArrayList
        Dim Position As Integer
        Dim RpItem As clsRpItem
        Dim Sql As String
        Dim strFields As String
        Dim strSort As String

        Dim SqlDataAdapter As OleDb.OleDbDataAdapter
        Dim DataTable As DataTable
        Dim DataRow As DataRow

        Dim SmItemType As SmItemType
        Dim RowDataType As RowDataType
        Dim RowDataAL As New ArrayList

        Dim Date1 As Date

        Dim Years As Integer

        Dim DirClass As clsCoCustom

        Dim Scratch As String

        Dim SqlDataReader As OleDb.OleDbDataReader

        strFields = ""
        strSort = ""
        ' The wait cursor is set here and is not reset inside this function.
        Cursor.Current = Cursors.WaitCursor

        ' Build SQL
        '===============================================================

        ' Prepare SQL fields
        '==========================================================
        Sql = "SELECT aEm.Id "
        ' Each flag guards a column group so it is added to the select list only once, however
        ' many report items need it. Example: with Name and LastName both chosen, the five name
        ' columns are added for Name and nothing more for LastName.
        Dim first1 As Boolean = True
        Dim first2 As Boolean = True
        Dim first3 As Boolean = True
        Dim first4 As Boolean = True
        Dim first5 As Boolean = True
        Dim first6 As Boolean = True
        Dim Add As Boolean = False


        ' Builds the select list; each item either sets strFields with Add True or contributes
        ' nothing.
        For Each RpItem In _rpItems
            Select Case RpItem.Family
                Case RpItemFamily.Management
                    Select Case RpItem.IdItem
                        Case RpManagementItem.ManagementName, RpManagementItem.ManagementPrefix, _
                             RpManagementItem.ManagementSuffix, RpManagementItem.ManagementFirstName, _
                             RpManagementItem.ManagementMiddleName, RpManagementItem.ManagementLastName
                            If first1 Then
                                ' All five name columns are fetched as a group because the Name
                                ' item formats its text from all five of them.
                                strFields = "Prefix, FirstName, MiddleName, LastName, Suffix"
                                first1 = False
                                Add = True
                            Else
                                strFields = ""
                                Add = False
                            End If

                        ' Both street columns come together because the combined Street item joins
                        ' Street1 and Street2.
                        Case RpManagementItem.ManagementStreet1, RpManagementItem.ManagementStreet2, RpManagementItem.ManagementStreet
                            If first2 Then
                                strFields = "Street1, Street2"
                                first2 = False
                                Add = True
                            Else
                                strFields = ""
                                Add = False
                            End If


                        Case RpManagementItem.ManagementCity
                            strFields = "City"
                            Add = True

                        Case RpManagementItem.ManagementState
                            strFields = "State"
                            Add = True

                        Case RpManagementItem.ManagementPostalCode
                            strFields = "PostalCode"
                            Add = True

                        Case RpManagementItem.ManagementCountry
                            strFields = "Country"
                            Add = True

                        Case RpManagementItem.ManagementSSAN, RpManagementItem.ManagementSSANMasked
                            strFields = "SSAN"
                            Add = True

                        Case RpManagementItem.ManagementNumber
                            strFields = "EmNumber"
                            Add = True

                        Case RpManagementItem.ManagementStatus
                            strFields = "aEm.Status"
                            Add = True

                        Case RpManagementItem.ManagementDateOfBirth, _
                             RpManagementItem.ManagementAge, _
                             RpManagementItem.ManagementNextBirthday, _
                             RpManagementItem.ManagementLastBirthday

                            ' Date of birth, age and both birthday items all compute from
                            ' DateOfBirth, so it is selected once for the four of them.
                            If first3 Then
                                strFields = "DateOfBirth"
                                first3 = False
                                Add = True
                            Else
                                strFields = ""
                                Add = False
                            End If

                        Case RpManagementItem.ManagementHomePhone
                            strFields = "HomePhone"
                            Add = True

                        Case RpManagementItem.ManagementEmergencyPhone
                            strFields = "EmergencyPhone"
                            Add = True

                        Case RpManagementItem.ManagementMobilePhone
                            strFields = "MobilePhone"
                            Add = True

                        Case RpManagementItem.ManagementSpouseName
                            strFields = "SpouseName"
                            Add = True

                        Case RpManagementItem.ManagementContactName
                            strFields = "ContactName"
                            Add = True

                        Case RpManagementItem.ManagementRace
                            strFields = "Race"
                            Add = True

                        Case RpManagementItem.ManagementSex
                            strFields = "Sex"
                            Add = True

                        Case RpManagementItem.ManagementEMailAddress
                            strFields = "EMailAddress"
                            Add = True

                        Case RpManagementItem.ManagementFrequency
                            strFields = "Frequency"
                            Add = True

                        Case RpManagementItem.ManagementJobTitle
                            strFields = "JobTitle"
                            Add = True

                        Case RpManagementItem.ManagementBadge
                            strFields = "Badge"
                            Add = True

                        ' The raise date serves both the plain date item and the time-span item,
                        ' so it is fetched once.
                        Case RpManagementItem.ManagementLastRaise, RpManagementItem.ManagementDateOfLastRaise
                            If first4 Then
                                strFields = "DateRaise"
                                first4 = False
                                Add = True
                            Else
                                strFields = ""
                                Add = False
                            End If

                        Case RpManagementItem.ManagementDateHired, RpManagementItem.ManagementDateOfHire
                            If first5 Then
                                strFields = "DateHired"
                                first5 = False
                                Add = True
                            Else
                                strFields = ""
                                Add = False
                            End If

                        Case RpManagementItem.ManagementLastRehired
                            strFields = "DateRehired"
                            Add = True

                        Case RpManagementItem.ManagementLastEvaluation, RpManagementItem.ManagementDateOfLastEvaluation
                            If first6 Then
                                strFields = "DateEval"
                                first6 = False
                                Add = True
                            Else
                                strFields = ""
                                Add = False
                            End If

                        Case RpManagementItem.ManagementTerminated
                            strFields = "DateTerminated"
                            Add = True

                        Case RpManagementItem.ManagementTerminationReason
                            strFields = "TerminationReason"
                            Add = True

                        Case RpManagementItem.ManagementRetirementAccount
                            strFields = "RetireAccount"
                            Add = True

                        Case RpManagementItem.ManagementRetirementEligible
                            strFields = "RetireDateEligible"
                            Add = True

                        Case RpManagementItem.ManagementRetirementEnrolled
                            strFields = "RetireDateEnrollment"
                            Add = True

                        ' Department and job items select only the id; their titles are looked up
                        ' per row later through JobRecord.GetTitle.
                        Case RpManagementItem.ManagementDepartment
                            strFields = "IdDp"
                            Add = True

                        Case RpManagementItem.ManagementJob1
                            strFields = "IdJ1"
                            Add = True

                        Case RpManagementItem.ManagementJob2
                            strFields = "IdJ2"
                            Add = True

                        Case RpManagementItem.ManagementJob3
                            strFields = "IdJ3"
                            Add = True

                        Case RpManagementItem.ManagementSpace
                            strFields = ""
                            Add = False

                    End Select

                Case RpItemFamily.Custom
                    ' Custom items add nothing to the select list; their values are fetched per
                    ' employee later through Employee.GetCustomValue.
                    DirClass = New clsCoCustom(RecordCategory.CoCustom, RpItem.IdItem)
                    strFields = ""
                    Add = False

                Case RpItemFamily.Info, RpItemFamily.Money, RpItemFamily.Units
                    strFields = ""
                    Add = False


            End Select
            ' Add and strFields are reset after each item so a column name can never carry over to
            ' the next item.
            If Add Then Sql &= ", " & strFields
            Add = False
            strFields = ""
        Next RpItem

        ' Most sorts order by the chosen column and then by last, first and middle name to break
        ' ties; the sort columns go only into ORDER BY and are not added to the select list.
        Select Case CType(SortFamily, RpItemFamily)
            Case RpItemFamily.Management
                Select Case CType(SortItem, RpManagementItem)
                    Case RpManagementItem.ManagementStatus
                        strSort = "Status, Lastname, FirstName, MiddleName"

                    Case RpManagementItem.ManagementLastName
                        strSort = "LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementFirstName
                        strSort = "FirstName, LastName"

                    Case RpManagementItem.ManagementPrefix
                        strSort = "Prefix, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementSuffix
                        strSort = "Suffix, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementCity
                        strSort = "City, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementState
                        strSort = "State, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementPostalCode
                        strSort = "PostalCode, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementCountry
                        strSort = "Country, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementSSAN
                        strSort = "SSAN, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementNumber
                        strSort = "EmNumber, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementDateOfBirth
                        strSort = "DateOfBirth, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementAge
                        ' Sorting age by DateOfBirth descending puts the latest birth dates, that
                        ' is the youngest employees, first.
                        strSort = "DateOfBirth DESC, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementLastBirthday
                        ' DATEPART extracts the month and then the day, so employees are ordered
                        ' by birthday within the year regardless of birth year.
                        strSort = "DATEPART('m', DateOfBirth), DATEPART('d', DateOfBirth), " _
                                & "LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementHomePhone
                        strSort = "HomePhone, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementEmergencyPhone
                        strSort = "EmergencyPhone, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementMobilePhone
                        strSort = "MobilePhone, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementSpouseName
                        strSort = "SpouseName, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementContactName
                        strSort = "ContactName, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementSex
                        strSort = "Sex, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementRace
                        strSort = "Race, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementEMailAddress
                        strSort = "EMailAddress, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementFrequency
                        ' Frequency sorts in descending numeric order of the stored value.
                        strSort = "Frequency DESC, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementJobTitle
                        strSort = "JobTitle, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementBadge
                        strSort = "Badge, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementDateHired
                        strSort = "DateHired, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementLastRehired
                        strSort = "DateRehired, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementLastRaise
                        strSort = "DateRaise, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementLastEvaluation
                        strSort = "DateEval, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementTerminated
                        strSort = "DateTerminated, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementTerminationReason
                        strSort = "TerminationReason, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementDateOfHire
                        ' The hire-span item sorts by hire date descending, so the shortest time
                        ' since hire comes first; the raise and evaluation spans below follow the
                        ' same rule.
                        strSort = "DateHired DESC, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementDateOfLastRaise
                        strSort = "DateRaise DESC, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementDateOfLastEvaluation
                        strSort = "DateEval DESC, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementRetirementAccount
                        strSort = "RetireAccount, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementRetirementEligible
                        strSort = "RetireDateEligible, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementRetirementEnrolled
                        strSort = "RetireDateEnrollment, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementDepartment
                        ' Department and job sorts use the ListPosition of the linked table, which
                        ' needs the matching LEFT JOIN added below; the LEFT JOIN keeps employees
                        ' with no matching row.
                        strSort = "aDp.ListPosition, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementJob1
                        strSort = "aJ1.ListPosition, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementJob2
                        strSort = "aJ2.ListPosition, LastName, FirstName, MiddleName"

                    Case RpManagementItem.ManagementJob3
                        strSort = "aJ3.ListPosition, LastName, FirstName, MiddleName"

                End Select
            Case RpItemFamily.Custom
                ' The sort uses the custom column named from the item id, for example SortItem 7
                ' gives "Custom7", read from aEmCustom through the join added below.
                strSort = "Custom" & SortItem

        End Select


        ' Prepare SQL Joins
        '==========================================================
        Select Case CType(SortFamily, RpItemFamily)
            ' Joins are chosen by the sort choice only; none of the joined columns are read into
            ' the rows, they serve only the ORDER BY.
            Case RpItemFamily.Management
                Select Case CType(SortItem, RpManagementItem)
                    Case RpManagementItem.ManagementDepartment
                        Sql &= " FROM aEm LEFT JOIN aDp ON aEm.IdDp = aDp.Id"

                    Case RpManagementItem.ManagementJob1
                        Sql &= " FROM aEm LEFT JOIN aJ1 ON aEm.IdJ1 = aJ1.Id"

                    Case RpManagementItem.ManagementJob2
                        Sql &= " FROM aEm LEFT JOIN aJ2 ON aEm.IdJ2 = aJ2.Id"

                    Case RpManagementItem.ManagementJob3
                        Sql &= " FROM aEm LEFT JOIN aJ3 ON aEm.IdJ3 = aJ3.Id"

                    Case Else
                        Sql &= " FROM aEm"

                End Select


            Case RpItemFamily.Custom
                ' Custom sorts join aEmCustom on the employee id so its Custom columns can be used
                ' in ORDER BY.
                Sql &= " FROM aEm LEFT JOIN aEmCustom ON aEm.Id = aEmCustom.IdEm"
        End Select

        ' Prepare SQL Where clause
        '==========================================================
        If IncludeActive And Not IncludeInactive Then
            ' Active only selects active status, inactive only selects inactive status, and both
            ' together select either of the two.
            Sql &= (" WHERE aEm.Status = " & Status.Active)

        ElseIf Not IncludeActive And IncludeInactive Then
            Sql &= (" WHERE aEm.Status = " & Status.Inactive)

        ElseIf Not IncludeActive And Not IncludeInactive Then
            ' With both options cleared the filter switches to terminated status instead of
            ' returning no rows.
            Sql &= (" WHERE aEm.Status = " & Status.Terminated)

        Else
            Sql &= (" WHERE (aEm.Status = " & Status.Active _
                         & " OR aEm.Status = " & Status.Inactive & ")")


        End If

        ' A WHERE clause is always present by this point, so the variant filters can simply start
        ' with AND.
        Select Case Identifier2
            Case RpIdentifier.MnNewHire
                ' New Hire keeps employees hired or rehired within DateStart2 to DateEnd2; BETWEEN
                ' includes both ends and the # signs mark date literals in this SQL dialect.
                Sql &= " AND (DateHired BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# OR DateReHired BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#)"

            Case RpIdentifier.MnTerminated
                ' The Terminated variant keeps only rows whose IsTerminated flag is non-zero, on
                ' top of the status filter; with TerminatedThisYear set it also limits termination
                ' dates to the range written below.
                Sql &= " AND IsTerminated <> 0"
                If TerminatedThisYear Then
                    Sql &= " AND (DateTerminated BETWEEN #1/1/2009# AND #12/31/2009#)"
                End If

        End Select

        Sql &= (" ORDER BY " & strSort)

        ' The shared command on AppState.Session.Co carries this query and is reused later for the
        ' per-item queries.
        AppState.Session.Co.Cmd.CommandText = Sql

        ' Create datatable
        ' Fill DataTable
        '==============================================================
        SqlDataAdapter = New OleDb.OleDbDataAdapter()
        SqlDataAdapter.SelectCommand = AppState.Session.Co.Cmd

        DataTable = New DataTable()
        ' Fill reads every matching row into the DataTable first, so the shared command can be
        ' given new CommandText for each Info, Money or Units cell inside the loop below.
        SqlDataAdapter.Fill(DataTable)

        ' Transfer data to rows
        '==============================================================

        ' Update progress bar
        '=============================================================
        RowDataAL.Clear()
        Position = 0
        ' Loop through records
        AppState.MainForm.ProgressStart(ReportTitle, DataTable.Rows.Count)
        For Each DataRow In DataTable.Rows
            Position += 1
            AppState.MainForm.ProgressUpdate(Position, "")

            ' Start new row
            '======================================================
            RowDataType = New RowDataType()
            ' IdRec holds the employee id; the placeholder row built when no rows come back uses
            ' 0.
            RowDataType.IdRec = CInt(DataRow("Id"))
            RowDataType.IsTotal = False

            RowDataType.SmItemAL = New ArrayList()

            ' Start new SmItemType
            '======================================================
            For Each RpItem In _rpItems
                ' One cell per report item, in the same order as the heading, with ColNumber tying
                ' each cell to its heading column.
                SmItemType = New SmItemType()
                SmItemType.IsInUse = False
                SmItemType.Family = RpItem.Family
                SmItemType.IdItem = RpItem.IdItem
                SmItemType.LinNumber = RpItem.LinNumber
                SmItemType.ColNumber = RpItem.ColNumber

                ' Amount stays 0 for every cell built here; the cell's value travels in Text.
                SmItemType.Amount = 0
                If SmItemType.Family = RpItemFamily.Management Then
                    Select Case SmItemType.IdItem


                        Case RpManagementItem.ManagementName
                            ' The full name is assembled by cGen.FormatName from all five name
                            ' parts using the company name format.
                            SmItemType.Text = cGen.FormatName(AppState.Company.NameFormat, CStr(DataRow("FirstName")), CStr(DataRow("MiddleName")), _
                                                         CStr(DataRow("LastName")), CStr(DataRow("Prefix")), CStr(DataRow("Suffix")))
                        Case RpManagementItem.ManagementPrefix
                            SmItemType.Text = CStr(DataRow("Prefix"))

                        Case RpManagementItem.ManagementFirstName
                            SmItemType.Text = CStr(DataRow("FirstName"))

                        Case RpManagementItem.ManagementMiddleName
                            SmItemType.Text = CStr(DataRow("MiddleName"))

                        Case RpManagementItem.ManagementLastName
                            SmItemType.Text = CStr(DataRow("LastName"))

                        Case RpManagementItem.ManagementSuffix
                            SmItemType.Text = CStr(DataRow("Suffix"))

                        Case RpManagementItem.ManagementStreet1
                            SmItemType.Text = CStr(DataRow("Street1"))

                        Case RpManagementItem.ManagementStreet2
                            SmItemType.Text = CStr(DataRow("Street2"))

                        ' The combined street adds Street2 after a comma only when it is not
                        ' empty; Street1 "A" and Street2 "B" give "A, B", and an empty Street2
                        ' gives just "A".
                        Case RpManagementItem.ManagementStreet
                            SmItemType.Text = CStr(DataRow("Street1"))
                            If CStr(DataRow("Street2")).Length > 0 Then SmItemType.Text &= ", " & CStr(DataRow("Street2"))


                        Case RpManagementItem.ManagementCity
                            SmItemType.Text = CStr(DataRow("City"))

                        Case RpManagementItem.ManagementState
                            SmItemType.Text = CStr(DataRow("State"))

                        Case RpManagementItem.ManagementPostalCode
                            SmItemType.Text = CStr(DataRow("PostalCode"))

                        Case RpManagementItem.ManagementCountry
                            SmItemType.Text = CStr(DataRow("Country"))

                        Case RpManagementItem.ManagementSSAN
                            SmItemType.Text = CStr(DataRow("SSAN"))

                        Case RpManagementItem.ManagementSSANMasked
                            Scratch = CStr(DataRow("SSAN"))
                            ' An 11-character value keeps its last four characters, index 7 to 10,
                            ' after the fixed mask; a value of any other length is shown as
                            ' stored.
                            If Scratch.Length = 11 Then
                                SmItemType.Text = "xxx-xx-" & Scratch.Substring(7, 4)
                            Else
                                SmItemType.Text = Scratch
                            End If

                        Case RpManagementItem.ManagementNumber
                            SmItemType.Text = CStr(DataRow("EmNumber"))

                        Case RpManagementItem.ManagementStatus
                            ' The stored status number is converted to the Status enum and shown
                            ' through StatusAsString.
                            SmItemType.Text = StatusAsString(CType(CInt(DataRow("Status")), Status))

                        Case RpManagementItem.ManagementDateOfBirth
                            Date1 = CDate(DataRow("DateOfBirth"))
                            ' This date value is treated as "no date" and shown as an empty cell;
                            ' every date item below follows the same rule.
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementAge
                            Date1 = CDate(DataRow("DateOfBirth"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                ' Age is the year difference, less one if this year's birthday has
                                ' not yet come. Example: birth month 8 day 15, today month 8 day
                                ' 10, year difference 34; same month and 15 > 10, so the age shown
                                ' is 33.
                                Years = Now.Year - Date1.Year
                                If Date1.Month > Now.Month Then
                                    Years -= 1
                                ElseIf Date1.Month = Now.Month Then
                                    If Date1.Day > Now.Day Then
                                        Years -= 1
                                    End If
                                End If
                                SmItemType.Text = CStr(Years)
                            End If

                        Case RpManagementItem.ManagementLastBirthday
                            Date1 = CDate(DataRow("DateOfBirth"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                ' Shows only the abbreviated month and the day, without the year.
                                SmItemType.Text = Format(Date1, "MMM dd")
                            End If

                        Case RpManagementItem.ManagementNextBirthday
                            Date1 = CDate(DataRow("DateOfBirth"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            ElseIf Date1.Month = Now.Date.Month And Date1.Day = Now.Date.Day Then
                                SmItemType.Text = "Birthday Today"
                            ElseIf Date1.Month = Now.Month Then
                                SmItemType.Text = "Birthday This Month"
                            ElseIf Date1.Month = Now.Month + 1 Or _
                                   Date1.Month = 1 And Now.Month = 12 Then
                                SmItemType.Text = "Birthday Next Month"
                            Else
                                SmItemType.Text = ""
                            End If


                        Case RpManagementItem.ManagementHomePhone
                            SmItemType.Text = CStr(DataRow("HomePhone"))

                        Case RpManagementItem.ManagementEmergencyPhone
                            SmItemType.Text = CStr(DataRow("EmergencyPhone"))

                        Case RpManagementItem.ManagementSpouseName
                            SmItemType.Text = CStr(DataRow("SpouseName"))

                        Case RpManagementItem.ManagementContactName
                            SmItemType.Text = CStr(DataRow("ContactName"))

                        Case RpManagementItem.ManagementMobilePhone
                            SmItemType.Text = CStr(DataRow("MobilePhone"))

                        Case RpManagementItem.ManagementEMailAddress
                            SmItemType.Text = CStr(DataRow("EmailAddress"))

                        Case RpManagementItem.ManagementSex
                            ' The stored sex code is shown through SexAsString; frequency below is
                            ' likewise converted to the Frequency enum and shown through
                            ' FrequencyAsString.
                            SmItemType.Text = SexAsString(CStr(DataRow("Sex")))

                        Case RpManagementItem.ManagementRace
                            SmItemType.Text = CStr(DataRow("Race"))

                        Case RpManagementItem.ManagementFrequency
                            SmItemType.Text = FrequencyAsString(CType(CInt(DataRow("Frequency")), Frequency))

                        Case RpManagementItem.ManagementJobTitle
                            SmItemType.Text = CStr(DataRow("JobTitle"))

                        Case RpManagementItem.ManagementBadge
                            SmItemType.Text = CStr(DataRow("Badge"))


                        Case RpManagementItem.ManagementDateHired
                            Date1 = CDate(DataRow("DateHired"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementDateOfHire
                            Date1 = CDate(DataRow("DateHired"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                ' Shows the time since hire as years, months and days, through
                                ' FormatTimeSpan.
                                SmItemType.Text = FormatTimeSpan(Date1)
                            End If

                        Case RpManagementItem.ManagementLastRehired
                            Date1 = CDate(DataRow("DateRehired"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementLastRaise
                            Date1 = CDate(DataRow("DateRaise"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If
                        Case RpManagementItem.ManagementDateOfLastRaise
                            Date1 = CDate(DataRow("DateRaise"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = FormatTimeSpan(Date1)
                            End If

                        Case RpManagementItem.ManagementLastEvaluation
                            Date1 = CDate(DataRow("DateEval"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementDateOfLastEvaluation
                            Date1 = CDate(DataRow("DateEval"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = FormatTimeSpan(Date1)
                            End If

                        Case RpManagementItem.ManagementTerminated
                            Date1 = CDate(DataRow("DateTerminated"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementTerminationReason
                            SmItemType.Text = CStr(DataRow("TerminationReason"))

                        Case RpManagementItem.ManagementRetirementAccount
                            SmItemType.Text = CStr(DataRow("RetireAccount"))

                        Case RpManagementItem.ManagementRetirementEligible
                            Date1 = CDate(DataRow("RetireDateEligible"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementRetirementEnrolled
                            Date1 = CDate(DataRow("RetireDateEnrollment"))
                            If Date1 = #1/1/1753# Then
                                SmItemType.Text = ""
                            Else
                                SmItemType.Text = Format(Date1, AppState.Company.DateFormat)
                            End If

                        Case RpManagementItem.ManagementDepartment
                            ' The title is looked up by the selected id and the job type; the
                            ' three job items below do the same with their own id columns.
                            SmItemType.Text = JobRecord.GetTitle(CInt(DataRow("IdDp")), JobType.Department)

                        Case RpManagementItem.ManagementJob1
                            SmItemType.Text = JobRecord.GetTitle(CInt(DataRow("IdJ1")), JobType.Job1)

                        Case RpManagementItem.ManagementJob2
                            SmItemType.Text = JobRecord.GetTitle(CInt(DataRow("IdJ2")), JobType.Job2)

                        Case RpManagementItem.ManagementJob3
                            SmItemType.Text = JobRecord.GetTitle(CInt(DataRow("IdJ3")), JobType.Job3)

                        ' Space cells keep no text; BuildReportXml3 writes an empty cell for the
                        ' Space family anyway.
                        Case RpManagementItem.ManagementSpace

                    End Select
                ElseIf SmItemType.Family = RpItemFamily.Custom Then
                    ' Custom values are fetched one employee and one item at a time, which is why
                    ' no custom column was added to the main SELECT.
                    SmItemType.Text = Employee.GetCustomValue(CInt(DataRow("Id")), RpItem.IdItem)

                ElseIf SmItemType.Family = RpItemFamily.Info Then
                    ' Fetches the employee's income record for this item, keyed by employee id and
                    ' item id; SingleRow reads at most one row.
                    AppState.Session.Co.Cmd.CommandText = ("SELECT Rate, Basis, Calculation" _
                                                & (" FROM aEmInc WHERE IdEm = " _
                                                & (CStr(DataRow("Id")) & (" AND IdCoInc = " & CStr(RpItem.IdItem)))))

                    SqlDataReader = AppState.Session.Co.Cmd.ExecuteReader(CommandBehavior.SingleRow)
                    Try
                        ' When there is no matching row, Read returns False and reading a field
                        ' throws; the Catch turns that, and any failed conversion of a null value,
                        ' into an empty cell.
                        SqlDataReader.Read()
                        Select Case CInt(SqlDataReader("Calculation"))
                            ' The four listed income calculation codes show Rate with two to six
                            ' decimals, so 12.5 gives "12.50" and 12.123456 keeps all six; every
                            ' other code shows Basis with two decimals, so 100 gives "100.00".
                            Case Calculation.Hourly, Calculation.HourlyLimited, Calculation.OtHoursBank, Calculation.OtHoursPay
                                SmItemType.Text = Format(CDbl(SqlDataReader("Rate")), "0.00####")
                            Case Else
                                SmItemType.Text = Format(CDec(SqlDataReader("Basis")), "0.00")
                        End Select

                    Catch ex As Exception
                        SmItemType.Text = ""

                    End Try

                    ' The reader is closed after the Try on every path before the next cell reuses
                    ' the same command.
                    SqlDataReader.Close()

                ElseIf SmItemType.Family = RpItemFamily.Money Then
                    ' Same lookup against aEmDed; here the listed rate-based codes show Rate, the
                    ' two amount codes show Basis, and any other code gives an empty cell instead
                    ' of falling back to Basis.
                    AppState.Session.Co.Cmd.CommandText = ("SELECT Rate, Basis, Calculation" _
                                                & (" FROM aEmDed WHERE IdEm = " _
                                                & (CStr(DataRow("Id")) & (" AND IdCoDed = " & CStr(RpItem.IdItem)))))

                    SqlDataReader = AppState.Session.Co.Cmd.ExecuteReader(CommandBehavior.SingleRow)
                    Try
                        SqlDataReader.Read()
                        Select Case CInt(SqlDataReader("Calculation"))
                            Case Calculation.DeductCpHours, Calculation.DeductHours, Calculation.Hours, Calculation.HoursBank, _
                                 Calculation.HoursPaid, Calculation.Contribution, Calculation.HoursContribution, Calculation.HoursBankContribution
                                SmItemType.Text = Format(CDbl(SqlDataReader("Rate")), "0.00####")

                            Case Calculation.ManualAmount, Calculation.AutomaticAmount
                                SmItemType.Text = Format(CDec(SqlDataReader("Basis")), "0.00")

                            Case Else
                                SmItemType.Text = ""

                        End Select

                    Catch ex As Exception
                        SmItemType.Text = ""

                    End Try

                    SqlDataReader.Close()

                ElseIf SmItemType.Family = RpItemFamily.Units Then
                    ' Units cells read only Rate from aEmLv for this employee and item, with the
                    ' same formatting and blank-on-failure rule as the rate cases above.
                    AppState.Session.Co.Cmd.CommandText = ("SELECT Rate" _
                                                & (" FROM aEmLv WHERE IdEm = " _
                                                & (CStr(DataRow("Id")) & (" AND IdCoLv = " & CStr(RpItem.IdItem)))))

                    SqlDataReader = AppState.Session.Co.Cmd.ExecuteReader(CommandBehavior.SingleRow)
                    Try
                        SqlDataReader.Read()
                        SmItemType.Text = Format(CDbl(SqlDataReader("Rate")), "0.00####")

                    Catch ex As Exception
                        SmItemType.Text = ""

                    End Try
                    SqlDataReader.Close()

                End If

                ' Add cell to the smitem AL
                '======================================================

                RowDataType.SmItemAL.Add(SmItemType)

            Next RpItem

            ' Add SmItemAl info and add it to the array list
            '=================================================
            RowDataAL.Add(RowDataType)

        Next DataRow

        ' In case there were no records
        '================================================
        If RowDataAL.Count = 0 Then
            ' When the query returns nothing, a single placeholder row is added so BuildReportXml3
            ' still produces one page.
            RowDataType = New RowDataType()
            RowDataType.IdRec = 0
            RowDataType.IsTotal = False

            RowDataType.SmItemAL = New ArrayList()

            SmItemType = New SmItemType()
            SmItemType.Family = RpItemFamily.Management
            SmItemType.IdItem = 0
            SmItemType.LinNumber = 0
            ' The placeholder has one Management cell in column 0 with the text "No Data"; the
            ' other columns have no Item, so the export writes just that text for this row.
            SmItemType.ColNumber = 0
            SmItemType.Text = "No Data"

            RowDataType.SmItemAL.Add(SmItemType)
            RowDataAL.Add(RowDataType)

        End If

        ' The list holds employees in the ORDER BY sequence, or only the placeholder row.
        LoadRowData = RowDataAL

    End Function

    ''' <summary>
    ''' Writes the built Document to the file described by cRpFile for this identifier: an optional
    ''' header line of column names, then one line per page row, with the chosen delimiter and
    ''' optional quotes around each value.
    ''' </summary>
    Friend Sub ExportReportFile() Handles bf_File.ClickCreateFile
        Dim ColNumber As Integer
        Dim Data As Boolean
        Dim ColumnsPerPage As Integer
        Dim RpFile As New cRpFile(Identifier2)
        Dim StreamWriter As StreamWriter
        Dim Text As String
        Dim Delimiter As String
        Dim QuoteCharacter As String
        Dim XmlNode As XmlNode
        Dim XmlItem As XmlNode
        Dim XmlRow As XmlNode

        Dim eException As Exception

        ' Quoting wraps each value in double quotes; the text inside the value is written
        ' unchanged.
        If RpFile.OptionQuotes Then
            QuoteCharacter = Chr(34)
        Else
            QuoteCharacter = ""
        End If
        ' Tab, comma, semicolon and space map to their characters; any other delimiter setting
        ' gives an empty string, so the values run together.
        Select Case RpFile.Delimiter
            Case RpDelimiter.Tab
                Delimiter = Chr(9)

            Case RpDelimiter.Comma
                Delimiter = ","

            Case RpDelimiter.Semicolon
                Delimiter = ";"

            Case RpDelimiter.Space
                Delimiter = " "

            Case Else
                Delimiter = ""

        End Select
        ' Needs the Document built by BuildReportXml3, since the ColumnsPerPage node is only
        ' created there.
        ColumnsPerPage = CInt(Document.SelectSingleNode("//ColumnsPerPage").InnerText)
        Try
            ' StreamWriter with only a path creates the file or overwrites an existing one.
            StreamWriter = New StreamWriter(RpFile.FileSpec)

            If RpFile.OptionHeading Then
                Data = False
                For Each XmlNode In Document.SelectNodes("//Heading/Item")
                    ' The Data flag writes a delimiter before every value except the first on the
                    ' line.
                    If Not XmlNode Is Nothing Then
                        If Data Then
                            StreamWriter.Write(Delimiter)
                        Else
                            Data = True
                        End If
                        ' Child index 1 is the Name node, because BuildHeading appends Column,
                        ' Name, Alignment and Width in that order.
                        Text = XmlNode.ChildNodes.Item(1).InnerText

                        StreamWriter.Write(QuoteCharacter)
                        StreamWriter.Write(Text)
                        StreamWriter.Write(QuoteCharacter)
                    End If
                Next
                StreamWriter.WriteLine("")
            End If

            ' Rows are read from every page in document order, so the file keeps the report's sort
            ' order with no page breaks.
            For Each XmlRow In Document.SelectNodes("//Page/Row")
                If XmlRow.Attributes("Type").Value = "Data" Or RpFile.OptionTotals Then
                    Data = False
                    ' Data cells are looked up by column number, one for each heading item, so
                    ' every report column reaches the file. A column with no Item writes nothing,
                    ' not even its delimiter.
                    For ColNumber = 0 To Document.SelectNodes("//Heading/Item").Count - 1
                        ' Each cell is found by its Column attribute; only positions 0 to heading
                        ' count minus one are looked up.
                        XmlItem = XmlRow.SelectSingleNode("Item[@Column=" & CStr(ColNumber) & "]")
                        If Not XmlItem Is Nothing Then
                            If Data Then
                                StreamWriter.Write(Delimiter)
                            Else
                                Data = True
                            End If
                            StreamWriter.Write(QuoteCharacter)
                            StreamWriter.Write(XmlItem.InnerText)
                            StreamWriter.Write(QuoteCharacter)


                        End If
                    Next

                    StreamWriter.WriteLine("")
                End If
            Next
            ' Closing flushes the writer before the success message is shown.
            StreamWriter.Close()

            MessageBox.Show("The file has been created successfully", "Report File", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch PathException As DirectoryNotFoundException
            ' A missing directory in the file path ends here with an error message.
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch AccessException As UnauthorizedAccessException
            ' A file or folder the user may not write to ends here.
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch eException
            ' Any other failure shows the full exception text.
            MessageBox.Show(eException.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Describes the time from a past date to today as years, months and days, borrowing 30 days
    ''' when the day difference is negative. Example: year difference 3, month difference -2 and day
    ''' difference -5 become 2 years 10 months, then 2 years 9 months 25 days, giving "2 Years, 9
    ''' Months, 25 Days".
    ''' </summary>
    Private Shared Function FormatTimeSpan(ByVal DateToFormat As Date) As String
        Dim Years As Integer
        Dim Months As Integer
        Dim Days As Integer
        Dim Answer As String = ""

        ' A future date or the "no date" value gives an empty string; today's date also gives an
        ' empty string because every part is zero.
        If Now.Date < DateToFormat Or DateToFormat = #1/1/1753# Then
            Return ""
        End If

        ' Get the times spans
        '==============================================================
        Years = Now.Date.Year - DateToFormat.Year
        ' A negative month difference borrows one year as 12 months.
        Months = Now.Date.Month - DateToFormat.Month
        If Months < 0 Then
            Years -= 1
            Months += 12
        End If
        ' A negative day difference borrows a month of 30 days, and if that makes months negative
        ' it borrows a year as well.
        Days = Now.Date.Day - DateToFormat.Day
        If Days < 0 Then
            Months -= 1
            If Months < 0 Then
                Years -= 1
                Months += 12
            End If
            Days += 30
        End If

        ' Format the answer
        '==============================================================
        If Years > 0 Then
            Answer = CStr(Years)

            If Years = 1 Then
                Answer &= " Year"
            Else
                Answer &= " Years"
            End If
            ' A comma follows the years only when a month or day part will be written after it.
            If Months > 0 Or Days > 0 Then Answer &= ", "
        End If

        If Months > 0 Then
            Answer &= CStr(Months)
            If Months = 1 Then
                Answer &= " Month"
            Else
                Answer &= " Months"
            End If
            ' The same rule between months and days, so the text never ends with a separator.
            If Days > 0 Then Answer &= ", "
        End If

        If Days > 0 Then
            Answer &= CStr(Days)
            If Days = 1 Then
                Answer &= " Day"
            Else
                Answer &= " Days"
            End If
        End If

        Return Answer

    End Function

    ''' <summary>
    ''' One report line: IdRec is the employee id, or 0 for the "No Data" placeholder; IsTotal is
    ''' False for every row built in this file; SmItemAL holds one SmItemType per report item in
    ''' heading order.
    ''' </summary>
    Protected Structure RowDataType
        Public IdRec As Integer
        Public IsTotal As Boolean
        Public HasData As Boolean
        Public SmItemAL As ArrayList
    End Structure

    ''' <summary>
    ''' One cell: Family and IdItem are copied from the report item and compared as integers against
    ''' RpItemFamily and the item enums; ColNumber ties the cell to its heading column; Text carries
    ''' the shown value; Amount is used only for families outside the text cases in BuildReportXml3.
    ''' </summary>
    Protected Structure SmItemType
        Public IsInUse As Boolean
        Public Family As Integer
        Public IdItem As Integer
        Public LinNumber As Integer
        Public ColNumber As Integer
        Public Amount As Decimal
        Public Text As String
    End Structure

End Class
End Namespace
