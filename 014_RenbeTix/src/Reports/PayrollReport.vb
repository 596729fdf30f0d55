' Builds the payroll and 1099 overview reports as XML pages and can export them to a delimited
' text file. It works from posted checks or payments in the chosen pay date range and groups their
' amounts into rows keyed by the configured breakouts. BuildReportXml2 picks DepartmentOverview or
' JobCodeOverview by identifier. Each of those dispatches every check or payment, by its job
' count, to a processing sub that finds or creates a row in the shared mrw_RowDataAL and adds
' amounts through the matching AccumulateTotals overload. The rows are then sorted, totals are
' placed among them, and BuildReportXml2 lays them out on pages. WriteReportFile reads the
' finished document back, so it needs a build to have run first, and the Shared fields carry
' settings and totals from one step to the next.
Option Strict On
Option Explicit On 

Imports RenbeTix
Imports RenbeTix.Support
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml

Namespace Reports
    ''' <summary>
    ''' Overview report for payroll checks and 1099 payments. The fields are Shared, so settings and
    ''' rows from one build are visible to every instance.
    ''' </summary>
    Friend Class PayrollReport
        Inherits ReportItemBase

        ' Local Structures
        Private Structure SmItemType
            ''' <summary>
            ''' One report item within a row. Family and IdItem decide which pay lines feed Amount;
            ''' LinNumber and ColNumber place it in the layout.
            ''' </summary>
            Dim IsInUse As Boolean
            ''' <summary>
            ''' An item whose family matches no case in the AccumulateTotals overloads keeps its
            ''' starting Amount of 0, so it prints 0.00 unless its IdItem is 0.
            ''' </summary>
            Dim Family As Integer
            ''' <summary>
            ''' An IdItem of 0 is written as empty text instead of an amount, both in the data rows
            ''' and in the total rows built by LoadTotals.
            ''' </summary>
            Dim IdItem As Integer
            ''' <summary>
            ''' LinNumber and ColNumber become the Line and Column attributes of every cell.
            ''' WriteReportFile later finds cells by these two numbers, scanning column by column
            ''' and, within a column, line by line.
            ''' </summary>
            Dim LinNumber As Integer
            Dim ColNumber As Integer
            ''' <summary>
            ''' A Decimal sum built up check by check. For the hour families and IdItems it holds
            ''' hours, not money. It is always written with two decimals, so 7.5 hours prints as
            ''' 7.50.
            ''' </summary>
            Dim Amount As Decimal
        End Structure

        ' We have a single line to store the results.  If there are column totals, however, 
        ' we need to accumulate line items to add at the bottom of the page.
        Private Structure RowDataType
            Implements IComparable
            ''' <summary>
            ''' A row is either data or a total. Total rows have IsTotal or IsSubtotal set, no
            ''' breakout ids and no Position array.
            ''' </summary>
            Dim IsTotal As Boolean
            ''' <summary>
            ''' LoadTotals sets IsSubtotal instead of IsTotal when the Include Subtotal setting is
            ''' on. BuildReportXml2 then writes the row under the Subtotals tag instead of Totals.
            ''' </summary>
            Dim IsSubtotal As Boolean
            ''' <summary>
            ''' Holds an employee id or a recipient id, depending on the report.
            ''' </summary>
            Dim EmployeeOrRecipientId As Integer
            ''' <summary>
            ''' Filled only when an employee or recipient breakout is configured. The title fields
            ''' of breakouts that are not configured stay Nothing and are never read.
            ''' </summary>
            Dim Name As String
            ''' <summary>
            ''' The id fields are the grouping keys that the processing subs and BuildReportXml2
            ''' compare. The title fields next to them are display text and are never compared.
            ''' </summary>
            Dim DepartmentId As Integer
            Dim DpTitle As String
            ''' <summary>
            ''' Rows for pay that is not split by job carry 1 here, with the matching Position slot
            ''' set to -1, as the job placeholder.
            ''' </summary>
            Dim JobCodeId As Integer
            Dim J1Title As String
            Dim JobClassId As Integer
            Dim J2Title As String
            Dim JobCategoryId As Integer
            Dim J3Title As String
            ''' <summary>
            ''' Five slots, one per breakout in configured order. Slots past the configured
            ''' breakouts stay 0 and do not change the ordering.
            ''' </summary>
            Dim Position() As Integer
            ''' <summary>
            ''' One SmItemType per report item, in _rpItems order. Totals sum the rows by this
            ''' index.
            ''' </summary>
            Dim SmItemAL As ArrayList

            ''' <summary>
            ''' Rows are ordered by their five Position entries in turn, the first breakout's
            ''' position deciding first. For example, positions (3, 7, ...) sort before (3, 9, ...).
            ''' </summary>
            Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
                ' If the cast or an index fails, the empty Catch ends the function with the
                ' default 0, and the pair sorts as equal. Total rows have no Position array, which
                ' is why the lists are sorted before any total row is added.
                Try
                    ' Unboxing copies the structure, but Position is an array, so the copy and the
                    ' stored row share the same array and nothing is duplicated.
                    Dim TmpSelected As RowDataType = CType(obj, RowDataType)

                    ' If the first positions are the same then go on to compare the next ones
                    Dim nResult As Integer
                    ' Integer.CompareTo returns a negative, zero or positive value, and the first
                    ' nonzero result returned below decides the order of the pair.
                    nResult = Position(0).CompareTo(TmpSelected.Position(0))
                    If nResult = 0 Then
                        nResult = Position(1).CompareTo(TmpSelected.Position(1))
                        If nResult = 0 Then
                            nResult = Position(2).CompareTo(TmpSelected.Position(2))
                            If nResult = 0 Then
                                nResult = Position(3).CompareTo(TmpSelected.Position(3))
                                If nResult = 0 Then
                                    ' When all five positions tie, the rows compare equal.
                                    ' ArrayList.Sort is not a stable sort, so such rows may come
                                    ' out in any order.
                                    nResult = Position(4).CompareTo(TmpSelected.Position(4))
                                    Return nResult
                                Else
                                    Return nResult
                                End If
                            Else
                                Return nResult
                            End If
                        Else
                            Return nResult
                        End If
                    Else
                        Return nResult
                    End If

                Catch ex As Exception

                End Try

            End Function

        End Structure

        ' Local Fields
        Private Shared mrw_First_Time As Boolean
        ''' <summary>
        ''' Set at the start of every build. LoadTotals reads it to choose between IsTotal and
        ''' IsSubtotal. The overview functions read it to choose between one closing total and a
        ''' total per group.
        ''' </summary>
        Private Shared mrw_Include_Total As Boolean
        ''' <summary>
        ''' When this is on, the overview functions refill mrw_Col_Total from the data rows, and
        ''' BuildReportXml2 writes a GrandTotals element and the IncludeGrandTotal flag.
        ''' </summary>
        Private Shared mrw_Include_Subtotal As Boolean
        ''' <summary>
        ''' Data rows written since the last total; decides whether the next total is shown.
        ''' </summary>
        Private Shared mrw_BdyItemCount As Integer
        ''' <summary>
        ''' Fixed to the payroll reports permission for every identifier. The constructor and
        ''' HasPermission both test this same value.
        ''' </summary>
        Private Shared mrw_rp_Permission As RenbeTix.Support.cEnum.UserPermission = Support.cEnum.UserPermission.ReportsPayroll
        ''' <summary>
        ''' Replaced with a new list at the start of each overview build.
        ''' </summary>
        Private Shared mrw_RowDataAL As New ArrayList()
        ''' <summary>
        ''' One slot per report item in layout order, sized at the start of each build. They are
        ''' filled in the overview functions and read when the grand total line is written.
        ''' </summary>
        Private Shared mrw_Col_Total As Decimal() = New Decimal(10) {}

        ' Public Constructors
        Friend Sub New(ByVal rpId As RenbeTix.Support.cEnum.RpIdentifier)
            MyBase.New()

            ' GetTitle passes the built-in name of this identifier as the default for its Title
            ' setting, so each report reads its own title.
            ReportTitle = GetTitle(rpId)
            ' HasData2 and Identifier2 are base members. Identifier2 is what BuildReportXml2 and
            ' WriteReportFile later switch on to choose the data source, the line rules and the
            ' file settings.
            HasData2 = True
            Identifier2 = rpId

            ' Without the payroll permission the layout cannot change, and RunReport and
            ' PrintReport skip building.
            CanChangeLayout = AppState.Session.Permissions.Checked(mrw_rp_Permission)

            ' The same key also serves as the report code label.
            HelpTopic = rw_Description(rpId)

            'Breakouts
            _rpBreakouts = LoadBreakouts(rpId)
            ' The order of the items loaded here fixes the SmItemAL order in every row and the
            ' slot order of mrw_Col_Total and the total arrays, so all totals line up by index.
            _rpItems = LoadRpItems(rpId, True)

            ' Only pay dates are offered, starting on the current year. The overview queries
            ' filter PayDate with DateStart2 and DateEnd2.
            AllowableDates2 = Support.cEnum.RpAllowableDates.PayDateAllowed
            DefaultDates2 = Support.cEnum.RpDefaultDates.CurrentYear

            'Set defaults and parameter values
            ApplyPrinterSettings(False, False, "**", 0)

        End Sub

        '-------------------------------------------------------------------------------------------------------------
        ' rw_Description()
        ' Purpose: creates the description for the report
        '-------------------------------------------------------------------------------------------------------------
        Private Shared Function rw_Description(ByVal rpId As RenbeTix.Support.cEnum.RpIdentifier) As String
            ' Help topic key. Case Else covers the 1099 user-defined reports and any other
            ' identifier.
            Select Case rpId

                ' The two predefined payroll overviews, by department and by job code, share one
                ' help key.
                Case Support.cEnum.RpIdentifier.prLaborDistributionDepartmentOverview, _
                    Support.cEnum.RpIdentifier.prLaborDistributionJobcodeOverview
                    Return "RpDP_PreDefined"

                ' The two predefined 1099 overviews share their own key, apart from the payroll
                ' ones.
                Case Support.cEnum.RpIdentifier.prLaborDistributionDepartmentOverview1099, _
                    Support.cEnum.RpIdentifier.prLaborDistributionJobcodeOverview1099
                    Return "RpDP1099_PreDefined"

                ' All six user-defined payroll department reports resolve to the same key.
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserOne, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserTwo, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserThree, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserFour, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserFive, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserSix
                    Return "RpDP_UserDefined"

                ' prDepartmentOverview1099Supp11 takes the payroll single-line key.
                ' BuildReportXml2 likewise routes it to DepartmentOverview together with
                ' prDepartmentOverviewSupplemental.
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewSupplemental, _
                    Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp11
                    Return "RpDP_SingleLine"

                ' prDepartmentOverview1099Supp10 takes the 1099 single-line key, and
                ' BuildReportXml2 sends it to JobCodeOverview.
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099Supplemental, _
                Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp10
                    Return "RpDP1099_SingleLine"

                Case Else
                    Return "RpDP1099_UserDefined"
            End Select
        End Function

        ' Public Methods
        Public Shared Function GetTitle(ByVal fPrintName As RenbeTix.Support.cEnum.RpIdentifier) As String
            ' The third argument is the built-in title, passed as the default.
            Select Case fPrintName
                ' Each case passes its own identifier along with a built-in fallback, so a saved
                ' Title for one report does not affect the others.
                Case Support.cEnum.RpIdentifier.prLaborDistributionDepartmentOverview
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Overview Report")
                Case Support.cEnum.RpIdentifier.prLaborDistributionJobcodeOverview
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Job Code Overview Report")
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserOne
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - User One")
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserTwo
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - User Two")
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserThree
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - User Three")
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserFour
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - User Four")
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserFive
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - User Five")
                Case Support.cEnum.RpIdentifier.prDepartmentOverviewUserSix
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - User Six")

                Case Support.cEnum.RpIdentifier.prLaborDistributionJobcodeOverview1099
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Job Code Overview Report 1099")

                Case Support.cEnum.RpIdentifier.prLaborDistributionDepartmentOverview1099
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Overview Report 1099")

                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099UserOne
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - User One")
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099UserTwo
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - User Two")
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099UserThree
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - User Three")
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099UserFour
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - User Four")
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099UserFive
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - User Five")
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099UserSix
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - User Six")

                Case Support.cEnum.RpIdentifier.prDepartmentOverviewSupplemental
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - Supplemental")
                ' prDepartmentOverview1099Supp11 uses the same built-in title as
                ' prDepartmentOverviewSupplemental.
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp11
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report - Supplemental")

                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099Supplemental
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - Supplemental")
                ' prDepartmentOverview1099Supp10 shares the 1099 supplemental title with
                ' prDepartmentOverview1099Supplemental.
                Case Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp10
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "Department Report 1099 - Supplemental")

                Case Else
                    ' Identifiers not listed get an empty default title.
                    Return ReportPrinterBase.ReadDefaultSetting(fPrintName, "Title", "")
            End Select 'PrintName
        End Function

        '-----------------------------------------------------------------------------------------------
        ' HasPermission()
        ' returns if the user has Payroll permission
        '-----------------------------------------------------------------------------------------------
        Public Shared Function HasPermission(ByVal rpId As RenbeTix.Support.cEnum.RpIdentifier) As Boolean
            ' All report identifiers share one permission.
            Return AppState.Session.Permissions.Checked(mrw_rp_Permission)
        End Function

        '--------------------------------------------------------------------------------
        ' GetReportCodeLabel()
        ' returns the report description
        '--------------------------------------------------------------------------------
        Public Shared Function GetReportCodeLabel(ByVal rpId As RenbeTix.Support.cEnum.RpIdentifier) As String
            ' Shared, so callers can get the label for any identifier without building a report
            ' instance.
            Return rw_Description(rpId)
        End Function

        '-----------------------------------------------------------------------
        ' RunReport()
        ' Generates a print preview of the report
        '-----------------------------------------------------------------------------
        Public Sub RunReport()
            ' The result of the date prompt. Only OK leads to a build. Any other result pops the
            ' form stack.
            Dim rw_OK As DialogResult

            ' Without layout permission the report is reset and shown without asking for dates.
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                ' The prompt comes before the build, so BuildReportXml2 runs only after the user
                ' accepts.
                rw_OK = PromptDates("")

                If rw_OK = Windows.Forms.DialogResult.OK Then
                    ' The document is filled before the display window opens, so the window shows
                    ' a finished report.
                    BuildReportXml2()
                    ShowDisplayWindow(True)
                Else
                    ' Cancelling the date prompt removes the report's form from the stack instead
                    ' of showing it.
                    AppState.Session.FormStack.Pop()
                End If
            End If
        End Sub

        '-------------------------------------------------------------------------------------------------------------
        ' PrintReport()
        ' Builds the report for the given dates and printer, then saves or prints it
        '-------------------------------------------------------------------------------------------------------------
        Public Overloads Sub PrintReport(ByVal Start As Date, ByVal [Stop] As Date, ByVal Sel As String, ByVal PrnSet As System.Drawing.Printing.PrinterSettings, ByVal ShowReport As Boolean)
            ' The same permission gate as RunReport. Without it nothing is built, and the report
            ' is reset before it is saved or printed.
            If Not CanChangeLayout Then
                ResetReport()
            Else
                ' Dates and printer are applied before building, so the queries use this range.
                SetDatesAndPrinter(Start, [Stop], Sel, PrnSet)
                ' A new build replaces the ReportData held in Document with one for these dates.
                BuildReportXml2()
            End If

            ' True saves the report; False prints it.
            If ShowReport Then
                SaveReport()
            Else
                ' Calls the parameterless PrintReport overload, not this five-argument one, so the
                ' call does not recurse.
                Me.PrintReport()
            End If
        End Sub

        ' Private Methods
        '--------------------------------------------------------------------------------
        ' BuildReportXml2()
        ' Purpose: Generates the report
        '--------------------------------------------------------------------------------
        Public Sub BuildReportXml2()
            ' The last id written for each breakout dimension. These persist across rows, so every
            ' new data row can count how many leading levels are unchanged since the row before
            ' it.
            Dim rw_CurrentDepartment As Integer
            Dim rw_CurrentEmRc As Integer
            Dim rw_CurrentJ1 As Integer
            Dim rw_CurrentJ2 As Integer
            Dim rw_CurrentJ3 As Integer
            ' The vertical position on the current page. It is reset to the body start whenever a
            ' page opens and compared against Layout.BreakPosition after every row.
            Dim rw_LastPageLine As Single
            ' The number of Breakouts written so far for the current row, used for the indent.
            ' Later it is reused as the item index in the grand total loop.
            Dim rw_LevelCt As Integer
            Dim rw_NewPage As Boolean
            Dim rw_MaxBreakoutLevel As Integer
            Dim rw_ColumnCount As Integer
            Dim rw_BreakCount As Integer
            Dim rw_LastBreakIndex As Integer
            Dim rw_LineCt As Integer
            Dim rw_PageCt As Integer
            Dim rw_LineCount As Integer
            ' A local count of top-level groups for the New Page setting. It is separate from the
            ' shared mrw_BdyItemCount, which counts data rows since the last total.
            Dim rw_BdyItemCount As Integer
            Dim rw_PageCount As Integer
            ' The number of leading breakout levels whose ids match the previous data row. Writing
            ' starts at this index.
            Dim rw_BreakoutLevelCodeTotalCt As Integer
            Dim rw_BreakSource As clsRpBreakout
            Dim rw_RowDataAL As ArrayList
            Dim rw_SmItem As clsRpItem
            Dim rw_TotalTag As String
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType
            ' Holds the most recent Breakout element. Total rows append their cells to whatever
            ' element it refers to when they are reached.
            Dim rw_xmlReportData As XmlElement = Nothing
            Dim rw_xmlRoot As XmlElement
            Dim rw_Child As XmlElement
            Dim rw_Section As XmlElement
            Dim rw_Element As XmlElement
            Dim rw_Temp As String
            Dim rw_HeightAdjust As Single
            Dim rw_RepDivisions As Single
            ' The breakout index as text. It is written as the Level attribute and compared with
            ' "0" for the New Page rule.
            Dim rw_Num As String

            ' These per-row line counters start at zero. They are also cleared at the end of every
            ' pass of the row loop.
            rw_LineCt = 0
            rw_PageCt = 0
            rw_BdyItemCount = 0

            ' New Page starts a page for each new top-level group. The default "0" converts to
            ' False.
            mrw_First_Time = CBool(ReadDefaultSetting("New Page", "0"))
            ' mrw_Include_Total holds the Include Subtotal setting and decides whether total rows
            ' are marked as subtotals.
            mrw_Include_Total = CBool(ReadDefaultSetting("Include Subtotal", "0"))
            ' mrw_Include_Subtotal holds the Include Grand Total setting and controls the grand
            ' total line and the per-column grand totals.
            mrw_Include_Subtotal = CBool(ReadDefaultSetting("Include Grand Total", "0"))
            ' ReDim without Preserve gives a fresh, zeroed array with one slot per report item.
            ' With three items the slots are 0 to 2, and with no items the upper bound of -1 gives
            ' an empty array.
            ReDim mrw_Col_Total(_rpItems.Count - 1)

            ' The four supplemental reports always use one line per row and ignore the Lines Per
            ' Row setting.
            If Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverviewSupplemental Or Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp11 Or Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverview1099Supplemental Or Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp10 Then
                ' A single line per row makes the heading block one HeadingHeight tall, and each
                ' data row then adds two lines to rw_LineCt.
                rw_LineCount = 1
            Else
                ' The stored text is converted with CInt. The value sets the heading height, the
                ' lines each row takes and the room reserved before a page break.
                rw_LineCount = CInt(ReadDefaultSetting("Lines Per Row", "2"))
            End If

            ' Written into the XML as ColumnsPerPage. WriteReportFile reads it back as the bound
            ' of its column scans.
            rw_ColumnCount = CInt(ReadDefaultSetting("Columns Per Page", "7"))

            ' With zero breakouts the report is empty: the overview returns a single total row,
            ' and the loop below stops before writing it.
            rw_MaxBreakoutLevel = _rpBreakouts.Count

            If rw_LineCount = 1 Then
                rw_HeightAdjust = 0
            Else
                rw_HeightAdjust = 0.8F
            End If

            ' These base calls run before ReportData is created. ReportData itself is attached to
            ' Document.DocumentElement only at the very end of this method.
            BuildReportXml()
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()

            ' ReportData is built detached from the document and attached only once all its pages
            ' have been added.
            rw_xmlRoot = Document.CreateElement("ReportData")

            ' The body start before the heading is counted. The heading height is added to it
            ' below to give the first body line of every page.
            rw_RepDivisions = Layout.StartPosition

            ' These elements record the settings used for this build. WriteReportFile reads
            ' LinesPerRow and ColumnsPerPage back from here, not from the settings.
            rw_Element = Document.CreateElement("LinesPerRow")
            rw_Element.InnerText = CStr(rw_LineCount)
            rw_xmlRoot.AppendChild(rw_Element)

            rw_Element = Document.CreateElement("ColumnsPerPage")
            rw_Element.InnerText = CStr(rw_ColumnCount)
            rw_xmlRoot.AppendChild(rw_Element)

            rw_Element = Document.CreateElement("BreakoutLevels")
            rw_Element.InnerText = CStr(rw_MaxBreakoutLevel)
            rw_xmlRoot.AppendChild(rw_Element)

            rw_Element = Document.CreateElement("IncludeGrandTotal")
            ' CStr of a Boolean gives the text "True" or "False".
            rw_Element.InnerText = CStr(mrw_Include_Subtotal)
            rw_xmlRoot.AppendChild(rw_Element)

            ' One Heading Item per report item, placed by Line and Column. This is the grid that
            ' WriteReportFile scans for the heading line of the file.
            rw_Section = Document.CreateElement("Heading")
            For Each rw_SmItem In _rpItems
                rw_Child = Document.CreateElement("Item")
                rw_Child.SetAttribute("Line", CStr(rw_SmItem.LinNumber))
                rw_Child.SetAttribute("Column", CStr(rw_SmItem.ColNumber))
                ' The abbreviation is the heading text. The amounts appear later in cells with the
                ' same Line and Column.
                rw_Child.InnerText = rw_SmItem.Abbreviation
                rw_Section.AppendChild(rw_Child)
            Next
            rw_xmlRoot.AppendChild(rw_Section)
            ' The body starts below the heading: one heading height per line plus half a height of
            ' spacing. A height of 0.2 with two lines adds 0.5.
            rw_RepDivisions += CSng(Layout.HeadingHeight * rw_LineCount + Layout.HeadingHeight / 2)

            'Initialize the current identifiers  
            rw_PageCount = 0
            ' Starting with this set makes the first row of the loop open page 1.
            rw_NewPage = True

            ' DepartmentOverview covers the payroll reports, including the two supplemental ones
            ' listed. Every other identifier is built from 1099 payments by JobCodeOverview.
            Select Case Identifier2

                Case Support.cEnum.RpIdentifier.prLaborDistributionDepartmentOverview, _
                    Support.cEnum.RpIdentifier.prLaborDistributionJobcodeOverview, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserOne, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserTwo, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserThree, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserFour, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserFive, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewUserSix, _
                    Support.cEnum.RpIdentifier.prDepartmentOverviewSupplemental, _
                    Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp11
                    ' Both overview functions return the shared mrw_RowDataAL, already sorted and
                    ' with its total rows placed among the data rows.
                    rw_RowDataAL = Me.DepartmentOverview()

                Case Else
                    ' Every identifier not listed above, including the six 1099 user reports, the
                    ' 1099 predefined ones and two of the supplemental ones, comes from the 1099
                    ' payments.
                    rw_RowDataAL = Me.JobCodeOverview()
            End Select

            ' For Each over an ArrayList of structures unboxes each row into rw_SumType. The loop
            ' only reads the row, so nothing is written back.
            For Each rw_SumType In rw_RowDataAL

                ' Start a new Page or not
                If rw_NewPage Then
                    ' Page numbers count up from 1, and each new page restarts the position at the
                    ' body start below the heading.
                    rw_PageCount = rw_PageCount + 1
                    rw_LastPageLine = rw_RepDivisions

                    ' A Page element is created here, but it is added to rw_xmlRoot only when it
                    ' closes: on overflow, on a New Page group change or after the loop.
                    rw_Section = Document.CreateElement("Page")
                    rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                    rw_NewPage = False
                End If

                ' If the number of breakout elements is 0 then there is nothing to show
                If rw_MaxBreakoutLevel = 0 Then Exit For

                ' Totals are not placed on their own. They are appended inside the last data
                ' Breakout, rw_xmlReportData, and the file export looks for them there.
                If rw_SumType.IsTotal Or rw_SumType.IsSubtotal Then
                    ' Totals are only shown when more than one data row was added since the last total
                    If mrw_BdyItemCount > 1 Then
                        ' A shown total takes one line of its own plus rw_LineCount + 1, so with
                        ' two lines per row it adds 1 + 3 = 4 to rw_LineCt.
                        rw_LineCt = rw_LineCt + 1
                        rw_PageCt = rw_PageCt + 1

                        ' LoadTotals sets exactly one of the two flags, depending on the Include
                        ' Subtotal setting.
                        If rw_SumType.IsTotal Then
                            rw_TotalTag = "Totals"
                        Else
                            rw_TotalTag = "Subtotals"
                        End If

                        ' The cells are written in SmItemAL order, which is the report item order,
                        ' each with its own Line and Column.
                        For Each rw_BreakSmType In rw_SumType.SmItemAL
                            rw_Element = Document.CreateElement(rw_TotalTag)
                            rw_Element.SetAttribute("Line", CStr(rw_BreakSmType.LinNumber))
                            rw_Element.SetAttribute("Column", CStr(rw_BreakSmType.ColNumber))
                            ' Items with IdItem 0 are blank placeholders and are written as empty
                            ' text rather than 0.00.
                            If rw_BreakSmType.IdItem = 0 Then
                                rw_Temp = ""
                            Else
                                ' Format with "0.00" rounds to two decimals and adds no thousands
                                ' separator, so 1234.5 becomes "1234.50".
                                rw_Temp = Format(rw_BreakSmType.Amount, "0.00")
                            End If
                            rw_Element.InnerText = rw_Temp
                            ' The total cells go after the Item cells of the last data row's
                            ' Breakout, which is where WriteReportFile searches for them.
                            rw_xmlReportData.AppendChild(rw_Element)
                        Next

                        rw_LineCt = rw_LineCt + (rw_LineCount + 1)
                    End If
                    ' Reset after every total, whether shown or not, so the next total counts only
                    ' the rows of its own group.
                    mrw_BdyItemCount = 0
                Else
                    ' Placeholder Breakout. Whenever at least one level changed, the loop below
                    ' replaces it, and the last Breakout created receives this row's items.
                    rw_xmlReportData = Document.CreateElement("Breakout")
                    ' "Data" is not a level number, so WriteReportFile writes no title for this
                    ' element if it reaches the document.
                    rw_xmlReportData.SetAttribute("Level", "Data")
                    rw_LevelCt = 0
                    ' The deepest breakout index. With three breakouts it is 2.
                    rw_LastBreakIndex = _rpBreakouts.Count - 1
                    rw_BreakoutLevelCodeTotalCt = 0

                    ' Count the breakout levels that did not change since the previous row
                    For rw_BreakCount = 0 To rw_LastBreakIndex
                        ' _rpBreakouts holds objects, so each is cast to clsRpBreakout before its
                        ' kind is read.
                        rw_BreakSource = CType(_rpBreakouts(rw_BreakCount), clsRpBreakout)
                        With rw_BreakSource
                            ' A breakout kind that matches no case here neither adds to the count
                            ' nor stops the loop.
                            Select Case .Breakout
                                ' Employee and recipient breakouts both compare against the single
                                ' rw_CurrentEmRc, since a row carries only one
                                ' EmployeeOrRecipientId.
                                Case Support.cEnum.Breakout.EmployeeType1, Support.cEnum.Breakout.EmployeeType2
                                    ' The rw_Current ids start at 0, so on the first row only an
                                    ' id of 0 counts as unchanged.
                                    If rw_CurrentEmRc = rw_SumType.EmployeeOrRecipientId Then
                                        rw_BreakoutLevelCodeTotalCt += 1
                                    Else
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.Department
                                    If rw_CurrentDepartment = rw_SumType.DepartmentId Then
                                        rw_BreakoutLevelCodeTotalCt += 1
                                    Else
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J1
                                    If rw_CurrentJ1 = rw_SumType.JobCodeId Then
                                        rw_BreakoutLevelCodeTotalCt += 1
                                    Else
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J2
                                    If rw_CurrentJ2 = rw_SumType.JobClassId Then
                                        rw_BreakoutLevelCodeTotalCt += 1
                                    Else
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J3
                                    If rw_CurrentJ3 = rw_SumType.JobCategoryId Then
                                        rw_BreakoutLevelCodeTotalCt += 1
                                    Else
                                        Exit For
                                    End If
                            End Select
                        End With
                    Next

                    ' Reset for each row. The loop below overwrites it with the index of each
                    ' level it writes.
                    rw_Num = "0"

                    ' Writes a Breakout for each level from the first changed one down to the
                    ' deepest. The row's items attach to the last, deepest one.
                    For rw_BreakCount = rw_BreakoutLevelCodeTotalCt To rw_LastBreakIndex

                        ' Example with breakouts Department then Employee: if the department is
                        ' unchanged and the employee differs, the count is 1, so this loop writes
                        ' only the employee level.
                        rw_BreakSource = CType(_rpBreakouts(rw_BreakCount), clsRpBreakout)
                        ' The indent is two spaces per level: the level at index 2 gets four
                        ' spaces.
                        rw_Temp = New String(" "c, (rw_BreakoutLevelCodeTotalCt + rw_LevelCt) * 2)

                        ' The Level attribute equals the breakout's index in _rpBreakouts, so
                        ' levels run from 0 to Count - 1, and only level "0" can trigger a new
                        ' page.
                        rw_Num = CStr(rw_BreakCount)

                        ' Load each Breakout Level
                        With rw_BreakSource

                            Select Case .Breakout
                                Case Support.cEnum.Breakout.EmployeeType1

                                    ' With New Page on, each new top-level group after the first
                                    ' closes the current page and opens the next. rw_BdyItemCount
                                    ' counts top-level groups.
                                    If mrw_First_Time AndAlso rw_Num = "0" Then
                                        rw_BdyItemCount = rw_BdyItemCount + 1

                                        If rw_BdyItemCount > 1 Then
                                            ' The old page is added before the new one is created,
                                            ' which keeps the pages in order under rw_xmlRoot.
                                            rw_xmlRoot.AppendChild(rw_Section)
                                            rw_PageCount = rw_PageCount + 1
                                            rw_LastPageLine = rw_RepDivisions

                                            rw_Section = Document.CreateElement("Page")
                                            rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                                        End If
                                    End If

                                    ' A Breakout holds a Type and a Title. The deepest one of a
                                    ' row also receives the row's Item cells and any total cells
                                    ' that follow.
                                    rw_xmlReportData = Document.CreateElement("Breakout")
                                    rw_xmlReportData.SetAttribute("Level", rw_Num)

                                    rw_Element = Document.CreateElement("Type")
                                    rw_Element.InnerText = "Employee"
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_Element = Document.CreateElement("Title")
                                    ' The indent spaces are part of the Title text.
                                    ' WriteReportFile trims them off again.
                                    rw_Element.InnerText = rw_Temp & rw_SumType.Name
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    ' Storing the id here is what lets the next row count this
                                    ' level as unchanged.
                                    rw_CurrentEmRc = rw_SumType.EmployeeOrRecipientId
                                    ' Each Breakout title takes one line, so both line counters go
                                    ' up by one.
                                    rw_LineCt = rw_LineCt + 1
                                    rw_PageCt = rw_PageCt + 1

                                ' The same handling as the employee case, but typed "Recipient".
                                ' It also stores into rw_CurrentEmRc.
                                Case Support.cEnum.Breakout.EmployeeType2
                                    If mrw_First_Time AndAlso rw_Num = "0" Then
                                        rw_BdyItemCount = rw_BdyItemCount + 1

                                        If rw_BdyItemCount > 1 Then
                                            rw_xmlRoot.AppendChild(rw_Section)
                                            rw_PageCount = rw_PageCount + 1
                                            rw_LastPageLine = rw_RepDivisions

                                            rw_Section = Document.CreateElement("Page")
                                            rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                                        End If
                                    End If

                                    rw_xmlReportData = Document.CreateElement("Breakout")
                                    rw_xmlReportData.SetAttribute("Level", rw_Num)

                                    rw_Element = Document.CreateElement("Type")
                                    rw_Element.InnerText = "Recipient"
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_Element = Document.CreateElement("Title")
                                    rw_Element.InnerText = rw_Temp & rw_SumType.Name
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_CurrentEmRc = rw_SumType.EmployeeOrRecipientId
                                    rw_LineCt = rw_LineCt + 1
                                    rw_PageCt = rw_PageCt + 1

                                ' The title is the department title from the row, and the
                                ' department id becomes the remembered key.
                                Case Support.cEnum.Breakout.Department
                                    If mrw_First_Time AndAlso rw_Num = "0" Then
                                        rw_BdyItemCount = rw_BdyItemCount + 1

                                        If rw_BdyItemCount > 1 Then
                                            rw_xmlRoot.AppendChild(rw_Section)
                                            rw_PageCount = rw_PageCount + 1
                                            rw_LastPageLine = rw_RepDivisions

                                            rw_Section = Document.CreateElement("Page")
                                            rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                                        End If
                                    End If

                                    rw_xmlReportData = Document.CreateElement("Breakout")
                                    rw_xmlReportData.SetAttribute("Level", rw_Num)

                                    rw_Element = Document.CreateElement("Type")
                                    rw_Element.InnerText = "Department"
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_Element = Document.CreateElement("Title")
                                    ' DpTitle was looked up when the row was first created in a
                                    ' processing sub.
                                    rw_Element.InnerText = rw_Temp & rw_SumType.DpTitle
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_CurrentDepartment = rw_SumType.DepartmentId
                                    rw_LineCt = rw_LineCt + 1
                                    rw_PageCt = rw_PageCt + 1

                                ' For rows with no job split, J1Title is the "<No Job Code>"
                                ' placeholder, and it prints like any other title.
                                Case Support.cEnum.Breakout.J1
                                    If mrw_First_Time AndAlso rw_Num = "0" Then
                                        rw_BdyItemCount = rw_BdyItemCount + 1

                                        If rw_BdyItemCount > 1 Then
                                            rw_xmlRoot.AppendChild(rw_Section)
                                            rw_PageCount = rw_PageCount + 1
                                            rw_LastPageLine = rw_RepDivisions

                                            rw_Section = Document.CreateElement("Page")
                                            rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                                        End If
                                    End If

                                    rw_xmlReportData = Document.CreateElement("Breakout")
                                    rw_xmlReportData.SetAttribute("Level", rw_Num)

                                    rw_Element = Document.CreateElement("Type")
                                    ' The Type text here is what WriteReportFile also uses for the
                                    ' J1 column heading.
                                    rw_Element.InnerText = "Job Code"
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_Element = Document.CreateElement("Title")
                                    rw_Element.InnerText = rw_Temp & rw_SumType.J1Title
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_CurrentJ1 = rw_SumType.JobCodeId
                                    rw_LineCt = rw_LineCt + 1
                                    rw_PageCt = rw_PageCt + 1

                                ' Job class level. It follows the same pattern, keyed by
                                ' JobClassId.
                                Case Support.cEnum.Breakout.J2
                                    If mrw_First_Time AndAlso rw_Num = "0" Then
                                        rw_BdyItemCount = rw_BdyItemCount + 1

                                        If rw_BdyItemCount > 1 Then
                                            rw_xmlRoot.AppendChild(rw_Section)
                                            rw_PageCount = rw_PageCount + 1
                                            rw_LastPageLine = rw_RepDivisions

                                            rw_Section = Document.CreateElement("Page")
                                            rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                                        End If
                                    End If

                                    rw_xmlReportData = Document.CreateElement("Breakout")
                                    rw_xmlReportData.SetAttribute("Level", rw_Num)

                                    rw_Element = Document.CreateElement("Type")
                                    rw_Element.InnerText = "Job Class"
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_Element = Document.CreateElement("Title")
                                    rw_Element.InnerText = rw_Temp & rw_SumType.J2Title
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_CurrentJ2 = rw_SumType.JobClassId
                                    rw_LineCt = rw_LineCt + 1
                                    rw_PageCt = rw_PageCt + 1

                                ' Job category level. It follows the same pattern, keyed by
                                ' JobCategoryId.
                                Case Support.cEnum.Breakout.J3
                                    If mrw_First_Time AndAlso rw_Num = "0" Then
                                        rw_BdyItemCount = rw_BdyItemCount + 1

                                        If rw_BdyItemCount > 1 Then
                                            rw_xmlRoot.AppendChild(rw_Section)
                                            rw_PageCount = rw_PageCount + 1
                                            rw_LastPageLine = rw_RepDivisions

                                            rw_Section = Document.CreateElement("Page")
                                            rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                                        End If
                                    End If

                                    rw_xmlReportData = Document.CreateElement("Breakout")
                                    rw_xmlReportData.SetAttribute("Level", rw_Num)

                                    rw_Element = Document.CreateElement("Type")
                                    rw_Element.InnerText = "Job Category"
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_Element = Document.CreateElement("Title")
                                    rw_Element.InnerText = rw_Temp & rw_SumType.J3Title
                                    rw_xmlReportData.AppendChild(rw_Element)

                                    rw_CurrentJ3 = rw_SumType.JobCategoryId
                                    rw_LineCt = rw_LineCt + 1
                                    rw_PageCt = rw_PageCt + 1
                            End Select

                        End With

                        ' rw_LevelCt goes up with every level written, so each deeper title in the
                        ' same row is indented two more spaces than the one above it.
                        rw_LevelCt = rw_LevelCt + 1
                        ' Every Breakout goes onto the current page as soon as it is made, so
                        ' parent titles come before the data row in document order.
                        rw_Section.AppendChild(rw_xmlReportData)
                    Next

                    ' Each report item becomes one Item cell in the deepest Breakout just written.
                    For Each rw_BreakSmType In rw_SumType.SmItemAL
                        With rw_BreakSmType
                            ' Both branches build the same element. Only the text differs: empty
                            ' for IdItem 0, and a two-decimal amount otherwise.
                            If .IdItem = 0 Then
                                rw_Temp = ""
                                rw_Child = Document.CreateElement("Item")
                                rw_Child.SetAttribute("Line", CStr(.LinNumber))
                                rw_Child.SetAttribute("Column", CStr(.ColNumber))
                                rw_Child.InnerText = rw_Temp
                            Else
                                rw_Temp = Format(.Amount, "0.00")

                                rw_Child = Document.CreateElement("Item")
                                rw_Child.SetAttribute("Line", CStr(.LinNumber))
                                rw_Child.SetAttribute("Column", CStr(.ColNumber))
                                rw_Child.InnerText = rw_Temp
                            End If
                        End With
                        ' Items follow the Type and Title children, so a Breakout with items has
                        ' more than two children, which is the test WriteReportFile uses.
                        rw_xmlReportData.AppendChild(rw_Child)
                    Next 'rw_BreakSmType

                    ' A data row takes its line count plus one line. With two lines per row, a row
                    ' that also writes two Breakout titles adds 2 + 3 = 5 to rw_LineCt.
                    rw_LineCt = rw_LineCt + (rw_LineCount + 1)

                    ' rw_PageCt, which only the supplemental reports use, counts the row's lines
                    ' only when there is a single breakout level.
                    If rw_MaxBreakoutLevel = 1 Then
                        rw_PageCt = rw_PageCt + rw_LineCount
                    End If

                    ' This counts data rows only. The next total row is shown only if it has
                    ' reached 2 or more by then.
                    mrw_BdyItemCount = mrw_BdyItemCount + 1
                End If

                ' Supplemental reports advance the position by rw_PageCt, all others by rw_LineCt.
                Select Case Identifier2
                    Case Support.cEnum.RpIdentifier.prDepartmentOverviewSupplemental, _
                        Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp11, _
                        Support.cEnum.RpIdentifier.prDepartmentOverview1099Supplemental, _
                        Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp10
                        ' rw_PageCt adds one per title line and, with a single breakout level, the
                        ' row's own lines. It leaves out the spacing line that rw_LineCt includes.
                        rw_LastPageLine += Layout.BodyHeight * rw_PageCt
                    Case Else
                        ' Example: with a body height of 0.2 and a row that writes one new title
                        ' at two lines per row, rw_LineCt is 1 + 3 = 4, which moves the position
                        ' down 0.8.
                        rw_LastPageLine += Layout.BodyHeight * rw_LineCt
                End Select

                ' If the next line will go past the break position start a new page
                If rw_LastPageLine + Layout.BodyHeight * (rw_LineCount + rw_MaxBreakoutLevel) > Layout.BreakPosition Then
                    ' The row loop opens the next Page when it reaches the next row.
                    rw_NewPage = True
                    ' The page is appended as it closes, and the next row opens a new Page
                    ' element.
                    rw_xmlRoot.AppendChild(rw_Section)
                End If

                ' These counters hold only the current row's lines; rw_LastPageLine keeps the
                ' running position on the page.
                rw_LineCt = 0
                rw_PageCt = 0

            Next rw_SumType

            ' Add the grand total line
            If mrw_Include_Subtotal Then

                ' Forces the final append below. If the page was already appended,
                ' XmlNode.AppendChild moves a node that is already in the tree rather than copying
                ' it, so the page is not duplicated.
                rw_NewPage = False
                ' The grand total needs two body lines. If they do not fit, the page is closed and
                ' the total goes on a fresh page.
                If rw_LastPageLine + Layout.BodyHeight * 2 > Layout.BreakPosition Then
                    rw_xmlRoot.AppendChild(rw_Section)
                    ' rw_LastPageLine is not read after this point, so it is left as it is for
                    ' this last page.
                    rw_PageCount = rw_PageCount + 1
                    rw_Section = Document.CreateElement("Page")
                    rw_Section.SetAttribute("Number", CStr(rw_PageCount))
                End If

                ' GrandTotals goes directly under the Page element, outside any Breakout, so the
                ' file export does not pick it up.
                rw_Element = Document.CreateElement("GrandTotals")
                rw_LevelCt = 0
                For Each rw_SmItem In _rpItems
                    rw_Child = Document.CreateElement("Item")
                    rw_Child.SetAttribute("Line", "0")
                    rw_Child.SetAttribute("Column", CStr(rw_SmItem.ColNumber))
                    ' mrw_Col_Total is indexed by item position, in the same order the overview
                    ' functions summed it.
                    rw_Child.InnerText = Format(mrw_Col_Total(rw_LevelCt), "0.00")
                    rw_Element.AppendChild(rw_Child)
                    rw_LevelCt = rw_LevelCt + 1
                Next rw_SmItem
                ' The grand totals go on the current page, which the append below then adds to
                ' rw_xmlRoot.
                rw_Section.AppendChild(rw_Element)

            End If

            ' show the last page
            If rw_NewPage = False Then rw_xmlRoot.AppendChild(rw_Section)

            ' TotalPages holds the real page count, which can be 0 when no page was opened.
            rw_Element = Document.CreateElement("TotalPages")
            rw_Element.InnerText = CStr(rw_PageCount)
            rw_xmlRoot.AppendChild(rw_Element)
            ' ReportData is attached to the document only now, after every page and setting
            ' element is in place.
            Document.DocumentElement.AppendChild(rw_xmlRoot)

            ' A report with no pages still reports one page, while TotalPages in the XML keeps the
            ' real count.
            If rw_PageCount = 0 Then rw_PageCount = 1
            ' LastPage2 gets the adjusted count, so it is at least 1.
            LastPage2 = rw_PageCount
        End Sub

        '--------------------------------------------------------------------------------
        ' DepartmentOverview()
        ' Purpose which gathers the department overview data and returns as an array list.
        '--------------------------------------------------------------------------------
        Private Function DepartmentOverview() As ArrayList
            ' Builds one row per distinct combination of the configured breakout ids from posted
            ' checks in the date range, sorts the rows, then adds grand, sub or closing totals.
            ' The result is mrw_RowDataAL itself.
            Dim rw_CurrentValue As Integer
            ' The index shared by the column total and group total loops, which walk SmItemAL by
            ' position.
            Dim rw_Total As Integer
            Dim adtPay As OleDbDataAdapter
            Dim rw_Result As ArrayList
            Dim ctPay As Integer
            Dim rw_JobsFlag As Boolean
            ' Decimal(36) sets an upper bound of 36, so there are 37 accumulators, one per item
            ' position. LoadTotals reads one for each report item.
            Dim rw_TotalData() As Decimal = New Decimal(36) {}
            ' The first breakout's kind. The group total pass below reads the key field that this
            ' kind selects.
            Dim rw_BreakoutType As Support.cEnum.Breakout
            Dim breakoutKeyIdBegin As Integer
            Dim rw_BreakSource As clsRpBreakout
            Dim goEmployee As PayCheck
            Dim rw_DataRow As DataRow
            Dim dtPay As DataTable
            Dim rw_LocalStartingTotalAL As ArrayList
            Dim rw_SumType As RowDataType

            ' A wait cursor is shown for the whole data pass and restored in both branches below.
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Clear the ArrayList of previous results
            mrw_RowDataAL = New ArrayList()

            ' With no breakouts there is nothing to group by. A single empty total row is
            ' returned, and no progress bar is started.
            If _rpBreakouts.Count = 0 Then
                ' A new RowDataType has no SmItemAL and no Position, so this row carries only the
                ' total flag.
                rw_SumType = New RowDataType
                rw_SumType.IsTotal = True
                ' This is the only row returned for an empty breakout list. BuildReportXml2 stops
                ' its row loop before writing it.
                mrw_RowDataAL.Add(rw_SumType)
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                ' This branch starts no progress bar, so it does not call ProgressEnd either.
                rw_Result = mrw_RowDataAL
            Else
                ' Only the first breakout decides the subtotal groups.
                rw_BreakoutType = CType(_rpBreakouts(0), clsRpBreakout).Breakout

                ' Pay is split by job only when some breakout is a job dimension. Otherwise each
                ' check is taken whole, even if it is paid by job.
                rw_JobsFlag = False
                ' The scan stops at the first job breakout. The breakout order does not matter for
                ' this flag.
                For Each rw_BreakSource In _rpBreakouts
                    Select Case rw_BreakSource.Breakout
                        Case Support.cEnum.Breakout.J1, Support.cEnum.Breakout.J2, Support.cEnum.Breakout.J3
                            rw_JobsFlag = True
                            Exit For
                    End Select
                Next

                ' The session's shared command object is reused. Its text and parameters are
                ' replaced below, so nothing from an earlier query carries over into this one.
                Dim cmPay As OleDbCommand = AppState.Session.Co.Cmd
                ' OleDb placeholders are positional, so the start date parameter must be added
                ' before the end date; the parameter names are ignored. BETWEEN includes both end
                ' dates.
                cmPay.CommandText = "SELECT Id FROM aPy WHERE aPy.Status = 1 AND PayDate BETWEEN ? AND ? "
                ' Clearing first matters because the two positional parameters must be the only
                ' ones on the command, in start then end order.
                cmPay.Parameters.Clear()
                ' DateStart2 and DateEnd2 are the range that the prompt or SetDatesAndPrinter set
                ' before the build.
                cmPay.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
                cmPay.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2

                ' A new adapter is made for each build, and its select command is the session
                ' command set up above.
                adtPay = New OleDbDataAdapter
                adtPay.SelectCommand = AppState.Session.Co.Cmd
                dtPay = New DataTable
                ' DataAdapter.Fill opens the connection if it is closed and leaves it in the state
                ' it found it. dtPay gets one row per matching check id.
                adtPay.Fill(dtPay)
                ' Cleared after the fill so the command keeps none of this report's parameters.
                cmPay.Parameters.Clear()

                ' The progress bar range is the number of checks, and each loop pass moves it
                ' forward by one.
                AppState.MainForm.ProgressStart("Generating Report", dtPay.Rows.Count)

                ctPay = 0

                For Each rw_DataRow In dtPay.Rows

                    ctPay = ctPay + 1
                    ' The counter starts at 1 on the first check, so the bar reaches its maximum
                    ' on the last one.
                    AppState.MainForm.ProgressUpdate(ctPay, "")

                    ' Each check is loaded by its id, one at a time, inside the loop.
                    goEmployee = New PayCheck(CInt(rw_DataRow("Id")), False)

                    ' More than one job: prorate across the jobs. No jobs: treated like a check
                    ' not paid by job. One job: that job's dimensions with the full check amounts.
                    If rw_JobsFlag Then 'Need to break up the payments by Job?
                        ' PayByJob decides whether the check has job entries to read at all.
                        ' Checks not paid by job go through the unsplit path.
                        If goEmployee.PayByJob Then
                            ' LoadJobs must run before JobEntries is counted, since the count
                            ' chooses between the three processing subs.
                            goEmployee.LoadJobs(False)
                            If goEmployee.JobEntries.Count > 1 Then
                                ReportProcessingSubStep3(goEmployee)
                            ElseIf goEmployee.JobEntries.Count = 0 Then
                                ReportProcessingSubStep1(goEmployee)
                            Else
                                ReportProcessingSubStep2(goEmployee)
                            End If
                        Else
                            ' Not paid by Job
                            ReportProcessingSubStep1(goEmployee)
                        End If
                    Else
                        ' Without a job breakout, each check goes to ReportProcessingSubStep1,
                        ' where rows are keyed by employee and department only.
                        ReportProcessingSubStep1(goEmployee)
                    End If
                Next

                ' Sorting must come before totals are added. Total rows carry no Position, and the
                ' subtotal pass below relies on rows with the same first-breakout key being
                ' adjacent.
                mrw_RowDataAL.Sort()

                ' Grand totals by column
                If mrw_Include_Subtotal Then
                    ' Grand totals are summed from data rows only, before any total row joins the
                    ' list. They are stored by item position, one mrw_Col_Total slot per report
                    ' item.
                    For rw_Total = 0 To mrw_Col_Total.Length - 1
                        mrw_Col_Total(rw_Total) = 0
                    Next

                    For Each rw_SumType In mrw_RowDataAL
                        For rw_Total = 0 To rw_SumType.SmItemAL.Count - 1
                            ' Every data row has one SmItemAL entry per item, so rw_Total also
                            ' indexes mrw_Col_Total. Two rows holding 100.00 and 50.00 in item 0
                            ' leave 150.00 in slot 0.
                            mrw_Col_Total(rw_Total) += CType(rw_SumType.SmItemAL(rw_Total), SmItemType).Amount
                        Next
                    Next
                End If

                ' mrw_Include_Total holds the Include Subtotal setting and mrw_First_Time holds
                ' the New Page setting. With both off, the list gets one closing total; otherwise
                ' it gets a total after each first-breakout group.
                If Not mrw_First_Time And Not mrw_Include_Total Then
                    ' In this branch the two supplemental department reports get no closing total.
                    If Not (Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverviewSupplemental) And _
                        Not (Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp11) Then

                        ' A single total at the end
                        For Each rw_SumType In mrw_RowDataAL
                            ' rw_TotalData starts zeroed from its declaration, so this pass sums
                            ' every data row exactly once.
                            For rw_Total = 0 To rw_SumType.SmItemAL.Count - 1
                                rw_TotalData(rw_Total) += CType(rw_SumType.SmItemAL(rw_Total), SmItemType).Amount
                            Next
                        Next 'rw_SumType

                        ' The closing total goes after the last data row, so BuildReportXml2
                        ' writes it inside that row's Breakout.
                        mrw_RowDataAL.Add(LoadTotals(rw_TotalData))
                    End If
                Else
                    ' A subtotal each time the first breakout changes
                    rw_LocalStartingTotalAL = New ArrayList()
                    ' 0 stands for "no group yet", so the first group does not emit a total ahead
                    ' of its rows.
                    breakoutKeyIdBegin = 0

                    For Each rw_SumType In mrw_RowDataAL

                        ' The group key is read from the id field that the first breakout sorts
                        ' on. A kind with no case here leaves the previous rw_CurrentValue in
                        ' place.
                        Select Case rw_BreakoutType
                            Case Support.cEnum.Breakout.Department
                                rw_CurrentValue = rw_SumType.DepartmentId
                            Case Support.cEnum.Breakout.EmployeeType1
                                rw_CurrentValue = rw_SumType.EmployeeOrRecipientId
                            Case Support.cEnum.Breakout.J1
                                rw_CurrentValue = rw_SumType.JobCodeId
                            Case Support.cEnum.Breakout.J2
                                rw_CurrentValue = rw_SumType.JobClassId
                            Case Support.cEnum.Breakout.J3
                                rw_CurrentValue = rw_SumType.JobCategoryId
                        End Select

                        ' The list is sorted by the first breakout's position, so each group's
                        ' rows are contiguous and one pass is enough. For example, departments 5,
                        ' 5, 8 give rows 5, 5, total, 8, total.
                        If rw_CurrentValue <> breakoutKeyIdBegin Then
                            ' The total for the group that just ended is added ahead of the first
                            ' row of the next group.
                            If breakoutKeyIdBegin <> 0 Then
                                rw_LocalStartingTotalAL.Add(LoadTotals(rw_TotalData))
                            End If
                            ' Set the TotalCells to 0
                            Array.Clear(rw_TotalData, 0, 36)
                            ' From here on, rows with this key add into the freshly cleared
                            ' accumulators.
                            breakoutKeyIdBegin = rw_CurrentValue
                        End If

                        ' Data rows are copied into the new list in their sorted order, with the
                        ' totals placed between the groups.
                        rw_LocalStartingTotalAL.Add(rw_SumType)

                        For rw_Total = 0 To rw_SumType.SmItemAL.Count - 1
                            rw_TotalData(rw_Total) += CType(rw_SumType.SmItemAL(rw_Total), SmItemType).Amount
                        Next
                    Next 'rw_SumType

                    ' The last group always gets its total here, since no later key change would
                    ' emit it.
                    rw_LocalStartingTotalAL.Add(LoadTotals(rw_TotalData))
                    mrw_RowDataAL = rw_LocalStartingTotalAL
                End If

                ' Ends the progress bar started for the checks, once the totals are in place.
                AppState.MainForm.ProgressEnd()
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                ' The caller gets the same list object that mrw_RowDataAL now refers to.
                rw_Result = mrw_RowDataAL
            End If

            ' Both branches assign rw_Result, so the returned list is never Nothing.
            Return rw_Result
        End Function

        '------------------------------------------------------------------------------------------
        ' LoadTotals()
        ' Creates a total or subtotal row from the accumulated column amounts
        '--------------------------------------------------------------------------------
        Private Function LoadTotals(ByVal TotalData() As Decimal) As RowDataType
            ' A new RowDataType has no Position array. That is why the total rows are added after
            ' sorting and never take part in Sort.
            Dim TotalRowData As New RowDataType
            Dim rw_T_CellPos As Integer
            Dim rw_BreakSmType As SmItemType
            Dim rw_BreakClItem As clsRpItem

            ' Total rows are marked IsTotal unless the Include Subtotal setting is on.
            ' BuildReportXml2 writes them as Totals or Subtotals elements accordingly.
            If mrw_Include_Total = False Then TotalRowData.IsTotal = True Else TotalRowData.IsSubtotal = True

            ' create a new lines and columns array list for the result to be added
            TotalRowData.SmItemAL = New ArrayList()

            ' One cell per report item, in _rpItems order, so a total row lines up with the data
            ' rows column by column.
            For rw_T_CellPos = 0 To _rpItems.Count - 1

                rw_BreakClItem = CType(_rpItems(rw_T_CellPos), clsRpItem)

                'create a new instance of an item type
                rw_BreakSmType = New SmItemType()
                ' IsInUse is set False here, as in the processing subs, and it is not read
                ' anywhere in this class.
                rw_BreakSmType.IsInUse = False
                rw_BreakSmType.Family = CInt(rw_BreakClItem.Family)
                ' IdItem is copied, so an item with IdItem 0 prints blank in the total row too.
                rw_BreakSmType.IdItem = rw_BreakClItem.IdItem
                rw_BreakSmType.LinNumber = rw_BreakClItem.LinNumber
                rw_BreakSmType.ColNumber = rw_BreakClItem.ColNumber
                ' Cells take their values from TotalData by item position, so TotalData needs at
                ' least as many entries as the report has items.
                rw_BreakSmType.Amount = TotalData(rw_T_CellPos)

                ' Adding a structure to an ArrayList stores a boxed copy, which is complete by
                ' this point.
                TotalRowData.SmItemAL.Add(rw_BreakSmType)
            Next

            ' The row is returned by value, and the caller decides where it goes in the list.
            Return TotalRowData
        End Function

        ''' <summary>
        ''' Adds a check that is not split by job. Job breakouts go to a placeholder row with id 1,
        ''' titled "&lt;No Job ...&gt;".
        ''' </summary>
        Private Overloads Sub ReportProcessingSubStep1(ByVal reader As PayCheck)
            ' True after the search means an existing row matched on every configured breakout and
            ' has been updated. False means a new row is needed.
            Dim rw_NewItem As Boolean
            Dim rw_BreakCount As Integer
            Dim rw_BreakSource As clsRpBreakout
            Dim rw_SmItem As clsRpItem
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType

            ' An empty list skips this loop, leaving rw_NewItem False, so a new row is created.
            For Each rw_SumType In mrw_RowDataAL
                ' Each candidate row starts out as a match, and the first breakout that differs
                ' clears it.
                rw_NewItem = True

                ' Only the configured breakouts are compared. With just a Department breakout,
                ' every check of a department lands in one row.
                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.EmployeeType1
                                If reader.IdEm <> rw_SumType.EmployeeOrRecipientId Then
                                    rw_NewItem = False
                                    ' Exit For leaves only the breakout loop, and the outer loop
                                    ' goes on to the next candidate row.
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.Department
                                If reader.IdDp <> rw_SumType.DepartmentId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J1
                                ' Pay that is not split always matches the job placeholder id 1.
                                If rw_SumType.JobCodeId <> 1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J2
                                If rw_SumType.JobClassId <> 1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J3
                                If rw_SumType.JobCategoryId <> 1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If
                        End Select
                    End With
                Next 'rw_BreakSource

                ' The row already exists, so add to it
                If rw_NewItem = True Then
                    ' rw_SumType is a copy of the stored structure, but its SmItemAL points to the
                    ' same ArrayList as the stored row. The amounts AccumulateTotals writes back
                    ' therefore land in the row held in mrw_RowDataAL.
                    AccumulateTotals(rw_SumType, reader)
                    ' Rows are created only when no row matches, so the keys are unique and at
                    ' most one row can match.
                    Exit For
                End If
            Next

            ' Establish a new row
            If rw_NewItem = False Then
                rw_SumType = New RowDataType
                rw_SumType.IsTotal = False
                ' Five slots, indexes 0 to 4. Slots beyond the configured breakouts stay 0.
                rw_SumType.Position = New Integer(4) {}
                ' rw_BreakCount is the Position slot for each breakout, in configured order.
                rw_BreakCount = 0

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.Department
                                rw_SumType.DepartmentId = reader.IdDp
                                rw_SumType.DpTitle = JobRecord.GetTitle(reader.IdDp, Support.cEnum.JobType.Department)
                                ' The department's place in its list becomes the sort key for this
                                ' level, so rows sort in list order rather than by id.
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.DepartmentId, Support.cEnum.JobType.Department)

                            Case Support.cEnum.Breakout.EmployeeType1
                                rw_SumType.EmployeeOrRecipientId = reader.IdEm
                                ' The name is formatted with the company's name format. The list
                                ' position, not the name, is used for sorting.
                                rw_SumType.Name = Employee.GetFormattedName(reader.IdEm, AppState.Company.NameFormat)
                                rw_SumType.Position(rw_BreakCount) = Employee.GetListPosition(rw_SumType.EmployeeOrRecipientId)

                            Case Support.cEnum.Breakout.J1
                                ' The placeholder id 1 is what the match loop above compares
                                ' against for pay that is not split.
                                rw_SumType.JobCodeId = 1
                                rw_SumType.J1Title = "<No Job Code>"
                                ' -1 sorts ahead of any non-negative list position, so placeholder
                                ' rows come first at their level.
                                rw_SumType.Position(rw_BreakCount) = -1

                            Case Support.cEnum.Breakout.J2
                                rw_SumType.JobClassId = 1
                                rw_SumType.J2Title = "<No Job Class>"
                                rw_SumType.Position(rw_BreakCount) = -1

                            Case Support.cEnum.Breakout.J3
                                rw_SumType.JobCategoryId = 1
                                rw_SumType.J3Title = "<No Job Category>"
                                rw_SumType.Position(rw_BreakCount) = -1
                        End Select
                    End With

                    ' Incremented for every breakout, including any kind that sets nothing.
                    rw_BreakCount += 1
                Next 'rw_BreakSource

                ' A fresh item list per row, one entry per report item in layout order, with every
                ' amount starting at 0. The total and grand total passes depend on this order.
                rw_SumType.SmItemAL = New ArrayList()

                ' One entry per report item, copying the item's family, id and place, with Amount
                ' starting at 0.
                For Each rw_SmItem In _rpItems
                    rw_BreakSmType = New SmItemType()
                    rw_BreakSmType.IsInUse = False
                    rw_BreakSmType.Family = CInt(rw_SmItem.Family)
                    rw_BreakSmType.IdItem = rw_SmItem.IdItem
                    rw_BreakSmType.LinNumber = rw_SmItem.LinNumber
                    rw_BreakSmType.ColNumber = rw_SmItem.ColNumber
                    rw_SumType.SmItemAL.Add(rw_BreakSmType)
                Next 'rw_SmItem

                ' The new row is filled before it is added. AccumulateTotals changes entries of
                ' the row's SmItemAL list, which the stored copy also refers to.
                AccumulateTotals(rw_SumType, reader)
                ' The new row goes to the end of the list unsorted, and the overview function
                ' sorts the list once all checks are in.
                mrw_RowDataAL.Add(rw_SumType)
            End If
        End Sub

        ''' <summary>
        ''' Adds a check with exactly one job: all amounts go to that job's row without proration.
        ''' </summary>
        Private Overloads Sub ReportProcessingSubStep2(ByVal reader As PayCheck)
            Dim rw_NewItem As Boolean
            Dim rw_BreakCount As Integer
            Dim rw_BreakSource As clsRpBreakout
            ' Only JobEntries(0) is read; the caller sends only checks with exactly one entry.
            Dim goJobTimekeeping As PayrollJob = CType(reader.JobEntries(0), PayrollJob)
            Dim rw_SmItem As clsRpItem
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType

            ' A linear search over all rows for every check, so the cost grows with the number of
            ' rows times the number of checks.
            For Each rw_SumType In mrw_RowDataAL
                rw_NewItem = True

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.EmployeeType1
                                If reader.IdEm <> rw_SumType.EmployeeOrRecipientId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.Department
                                If reader.IdDp <> rw_SumType.DepartmentId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J1
                                ' The job's Dimension1Id, Dimension2Id and Dimension3Id are
                                ' matched against JobCodeId, JobClassId and JobCategoryId.
                                If rw_SumType.JobCodeId <> goJobTimekeeping.Dimension1Id Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J2
                                If rw_SumType.JobClassId <> goJobTimekeeping.Dimension2Id Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J3
                                If rw_SumType.JobCategoryId <> goJobTimekeeping.Dimension3Id Then
                                    rw_NewItem = False
                                    Exit For
                                End If
                        End Select
                    End With
                Next 'rw_BreakSource

                If rw_NewItem = True Then
                    ' A single-job check uses the unsplit AccumulateTotals overload, so every
                    ' amount of the check is added whole to this row.
                    AccumulateTotals(rw_SumType, reader)
                    Exit For
                End If
            Next

            ' Establish a new row
            If rw_NewItem = False Then
                ' The row is built as in ReportProcessingSubStep1, except that the job levels take
                ' the job's real ids.
                rw_SumType = New RowDataType
                rw_SumType.IsTotal = False
                rw_SumType.Position = New Integer(4) {}
                rw_BreakCount = 0

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.Department
                                rw_SumType.DepartmentId = reader.IdDp
                                rw_SumType.DpTitle = JobRecord.GetTitle(reader.IdDp, Support.cEnum.JobType.Department)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.DepartmentId, Support.cEnum.JobType.Department)

                            Case Support.cEnum.Breakout.EmployeeType1
                                rw_SumType.EmployeeOrRecipientId = reader.IdEm
                                rw_SumType.Name = Employee.GetFormattedName(reader.IdEm, AppState.Company.NameFormat)
                                rw_SumType.Position(rw_BreakCount) = Employee.GetListPosition(rw_SumType.EmployeeOrRecipientId)

                            Case Support.cEnum.Breakout.J1
                                rw_SumType.JobCodeId = goJobTimekeeping.Dimension1Id
                                ' The job titles and list positions come from JobRecord by the
                                ' job's ids, unlike the placeholder rows of
                                ' ReportProcessingSubStep1.
                                rw_SumType.J1Title = JobRecord.GetTitle(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)

                            Case Support.cEnum.Breakout.J2
                                rw_SumType.JobClassId = goJobTimekeeping.Dimension2Id
                                rw_SumType.J2Title = JobRecord.GetTitle(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)

                            Case Support.cEnum.Breakout.J3
                                rw_SumType.JobCategoryId = goJobTimekeeping.Dimension3Id
                                rw_SumType.J3Title = JobRecord.GetTitle(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                        End Select
                    End With

                    rw_BreakCount += 1
                Next 'rw_BreakSource

                rw_SumType.SmItemAL = New ArrayList()

                For Each rw_SmItem In _rpItems
                    rw_BreakSmType = New SmItemType()
                    rw_BreakSmType.IsInUse = False
                    rw_BreakSmType.Family = CInt(rw_SmItem.Family)
                    rw_BreakSmType.IdItem = rw_SmItem.IdItem
                    rw_BreakSmType.LinNumber = rw_SmItem.LinNumber
                    rw_BreakSmType.ColNumber = rw_SmItem.ColNumber
                    rw_SumType.SmItemAL.Add(rw_BreakSmType)
                Next 'rw_SmItem

                ' The check's amounts go to the new row before the row joins mrw_RowDataAL.
                AccumulateTotals(rw_SumType, reader)
                mrw_RowDataAL.Add(rw_SumType)
            End If
        End Sub

        ''' <summary>
        ''' Adds one check's amounts to each item of a row according to the item's family. Families
        ''' not listed leave the amount unchanged.
        ''' </summary>
        Private Overloads Sub AccumulateTotals(ByRef rowTotals As RowDataType, ByRef pay As PayCheck)
            Dim rw_ItemCt As Integer
            Dim rw_BreakSmType As SmItemType

            ' The loop walks the items by index, so each updated copy can be written back into its
            ' own slot.
            For rw_ItemCt = 0 To rowTotals.SmItemAL.Count - 1
                ' SmItemType is a structure, so this cast unboxes a copy. The amounts added below
                ' reach the row only because the copy is written back into the list at the end of
                ' each pass.
                rw_BreakSmType = CType(rowTotals.SmItemAL(rw_ItemCt), SmItemType)

                ' The family picks the source collection: income lines for 3 and 4, deduction
                ' items for 5 and 6, leave items for 7 and 8, and summaries for 1.
                Select Case rw_BreakSmType.Family
                    ' Family 3 takes the amount of the first income line whose id matches; later
                    ' matches are ignored.
                    Case 3
                        For Each rw_Pyi As PayrollIncome In pay.IncAL
                            If rw_Pyi.IdCoInc = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyi.Amount
                                Exit For
                            End If
                        Next

                    ' Family 4 matches income lines the same way as family 3 but adds Hours, so
                    ' the cell shows hours with two decimals.
                    Case 4
                        For Each rw_Pyi As PayrollIncome In pay.IncAL
                            If rw_Pyi.IdCoInc = rw_BreakSmType.IdItem Then
                                ' Only the first matching income line adds its hours, as with
                                ' family 3.
                                rw_BreakSmType.Amount += rw_Pyi.Hours
                                Exit For
                            End If
                        Next

                    ' Families 5 and 6 sum every matching deduction line, unlike the income
                    ' families, which stop at the first match.
                    Case 5, 6
                        ' Deductions match on IdHook, not on an income id.
                        For Each rw_Pyd As Deduction2 In pay.DeductionItems
                            If rw_Pyd.IdHook = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyd.Amount
                            End If
                        Next

                    ' Family 7 keeps only leave lines with UseEarn Yes for the matching policy,
                    ' and it sums all of them.
                    Case 7
                        For Each rw_Lva As LeavePolicy In pay.LeaveItems
                            ' Families 7 and 8 split leave by UseEarn: Yes for 7, No for 8.
                            If rw_Lva.IdCoLv = rw_BreakSmType.IdItem And rw_Lva.UseEarn = Support.cEnum.LvUseEarn.Yes Then
                                rw_BreakSmType.Amount += rw_Lva.Amount
                            End If
                        Next

                    Case 8
                        For Each rw_Lva As LeavePolicy In pay.LeaveItems
                            If rw_Lva.IdCoLv = rw_BreakSmType.IdItem And rw_Lva.UseEarn = Support.cEnum.LvUseEarn.No Then
                                rw_BreakSmType.Amount += rw_Lva.Amount
                            End If
                        Next

                    ' Family 1 holds built-in summary items chosen by IdItem.
                    Case 1
                        Select Case rw_BreakSmType.IdItem
                            ' IdItem 1 sums every income line on the check, with no filter.
                            Case 1
                                For Each rw_Pyi As PayrollIncome In pay.IncAL
                                    rw_BreakSmType.Amount += rw_Pyi.Amount
                                Next

                            Case 3
                                For Each rw_Pyi As PayrollIncome In pay.IncAL
                                    ' ReportCode is a bit set. Lines with bit 32 are left out
                                    ' here, and lines with bit 2 are left out of IdItem 2; a code
                                    ' of 34 has both bits and is left out of both.
                                    If (CInt(rw_Pyi.ReportCode) And 32) <> 32 Then
                                        rw_BreakSmType.Amount += rw_Pyi.Amount
                                    End If
                                Next

                            Case 2
                                For Each rw_Pyi As PayrollIncome In pay.IncAL
                                    ' A line with ReportCode 2 is left out of IdItem 2 but still
                                    ' counts toward IdItems 1 and 3.
                                    If (CInt(rw_Pyi.ReportCode) And 2) <> 2 Then
                                        rw_BreakSmType.Amount += rw_Pyi.Amount
                                    End If
                                Next

                            ' Hours are summed by calculation type, not by income id, so every
                            ' qualifying line adds.
                            Case 5
                                For Each rw_Pyi As PayrollIncome In pay.IncAL
                                    ' IdItem 5 counts Regular and FixedAccrual hours, 6 counts
                                    ' Overtime hours and 7 counts DoubleTime hours.
                                    If rw_Pyi.Calculation = Support.cEnum.IncCalculation.Regular Or rw_Pyi.Calculation = Support.cEnum.IncCalculation.FixedAccrual Then
                                        rw_BreakSmType.Amount += rw_Pyi.Hours
                                    End If
                                Next

                            Case 6
                                For Each rw_Pyi As PayrollIncome In pay.IncAL
                                    If rw_Pyi.Calculation = Support.cEnum.IncCalculation.Overtime Then
                                        rw_BreakSmType.Amount += rw_Pyi.Hours
                                    End If
                                Next

                            Case 7
                                For Each rw_Pyi As PayrollIncome In pay.IncAL
                                    If rw_Pyi.Calculation = Support.cEnum.IncCalculation.DoubleTime Then
                                        rw_BreakSmType.Amount += rw_Pyi.Hours
                                    End If
                                Next

                            ' IdItem 8 sums the deduction items of kind Tax, and 9 sums those of
                            ' kind Deduction.
                            Case 8
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Tax Then
                                        rw_BreakSmType.Amount += rw_Pyd.Amount
                                    End If
                                Next

                            Case 9
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Deduction Then
                                        rw_BreakSmType.Amount += rw_Pyd.Amount
                                    End If
                                Next

                            ' IdItem 10 sums every deduction item, whatever its kind or payer.
                            Case 10
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    rw_BreakSmType.Amount += rw_Pyd.Amount
                                Next

                            ' AndAlso evaluates the payer only for tax lines. IdItem 20 takes the
                            ' employee-paid taxes and 21 the employer-paid ones.
                            Case 20
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Tax AndAlso rw_Pyd.Payer = Support.cEnum.DedPayer.Employee Then
                                        rw_BreakSmType.Amount += rw_Pyd.Amount
                                    End If
                                Next

                            Case 21
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Tax AndAlso rw_Pyd.Payer = Support.cEnum.DedPayer.Employer Then
                                        rw_BreakSmType.Amount += rw_Pyd.Amount
                                    End If
                                Next

                            Case 4
                                ' Net pay is added whole, once per check.
                                rw_BreakSmType.Amount += pay.NetPay

                            Case 11
                                For Each rw_Pyv As LeavePolicy In pay.LeaveItems
                                    If rw_Pyv.UseEarn = Support.cEnum.LvUseEarn.Yes Then
                                        rw_BreakSmType.Amount += rw_Pyv.Amount
                                    End If
                                Next

                            ' IdItem 12 is the counterpart of 11: leave with UseEarn No, over
                            ' every policy.
                            Case 12
                                For Each rw_Pyv As LeavePolicy In pay.LeaveItems
                                    If rw_Pyv.UseEarn = Support.cEnum.LvUseEarn.No Then
                                        rw_BreakSmType.Amount += rw_Pyv.Amount
                                    End If
                                Next
                        End Select
                End Select

                ' Reload the data
                rowTotals.SmItemAL(rw_ItemCt) = rw_BreakSmType
            Next
        End Sub

#Region "Calculate odd payroll"

        '--------------------------------------------------------------------------------------
        ' These subs provide the accumulation of totals for pay that is spread 
        ' across several jobs, prorating deductions and leave by the job's share of the pay
        '--------------------------------------------------------------------------------------
        Private Overloads Sub ReportProcessingSubStep3(ByVal reader As PayCheck)
            ' Splits a check paid across several jobs. Each job's income goes to its own row, and
            ' check-level deductions, leave and net pay are scaled by that job's share.
            Dim rw_NewItem As Boolean
            Dim rw_BreakCount As Integer
            ' The total income of the check, used as the denominator of every job's share.
            Dim rw_TotalIncome As Decimal
            ' The index into the check's JobEntries. Each job is handled completely before the
            ' next one.
            Dim rw_JobCt As Integer
            Dim rw_BreakSource As clsRpBreakout
            Dim goJobTimekeeping As PayrollJob
            Dim rw_SmItem As clsRpItem
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType

            rw_TotalIncome = 0
            ' The denominator covers every income line on the check. It is computed once, so every
            ' job is measured against the same total.
            For Each rw_Pyi As PayrollIncome In reader.IncAL
                rw_TotalIncome += rw_Pyi.Amount
            Next

            ' Each job is matched or added on its own. Two jobs that agree on every configured
            ' breakout fall into the same row, and both accumulate there.
            For rw_JobCt = 0 To reader.JobEntries.Count - 1
                ' Each entry is cast to PayrollJob. The same check-level lines then feed every
                ' job's row, each scaled by that job's share.
                goJobTimekeeping = CType(reader.JobEntries(rw_JobCt), PayrollJob)

                ' The row search is repeated for every job, so a row created for an earlier job of
                ' this check can be matched by a later one.
                For Each rw_SumType In mrw_RowDataAL
                    rw_NewItem = True

                    For Each rw_BreakSource In _rpBreakouts
                        With rw_BreakSource
                            Select Case .Breakout
                                Case Support.cEnum.Breakout.EmployeeType1
                                    If reader.IdEm <> rw_SumType.EmployeeOrRecipientId Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.Department
                                    If reader.IdDp <> rw_SumType.DepartmentId Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J1
                                    If rw_SumType.JobCodeId <> goJobTimekeeping.Dimension1Id Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J2
                                    If rw_SumType.JobClassId <> goJobTimekeeping.Dimension2Id Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J3
                                    If rw_SumType.JobCategoryId <> goJobTimekeeping.Dimension3Id Then
                                        rw_NewItem = False
                                        Exit For
                                    End If
                            End Select
                        End With
                    Next 'rw_BreakSource

                    If rw_NewItem = True Then
                        ' The prorating overload gets the check total and this job, and it
                        ' computes the job's share itself.
                        AccumulateTotals(rw_SumType, reader, rw_TotalIncome, goJobTimekeeping)
                        Exit For
                    End If
                Next

                ' Establish a new row
                If rw_NewItem = False Then
                    ' A new row for this job takes the check's employee and department and the
                    ' job's own dimension ids.
                    rw_SumType = New RowDataType
                    rw_SumType.IsTotal = False
                    rw_SumType.Position = New Integer(4) {}
                    rw_BreakCount = 0

                    For Each rw_BreakSource In _rpBreakouts
                        With rw_BreakSource
                            Select Case .Breakout
                                Case Support.cEnum.Breakout.Department
                                    rw_SumType.DepartmentId = reader.IdDp
                                    rw_SumType.DpTitle = JobRecord.GetTitle(reader.IdDp, Support.cEnum.JobType.Department)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.DepartmentId, Support.cEnum.JobType.Department)

                                Case Support.cEnum.Breakout.EmployeeType1
                                    rw_SumType.EmployeeOrRecipientId = reader.IdEm
                                    rw_SumType.Name = Employee.GetFormattedName(reader.IdEm, AppState.Company.NameFormat)
                                    rw_SumType.Position(rw_BreakCount) = Employee.GetListPosition(rw_SumType.EmployeeOrRecipientId)

                                Case Support.cEnum.Breakout.J1
                                    rw_SumType.JobCodeId = goJobTimekeeping.Dimension1Id
                                    rw_SumType.J1Title = JobRecord.GetTitle(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)

                                Case Support.cEnum.Breakout.J2
                                    rw_SumType.JobClassId = goJobTimekeeping.Dimension2Id
                                    rw_SumType.J2Title = JobRecord.GetTitle(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)

                                Case Support.cEnum.Breakout.J3
                                    rw_SumType.JobCategoryId = goJobTimekeeping.Dimension3Id
                                    rw_SumType.J3Title = JobRecord.GetTitle(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                            End Select
                        End With

                        rw_BreakCount += 1
                    Next 'rw_BreakSource

                    rw_SumType.SmItemAL = New ArrayList()

                    For Each rw_SmItem In _rpItems
                        rw_BreakSmType = New SmItemType()
                        rw_BreakSmType.IsInUse = False
                        rw_BreakSmType.Family = CInt(rw_SmItem.Family)
                        rw_BreakSmType.IdItem = rw_SmItem.IdItem
                        rw_BreakSmType.LinNumber = rw_SmItem.LinNumber
                        rw_BreakSmType.ColNumber = rw_SmItem.ColNumber
                        rw_SumType.SmItemAL.Add(rw_BreakSmType)
                    Next 'rw_SmItem

                    AccumulateTotals(rw_SumType, reader, rw_TotalIncome, goJobTimekeeping)
                    ' The row is added inside the job loop, so the search for the next job already
                    ' sees it.
                    mrw_RowDataAL.Add(rw_SumType)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Adds one job's part of a check to a row. The job's own lines are added as they stand,
        ''' while the check-level deductions, leave and net pay are scaled by the job's share and
        ''' rounded.
        ''' </summary>
        Private Overloads Sub AccumulateTotals(ByRef rowTotals As RowDataType, ByRef pay As PayCheck, ByVal totalIncome As Decimal, ByVal Jc As PayrollJob)
            Dim rw_ItemCt As Integer
            Dim PayrollFactor As Decimal
            Dim rw_JobIncome As Decimal
            Dim rw_BreakSmType As SmItemType

            ' The job's own income lines give the numerator of its share.
            rw_JobIncome = 0
            For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                rw_JobIncome += rw_Pji.Amount
            Next

            ' The job's share of the pay
            If totalIncome = 0 Then
                ' A check with no income gets a factor of 0, so every scaled amount adds 0, and
                ' the Decimal division, which would throw on a zero divisor, is skipped.
                PayrollFactor = 0
            Else
                ' Worked example: job lines totalling 300.00 on a check whose income lines total
                ' 1200.00 give a factor of 0.25, so an 80.00 deduction adds 20.00 to this job's
                ' row.
                PayrollFactor = rw_JobIncome / totalIncome
            End If

            ' As in the other overload, each item is unboxed, updated and written back into its
            ' slot.
            For rw_ItemCt = 0 To rowTotals.SmItemAL.Count - 1
                rw_BreakSmType = CType(rowTotals.SmItemAL(rw_ItemCt), SmItemType)

                Select Case rw_BreakSmType.Family
                    Case 3
                        ' Income amounts and hours come from this job's own lines, not from the
                        ' check, so they are not scaled by the factor.
                        For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                            If rw_Pji.IdCoInc = rw_BreakSmType.IdItem Then
                                ' The job line amount is added in full, and only its first match
                                ' counts.
                                rw_BreakSmType.Amount += rw_Pji.Amount
                                Exit For
                            End If
                        Next

                    Case 4
                        For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                            If rw_Pji.IdCoInc = rw_BreakSmType.IdItem Then
                                ' The job's hours for the matching income id are added unscaled.
                                rw_BreakSmType.Amount += rw_Pji.Hours
                                Exit For
                            End If
                        Next

                    Case 5, 6
                        For Each rw_Pyd As Deduction2 In pay.DeductionItems
                            If rw_Pyd.IdHook = rw_BreakSmType.IdItem Then
                                ' Each share is rounded per job and per line, so the job shares
                                ' need not add back to the check amount. Three equal jobs
                                ' splitting 10.00 get 3.33 each, 9.99 in all.
                                rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyd.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                            End If
                        Next

                    Case 7
                        For Each rw_Lva As LeavePolicy In pay.LeaveItems
                            If rw_Lva.IdCoLv = rw_BreakSmType.IdItem And rw_Lva.UseEarn = Support.cEnum.LvUseEarn.Yes Then
                                rw_BreakSmType.Amount += Support.cGen.Round(rw_Lva.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                            End If
                        Next

                    Case 8
                        For Each rw_Lva As LeavePolicy In pay.LeaveItems
                            If rw_Lva.IdCoLv = rw_BreakSmType.IdItem And rw_Lva.UseEarn = Support.cEnum.LvUseEarn.No Then
                                rw_BreakSmType.Amount += Support.cGen.Round(rw_Lva.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                            End If
                        Next

                    Case 1
                        Select Case rw_BreakSmType.IdItem
                            ' On this path IdItem 1 sums this job's own income lines, not the
                            ' whole check's.
                            Case 1
                                For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                                    rw_BreakSmType.Amount += rw_Pji.Amount
                                Next

                            Case 3
                                For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                                    ' The same ReportCode bit tests as on the unsplit path,
                                    ' applied to the job's lines.
                                    If (CInt(rw_Pji.ReportCode) And 32) <> 32 Then
                                        rw_BreakSmType.Amount += rw_Pji.Amount
                                    End If
                                Next

                            Case 2
                                For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                                    If (CInt(rw_Pji.ReportCode) And 2) <> 2 Then
                                        rw_BreakSmType.Amount += rw_Pji.Amount
                                    End If
                                Next

                            Case 5
                                For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                                    If rw_Pji.Calculation = Support.cEnum.IncCalculation.Regular Or rw_Pji.Calculation = Support.cEnum.IncCalculation.FixedAccrual Then
                                        rw_BreakSmType.Amount += rw_Pji.Hours
                                    End If
                                Next

                            Case 6
                                For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                                    If rw_Pji.Calculation = Support.cEnum.IncCalculation.Overtime Then
                                        rw_BreakSmType.Amount += rw_Pji.Hours
                                    End If
                                Next

                            Case 7
                                For Each rw_Pji As PayrollJobIncrement In Jc.JbIncAL
                                    If rw_Pji.Calculation = Support.cEnum.IncCalculation.DoubleTime Then
                                        rw_BreakSmType.Amount += rw_Pji.Hours
                                    End If
                                Next

                            Case 8
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Tax Then
                                        ' Taxes are check-level lines, so each one is scaled by
                                        ' the job's share and rounded.
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyd.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            Case 9
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Deduction Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyd.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            ' IdItem 10 scales and rounds every deduction item one line at a time.
                            Case 10
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyd.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                Next

                            Case 20
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Tax AndAlso rw_Pyd.Payer = Support.cEnum.DedPayer.Employee Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyd.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            Case 21
                                For Each rw_Pyd As Deduction2 In pay.DeductionItems
                                    If rw_Pyd.TaxDed = Support.cEnum.TaxDeductionKind.Tax AndAlso rw_Pyd.Payer = Support.cEnum.DedPayer.Employer Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyd.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            Case 4
                                ' Net pay is scaled by the job's share and rounded, like the
                                ' deductions.
                                rw_BreakSmType.Amount += Support.cGen.Round(pay.NetPay * PayrollFactor, Support.cEnum.Round.Normal)

                            ' Leave totals for IdItems 11 and 12 are scaled per line like the
                            ' deductions.
                            Case 11
                                For Each rw_Pyv As LeavePolicy In pay.LeaveItems
                                    If rw_Pyv.UseEarn = Support.cEnum.LvUseEarn.Yes Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyv.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            Case 12
                                For Each rw_Pyv As LeavePolicy In pay.LeaveItems
                                    If rw_Pyv.UseEarn = Support.cEnum.LvUseEarn.No Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyv.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next
                        End Select
                End Select

                ' Reload the data
                rowTotals.SmItemAL(rw_ItemCt) = rw_BreakSmType
            Next
        End Sub

#End Region

        '--------------------------------------------------------------------------------
        ' JobCodeOverview()
        ' Purpose which gathers the 1099 recipient overview data and returns as an array list.
        '--------------------------------------------------------------------------------
        Private Function JobCodeOverview() As ArrayList
            ' Builds the rows for every identifier not routed to DepartmentOverview. It reads
            ' posted payments from aPa, groups them by recipient, and sorts and totals them as
            ' DepartmentOverview does.
            Dim rw_CurrentValue As Integer
            ' The same shared index as in DepartmentOverview, walking SmItemAL by position.
            Dim rw_Total As Integer
            Dim adtPay As OleDbDataAdapter
            ' Assigned in both branches and returned once at the end.
            Dim rw_Result As ArrayList
            Dim ctPay As Integer
            Dim rw_JobsFlag As Boolean
            Dim rw_TotalData() As Decimal = New Decimal(36) {}
            Dim rw_BreakoutType As Support.cEnum.Breakout
            Dim breakoutKeyIdBegin As Integer
            Dim rw_BreakSource As clsRpBreakout
            ' Each payment is loaded into a PayRecord. Its Jobs, Components and Taxes feed the
            ' processing subs.
            Dim goEmployee As PayRecord
            Dim rw_DataRow As DataRow
            Dim dtPay As DataTable
            Dim rw_LocalStartingTotalAL As ArrayList
            Dim rw_SumType As RowDataType

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Clear the ArrayList of previous results
            mrw_RowDataAL = New ArrayList()

            ' With no breakouts, the same single empty total row is returned as in
            ' DepartmentOverview, and the progress bar is not started.
            If _rpBreakouts.Count = 0 Then
                rw_SumType = New RowDataType
                rw_SumType.IsTotal = True
                mrw_RowDataAL.Add(rw_SumType)
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                rw_Result = mrw_RowDataAL
            Else
                ' Only the first breakout decides the total groups here as well.
                rw_BreakoutType = CType(_rpBreakouts(0), clsRpBreakout).Breakout

                ' Payments are split by job only when some breakout is a job dimension.
                rw_JobsFlag = False
                For Each rw_BreakSource In _rpBreakouts
                    Select Case rw_BreakSource.Breakout
                        Case Support.cEnum.Breakout.J1, Support.cEnum.Breakout.J2, Support.cEnum.Breakout.J3
                            rw_JobsFlag = True
                            Exit For
                    End Select
                Next

                ' The same shared session command as the payroll path, here pointed at the
                ' payments.
                Dim cmPay As OleDbCommand = AppState.Session.Co.Cmd
                ' Positional placeholders again: start date before end date.
                cmPay.CommandText = "SELECT Id FROM aPa WHERE aPa.Status = 1 AND PayDate BETWEEN ? AND ? "
                ' The old parameters are cleared, then the two positional date values are added in
                ' order.
                cmPay.Parameters.Clear()
                cmPay.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
                cmPay.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2

                adtPay = New OleDbDataAdapter
                ' Fill runs the configured select command and loads one row per matching payment
                ' id.
                adtPay.SelectCommand = AppState.Session.Co.Cmd
                dtPay = New DataTable
                ' The parameters are cleared once the rows are in dtPay.
                adtPay.Fill(dtPay)
                cmPay.Parameters.Clear()

                ' The bar counts payments, and each loop pass below moves it forward by one.
                AppState.MainForm.ProgressStart("Generating Report", dtPay.Rows.Count)

                ctPay = 0

                For Each rw_DataRow In dtPay.Rows

                    ctPay = ctPay + 1
                    AppState.MainForm.ProgressUpdate(ctPay, "")

                    ' Each payment is loaded by the Id column of its query row.
                    goEmployee = New PayRecord(CInt(rw_DataRow("Id")), False)

                    ' The same dispatch as the payroll path, driven by the count of Jobs.
                    If rw_JobsFlag Then 'Need to break up the payments by Job?
                        ' Payments not paid by job go through the unsplit path even when a job
                        ' breakout is configured.
                        If goEmployee.PayByJob Then ' Yes, then break out by job
                            ' LoadJobs must run before Jobs.Count is read for the dispatch below.
                            goEmployee.LoadJobs(False)
                            If goEmployee.Jobs.Count > 1 Then
                                p10JobcodeSubLoopProcessProcessSub3(goEmployee)
                            ElseIf goEmployee.Jobs.Count = 0 Then
                                ReportProcessingSubp10Step1(goEmployee)
                            Else
                                ReportProcessingSubp10Single(goEmployee)
                            End If
                        Else
                            ' Not paid by Job
                            ReportProcessingSubp10Step1(goEmployee)
                        End If
                    Else
                        ReportProcessingSubp10Step1(goEmployee)
                    End If

                Next

                ' The rows are sorted by the Position slots before any total row is added, as in
                ' the payroll path.
                mrw_RowDataAL.Sort()

                ' Grand totals by column
                If mrw_Include_Subtotal Then
                    ' Every slot is cleared first, so a grand total from an earlier build does not
                    ' carry over.
                    For rw_Total = 0 To mrw_Col_Total.Length - 1
                        mrw_Col_Total(rw_Total) = 0
                    Next

                    For Each rw_SumType In mrw_RowDataAL
                        For rw_Total = 0 To rw_SumType.SmItemAL.Count - 1
                            ' The data rows are summed by item position. The total rows are not
                            ' yet in the list.
                            mrw_Col_Total(rw_Total) += CType(rw_SumType.SmItemAL(rw_Total), SmItemType).Amount
                        Next
                    Next
                End If

                ' Here the 1099 supplemental reports are the ones without a closing total.
                If Not mrw_First_Time And Not mrw_Include_Total Then
                    If Not (Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverview1099Supplemental) And _
                        Not (Identifier2 = Support.cEnum.RpIdentifier.prDepartmentOverview1099Supp10) Then

                        ' A single total at the end
                        For Each rw_SumType In mrw_RowDataAL
                            For rw_Total = 0 To rw_SumType.SmItemAL.Count - 1
                                ' The accumulators start at zero from their declaration, so each
                                ' data row is counted once.
                                rw_TotalData(rw_Total) += CType(rw_SumType.SmItemAL(rw_Total), SmItemType).Amount
                            Next
                        Next 'rw_SumType

                        ' The closing total follows the last data row and is written inside that
                        ' row's Breakout.
                        mrw_RowDataAL.Add(LoadTotals(rw_TotalData))
                    End If
                Else
                    ' A subtotal each time the first breakout changes
                    rw_LocalStartingTotalAL = New ArrayList()
                    ' As in the payroll pass, 0 means no group has started yet.
                    breakoutKeyIdBegin = 0

                    For Each rw_SumType In mrw_RowDataAL

                        Select Case rw_BreakoutType
                            Case Support.cEnum.Breakout.Department
                                rw_CurrentValue = rw_SumType.DepartmentId
                            ' This pass keys recipients through EmployeeType2.
                            Case Support.cEnum.Breakout.EmployeeType2
                                rw_CurrentValue = rw_SumType.EmployeeOrRecipientId
                            Case Support.cEnum.Breakout.J1
                                rw_CurrentValue = rw_SumType.JobCodeId
                            Case Support.cEnum.Breakout.J2
                                rw_CurrentValue = rw_SumType.JobClassId
                            Case Support.cEnum.Breakout.J3
                                rw_CurrentValue = rw_SumType.JobCategoryId
                        End Select

                        ' A new key closes the previous group. Because of the sort, each key
                        ' appears in one contiguous run.
                        If rw_CurrentValue <> breakoutKeyIdBegin Then
                            ' The first group has nothing before it, so no total is added ahead of
                            ' its rows.
                            If breakoutKeyIdBegin <> 0 Then
                                rw_LocalStartingTotalAL.Add(LoadTotals(rw_TotalData))
                            End If
                            ' Set the TotalCells to 0
                            Array.Clear(rw_TotalData, 0, 36)
                            breakoutKeyIdBegin = rw_CurrentValue
                        End If

                        ' Data rows are copied in sorted order into the list with totals.
                        rw_LocalStartingTotalAL.Add(rw_SumType)

                        For rw_Total = 0 To rw_SumType.SmItemAL.Count - 1
                            rw_TotalData(rw_Total) += CType(rw_SumType.SmItemAL(rw_Total), SmItemType).Amount
                        Next
                    Next 'rw_SumType

                    ' The last group gets its total after the loop.
                    rw_LocalStartingTotalAL.Add(LoadTotals(rw_TotalData))
                    ' From here on, mrw_RowDataAL holds the data and total rows in print order.
                    mrw_RowDataAL = rw_LocalStartingTotalAL
                End If

                ' Ends the progress bar of the payment loop.
                AppState.MainForm.ProgressEnd()
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                rw_Result = mrw_RowDataAL
            End If

            ' Every path through the function assigns rw_Result before this point.
            Return rw_Result
        End Function

        ''' <summary>
        ''' Adds a payment that is not split by job, keyed by recipient IdRc. Job breakouts go to
        ''' the placeholder row with id 1.
        ''' </summary>
        Private Overloads Sub ReportProcessingSubp10Step1(ByVal reader As PayRecord)
            ' True after the search means a matching row was found and updated. False means a new
            ' row is built below.
            Dim rw_NewItem As Boolean
            Dim rw_BreakCount As Integer
            Dim rw_BreakSource As clsRpBreakout
            Dim rw_SmItem As clsRpItem
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType

            ' A linear search over the rows for each payment, as on the payroll side. On an empty
            ' list the loop does not run and a new row is built.
            For Each rw_SumType In mrw_RowDataAL
                rw_NewItem = True

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.EmployeeType2
                                ' Payments are keyed by the recipient id IdRc, which is stored in
                                ' the shared EmployeeOrRecipientId field.
                                If reader.IdRc <> rw_SumType.EmployeeOrRecipientId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            ' The department key is compared the same way as for payroll checks.
                            Case Support.cEnum.Breakout.Department
                                If reader.IdDp <> rw_SumType.DepartmentId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            ' Unsplit payments match the job placeholder id 1 on every job
                            ' breakout.
                            Case Support.cEnum.Breakout.J1
                                If rw_SumType.JobCodeId <> 1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J2
                                If rw_SumType.JobClassId <> 1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J3
                                If rw_SumType.JobCategoryId <> 1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If
                        End Select
                    End With
                Next 'rw_BreakSource

                If rw_NewItem = True Then
                    ' This uses the unsplit PayRecord overload, so every component and tax is
                    ' added whole.
                    AccumulateTotals(rw_SumType, reader)
                    Exit For
                End If
            Next

            ' Establish a new row
            If rw_NewItem = False Then
                ' Five Position slots, filled in breakout order, with unused slots left at 0.
                rw_SumType = New RowDataType
                rw_SumType.IsTotal = False
                rw_SumType.Position = New Integer(4) {}
                rw_BreakCount = 0

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.Department
                                rw_SumType.DepartmentId = reader.IdDp
                                rw_SumType.DpTitle = JobRecord.GetTitle(reader.IdDp, Support.cEnum.JobType.Department)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.DepartmentId, Support.cEnum.JobType.Department)

                            Case Support.cEnum.Breakout.EmployeeType2
                                ' The recipient breakout stores IdRc in the field that employee
                                ' rows use for their employee id.
                                rw_SumType.EmployeeOrRecipientId = reader.IdRc
                                ' Recipient names and list positions come from Recipient,
                                ' formatted with the company's name format.
                                rw_SumType.Name = Recipient.GetFormattedName(reader.IdRc, AppState.Company.NameFormat)
                                rw_SumType.Position(rw_BreakCount) = Recipient.GetListPosition(rw_SumType.EmployeeOrRecipientId)

                            Case Support.cEnum.Breakout.J1
                                ' The placeholder id 1 and the position -1 put unsplit rows first
                                ' at their job level.
                                rw_SumType.JobCodeId = 1
                                rw_SumType.J1Title = "<No Job Code>"
                                rw_SumType.Position(rw_BreakCount) = -1

                            Case Support.cEnum.Breakout.J2
                                rw_SumType.JobClassId = 1
                                rw_SumType.J2Title = "<No Job Class>"
                                rw_SumType.Position(rw_BreakCount) = -1

                            Case Support.cEnum.Breakout.J3
                                rw_SumType.JobCategoryId = 1
                                rw_SumType.J3Title = "<No Job Category>"
                                rw_SumType.Position(rw_BreakCount) = -1
                        End Select
                    End With

                    rw_BreakCount += 1
                Next 'rw_BreakSource

                ' One item entry per report item, in layout order, each starting at 0.
                rw_SumType.SmItemAL = New ArrayList()

                For Each rw_SmItem In _rpItems
                    rw_BreakSmType = New SmItemType()
                    rw_BreakSmType.IsInUse = False
                    rw_BreakSmType.Family = CInt(rw_SmItem.Family)
                    rw_BreakSmType.IdItem = rw_SmItem.IdItem
                    rw_BreakSmType.LinNumber = rw_SmItem.LinNumber
                    rw_BreakSmType.ColNumber = rw_SmItem.ColNumber
                    rw_SumType.SmItemAL.Add(rw_BreakSmType)
                Next 'rw_SmItem

                ' The new row is filled before it is added. The amounts land in the SmItemAL list
                ' that the stored copy shares.
                AccumulateTotals(rw_SumType, reader)
                ' The row is appended unsorted, and JobCodeOverview sorts the list after the loop.
                mrw_RowDataAL.Add(rw_SumType)
            End If
        End Sub

        ''' <summary>
        ''' Adds a payment with exactly one job to that job's row, creating the row if needed, with
        ''' every amount added whole.
        ''' </summary>
        Private Overloads Sub ReportProcessingSubp10Single(ByVal reader As PayRecord)
            Dim rw_NewItem As Boolean
            Dim rw_BreakCount As Integer
            Dim rw_BreakSource As clsRpBreakout
            ' Only Jobs(0) is read; the caller sends only payments with exactly one job.
            Dim goJobtimesheet As PayJob = CType(reader.Jobs(0), PayJob)
            Dim rw_SmItem As clsRpItem
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType

            ' The same row search as ReportProcessingSubp10Step1, except that the job breakouts
            ' compare against the single job.
            For Each rw_SumType In mrw_RowDataAL
                rw_NewItem = True

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.EmployeeType2
                                If reader.IdRc <> rw_SumType.EmployeeOrRecipientId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.Department
                                If reader.IdDp <> rw_SumType.DepartmentId Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J1
                                ' The job's IdJ1, IdJ2 and IdJ3 are matched against JobCodeId,
                                ' JobClassId and JobCategoryId.
                                If rw_SumType.JobCodeId <> goJobtimesheet.IdJ1 Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J2
                                If rw_SumType.JobClassId <> goJobtimesheet.IdJ2 Then
                                    rw_NewItem = False
                                    Exit For
                                End If

                            Case Support.cEnum.Breakout.J3
                                If rw_SumType.JobCategoryId <> goJobtimesheet.IdJ3 Then
                                    rw_NewItem = False
                                    Exit For
                                End If
                        End Select
                    End With
                Next 'rw_BreakSource

                If rw_NewItem = True Then
                    ' A one-job payment uses the unsplit overload, so nothing is prorated.
                    AccumulateTotals(rw_SumType, reader)
                    Exit For
                End If
            Next

            ' Establish a new row
            If rw_NewItem = False Then
                ' A new row takes the payment's recipient and department and the job's ids.
                rw_SumType = New RowDataType
                rw_SumType.IsTotal = False
                rw_SumType.Position = New Integer(4) {}
                rw_BreakCount = 0

                For Each rw_BreakSource In _rpBreakouts
                    With rw_BreakSource
                        Select Case .Breakout
                            Case Support.cEnum.Breakout.Department
                                rw_SumType.DepartmentId = reader.IdDp
                                rw_SumType.DpTitle = JobRecord.GetTitle(reader.IdDp, Support.cEnum.JobType.Department)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.DepartmentId, Support.cEnum.JobType.Department)

                            Case Support.cEnum.Breakout.EmployeeType2
                                rw_SumType.EmployeeOrRecipientId = reader.IdRc
                                ' The name and sort position come from the Recipient lookups by
                                ' IdRc.
                                rw_SumType.Name = Recipient.GetFormattedName(reader.IdRc, AppState.Company.NameFormat)
                                rw_SumType.Position(rw_BreakCount) = Recipient.GetListPosition(rw_SumType.EmployeeOrRecipientId)

                            Case Support.cEnum.Breakout.J1
                                ' The job titles and list positions are looked up in JobRecord by
                                ' the job's own ids.
                                rw_SumType.JobCodeId = goJobtimesheet.IdJ1
                                rw_SumType.J1Title = JobRecord.GetTitle(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)

                            Case Support.cEnum.Breakout.J2
                                rw_SumType.JobClassId = goJobtimesheet.IdJ2
                                rw_SumType.J2Title = JobRecord.GetTitle(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)

                            Case Support.cEnum.Breakout.J3
                                rw_SumType.JobCategoryId = goJobtimesheet.IdJ3
                                rw_SumType.J3Title = JobRecord.GetTitle(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                                rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                        End Select
                    End With

                    rw_BreakCount += 1
                Next 'rw_BreakSource

                rw_SumType.SmItemAL = New ArrayList()

                For Each rw_SmItem In _rpItems
                    rw_BreakSmType = New SmItemType()
                    rw_BreakSmType.IsInUse = False
                    rw_BreakSmType.Family = CInt(rw_SmItem.Family)
                    rw_BreakSmType.IdItem = rw_SmItem.IdItem
                    rw_BreakSmType.LinNumber = rw_SmItem.LinNumber
                    rw_BreakSmType.ColNumber = rw_SmItem.ColNumber
                    rw_SumType.SmItemAL.Add(rw_BreakSmType)
                Next 'rw_SmItem

                ' Filled from the whole payment and then added at the end of the list.
                AccumulateTotals(rw_SumType, reader)
                mrw_RowDataAL.Add(rw_SumType)
            End If
        End Sub

        ''' <summary>
        ''' Adds one payment's amounts to each item of a row using the 1099 families 50 to 54 and
        ''' the family 1 summary items.
        ''' </summary>
        Private Overloads Sub AccumulateTotals(ByRef rowTotals As RowDataType, ByRef pay As PayRecord)
            Dim rw_ItemCt As Integer
            Dim rw_BreakSmType As SmItemType

            ' Each item is unboxed, updated and written back into the same slot, as in the payroll
            ' overloads.
            For rw_ItemCt = 0 To rowTotals.SmItemAL.Count - 1
                rw_BreakSmType = CType(rowTotals.SmItemAL(rw_ItemCt), SmItemType)

                Select Case rw_BreakSmType.Family
                    ' Family 50 takes the first matching component only; family 51 takes hours the
                    ' same way.
                    Case 50
                        ' Components match on IdCoCmp against the item id.
                        For Each rw_Pyc As PayrollItem In pay.Components
                            If rw_Pyc.IdCoCmp = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyc.Amount
                                Exit For
                            End If
                        Next

                    ' Family 51 adds hours from the first component with a matching id.
                    Case 51
                        For Each rw_Pyc As PayrollItem In pay.Components
                            If rw_Pyc.IdCoCmp = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyc.Hours
                                Exit For
                            End If
                        Next

                    ' Family 54 sums both components and taxes whose Box equals IdItem, and every
                    ' match counts.
                    Case 54
                        ' Box is converted with CInt before the compare, so a component and a tax
                        ' line in the same box both add to one cell.
                        For Each rw_Pyc As PayrollItem In pay.Components
                            If CInt(rw_Pyc.Box) = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyc.Amount
                            End If
                        Next

                        ' The tax lines of the same box follow the components into the same total.
                        For Each rw_Pyt As TaxLine2 In pay.Taxes
                            If CInt(rw_Pyt.Box) = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyt.Amount
                            End If
                        Next

                    ' Families 52 and 53 sum the tax lines whose IdHook matches.
                    Case 52, 53
                        ' IdHook is compared with the item id, and every matching tax line adds.
                        For Each rw_Pyt As TaxLine2 In pay.Taxes
                            If rw_Pyt.IdHook = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pyt.Amount
                            End If
                        Next

                    Case 1
                        Select Case rw_BreakSmType.IdItem
                            ' IdItem 15 sums all components. IdItems 16 to 19 do the same only
                            ' when the payment's form type is Misc, Nec, Interest or Dividend
                            ' respectively.
                            Case 15
                                ' IdItem 15 sums every component of the payment, whatever its form
                                ' type.
                                For Each rw_Pyc As PayrollItem In pay.Components
                                    rw_BreakSmType.Amount += rw_Pyc.Amount
                                Next

                            ' Each of IdItems 16 to 19 adds nothing for payments of another form
                            ' type.
                            Case 16
                                If pay.FormType = Support.cEnum.Form1099Type.Misc Then
                                    For Each rw_Pyc As PayrollItem In pay.Components
                                        rw_BreakSmType.Amount += rw_Pyc.Amount
                                    Next
                                End If

                            Case 17
                                If pay.FormType = Support.cEnum.Form1099Type.Nec Then
                                    For Each rw_Pyc As PayrollItem In pay.Components
                                        rw_BreakSmType.Amount += rw_Pyc.Amount
                                    Next
                                End If

                            Case 18
                                If pay.FormType = Support.cEnum.Form1099Type.Interest Then
                                    For Each rw_Pyc As PayrollItem In pay.Components
                                        rw_BreakSmType.Amount += rw_Pyc.Amount
                                    Next
                                End If

                            Case 19
                                If pay.FormType = Support.cEnum.Form1099Type.Dividend Then
                                    For Each rw_Pyc As PayrollItem In pay.Components
                                        rw_BreakSmType.Amount += rw_Pyc.Amount
                                    Next
                                End If

                            Case 5
                                For Each rw_Pyc As PayrollItem In pay.Components
                                    ' Only Regular hours count here; FixedAccrual is not included
                                    ' as it is on the payroll side.
                                    If rw_Pyc.Calculation = Support.cEnum.CmpCalculation.Regular Then
                                        rw_BreakSmType.Amount += rw_Pyc.Hours
                                    End If
                                Next

                            Case 6
                                For Each rw_Pyc As PayrollItem In pay.Components
                                    If rw_Pyc.Calculation = Support.cEnum.CmpCalculation.Overtime Then
                                        rw_BreakSmType.Amount += rw_Pyc.Hours
                                    End If
                                Next

                            Case 7
                                For Each rw_Pyc As PayrollItem In pay.Components
                                    If rw_Pyc.Calculation = Support.cEnum.CmpCalculation.DoubleTime Then
                                        rw_BreakSmType.Amount += rw_Pyc.Hours
                                    End If
                                Next

                            ' On the 1099 side, both taxes and deductions come from pay.Taxes and
                            ' are told apart by TaxDed.
                            Case 8
                                For Each rw_Pyt As TaxLine2 In pay.Taxes
                                    If rw_Pyt.TaxDed = Support.cEnum.TaxDeductionKind.Tax Then
                                        rw_BreakSmType.Amount += rw_Pyt.Amount
                                    End If
                                Next

                            Case 9
                                For Each rw_Pyt As TaxLine2 In pay.Taxes
                                    If rw_Pyt.TaxDed = Support.cEnum.TaxDeductionKind.Deduction Then
                                        rw_BreakSmType.Amount += rw_Pyt.Amount
                                    End If
                                Next

                            ' IdItem 10 sums every line in pay.Taxes, whatever its kind.
                            Case 10
                                For Each rw_Pyt As TaxLine2 In pay.Taxes
                                    rw_BreakSmType.Amount += rw_Pyt.Amount
                                Next

                            Case 4
                                ' Net pay is added once per payment.
                                rw_BreakSmType.Amount += pay.NetPay
                        End Select
                End Select

                ' Reload the data
                rowTotals.SmItemAL(rw_ItemCt) = rw_BreakSmType
            Next
        End Sub

#Region "Calculate odd payroll"

        '--------------------------------------------------------------------------------------
        ' These subs provide the accumulation of totals for payments that are spread 
        ' across several jobs, prorating taxes by the job's share of the payment
        '--------------------------------------------------------------------------------------
        Private Overloads Sub p10JobcodeSubLoopProcessProcessSub3(ByVal reader As PayRecord)
            ' Splits a payment across several jobs. Job components go to each job's row unscaled,
            ' while taxes and net pay are scaled by the job's share.
            Dim rw_NewItem As Boolean
            Dim rw_BreakCount As Integer
            ' The sum of all components of the payment, used as the denominator of every job's
            ' share.
            Dim rw_TotalPay As Decimal
            Dim rw_JobCt As Integer
            Dim rw_BreakSource As clsRpBreakout
            Dim goJobTimekeeping As PayJob
            Dim rw_SmItem As clsRpItem
            Dim rw_SumType As RowDataType
            Dim rw_BreakSmType As SmItemType

            ' The denominator covers every component of the payment and is computed once for all
            ' jobs.
            rw_TotalPay = 0
            ' Every component counts toward the total, including components that no job's lines
            ' cover.
            For Each rw_Pyc As PayrollItem In reader.Components
                rw_TotalPay += rw_Pyc.Amount
            Next

            ' The jobs are processed in list order, each matched or added on its own.
            For rw_JobCt = 0 To reader.Jobs.Count - 1
                ' Each entry is cast to PayJob. Its IdJ fields key the job breakouts.
                goJobTimekeeping = CType(reader.Jobs(rw_JobCt), PayJob)

                ' The search runs again for each job, so two jobs with the same keys end up in one
                ' row.
                For Each rw_SumType In mrw_RowDataAL
                    rw_NewItem = True

                    For Each rw_BreakSource In _rpBreakouts
                        With rw_BreakSource
                            Select Case .Breakout
                                Case Support.cEnum.Breakout.EmployeeType2
                                    If reader.IdRc <> rw_SumType.EmployeeOrRecipientId Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.Department
                                    If reader.IdDp <> rw_SumType.DepartmentId Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J1
                                    If rw_SumType.JobCodeId <> goJobTimekeeping.IdJ1 Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J2
                                    If rw_SumType.JobClassId <> goJobTimekeeping.IdJ2 Then
                                        rw_NewItem = False
                                        Exit For
                                    End If

                                Case Support.cEnum.Breakout.J3
                                    If rw_SumType.JobCategoryId <> goJobTimekeeping.IdJ3 Then
                                        rw_NewItem = False
                                        Exit For
                                    End If
                            End Select
                        End With
                    Next 'rw_BreakSource

                    If rw_NewItem = True Then
                        ' This overload scales the payment-level taxes and net pay by the job's
                        ' share.
                        AccumulateTotals(rw_SumType, reader, rw_TotalPay, goJobTimekeeping)
                        Exit For
                    End If
                Next

                ' Establish a new row
                If rw_NewItem = False Then
                    ' The new row takes the payment's recipient and department and this job's ids.
                    rw_SumType = New RowDataType
                    rw_SumType.IsTotal = False
                    rw_SumType.Position = New Integer(4) {}
                    rw_BreakCount = 0

                    For Each rw_BreakSource In _rpBreakouts
                        With rw_BreakSource
                            Select Case .Breakout
                                Case Support.cEnum.Breakout.Department
                                    rw_SumType.DepartmentId = reader.IdDp
                                    rw_SumType.DpTitle = JobRecord.GetTitle(reader.IdDp, Support.cEnum.JobType.Department)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.DepartmentId, Support.cEnum.JobType.Department)

                                Case Support.cEnum.Breakout.EmployeeType2
                                    rw_SumType.EmployeeOrRecipientId = reader.IdRc
                                    ' The recipient name is formatted with the company's name
                                    ' format, as in the other 1099 subs.
                                    rw_SumType.Name = Recipient.GetFormattedName(reader.IdRc, AppState.Company.NameFormat)
                                    rw_SumType.Position(rw_BreakCount) = Recipient.GetListPosition(rw_SumType.EmployeeOrRecipientId)

                                Case Support.cEnum.Breakout.J1
                                    rw_SumType.JobCodeId = goJobTimekeeping.IdJ1
                                    rw_SumType.J1Title = JobRecord.GetTitle(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCodeId, Support.cEnum.JobType.JobCode)

                                Case Support.cEnum.Breakout.J2
                                    rw_SumType.JobClassId = goJobTimekeeping.IdJ2
                                    rw_SumType.J2Title = JobRecord.GetTitle(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobClassId, Support.cEnum.JobType.JobClass)

                                Case Support.cEnum.Breakout.J3
                                    rw_SumType.JobCategoryId = goJobTimekeeping.IdJ3
                                    rw_SumType.J3Title = JobRecord.GetTitle(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                                    rw_SumType.Position(rw_BreakCount) = JobRecord.GetListPosition(rw_SumType.JobCategoryId, Support.cEnum.JobType.JobCategory)
                            End Select
                        End With

                        rw_BreakCount += 1
                    Next 'rw_BreakSource

                    rw_SumType.SmItemAL = New ArrayList()

                    For Each rw_SmItem In _rpItems
                        rw_BreakSmType = New SmItemType()
                        rw_BreakSmType.IsInUse = False
                        rw_BreakSmType.Family = CInt(rw_SmItem.Family)
                        rw_BreakSmType.IdItem = rw_SmItem.IdItem
                        rw_BreakSmType.LinNumber = rw_SmItem.LinNumber
                        rw_BreakSmType.ColNumber = rw_SmItem.ColNumber
                        rw_SumType.SmItemAL.Add(rw_BreakSmType)
                    Next 'rw_SmItem

                    ' The amounts are added before the row joins the list.
                    AccumulateTotals(rw_SumType, reader, rw_TotalPay, goJobTimekeeping)
                    ' A later job of the same payment can match this row in its own search.
                    mrw_RowDataAL.Add(rw_SumType)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Adds one job's part of a 1099 payment to a row. The job's components are added as they
        ''' stand, while taxes and net pay are scaled by the job's share of all components and
        ''' rounded.
        ''' </summary>
        Private Overloads Sub AccumulateTotals(ByRef rowTotals As RowDataType, ByRef pay As PayRecord, ByVal totalPay As Decimal, ByVal Jc As PayJob)
            Dim rw_ItemCt As Integer
            Dim PayrollFactor As Decimal
            Dim rw_JobPay As Decimal
            Dim rw_BreakSmType As SmItemType

            ' The job's own components give the numerator of its share.
            rw_JobPay = 0
            For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                rw_JobPay += rw_Pjc.Amount
            Next

            ' The job's share of the payment
            If totalPay = 0 Then
                ' A payment whose components total 0 gets a factor of 0, which avoids dividing a
                ' Decimal by zero.
                PayrollFactor = 0
            Else
                ' Example: job components of 250.00 out of 1000.00 give 0.25, so a 40.00 tax adds
                ' 10.00.
                PayrollFactor = rw_JobPay / totalPay
            End If

            ' Each item is unboxed, updated and written back into its slot.
            For rw_ItemCt = 0 To rowTotals.SmItemAL.Count - 1
                rw_BreakSmType = CType(rowTotals.SmItemAL(rw_ItemCt), SmItemType)

                Select Case rw_BreakSmType.Family
                    Case 50
                        ' Component amounts come from the job's lines, so they are not scaled, and
                        ' only the first match counts.
                        For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                            If rw_Pjc.IdCoCmp = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pjc.Amount
                                Exit For
                            End If
                        Next

                    Case 54
                        For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                            ' For the same box, component amounts come unscaled from the job
                            ' lines, while taxes are scaled by the share.
                            If CInt(rw_Pjc.Box) = rw_BreakSmType.IdItem Then
                                ' Every job component in the matching box adds in full.
                                rw_BreakSmType.Amount += rw_Pjc.Amount
                            End If
                        Next

                        ' The tax lines in the same box are scaled by the share and rounded one
                        ' line at a time.
                        For Each rw_Pyt As TaxLine2 In pay.Taxes
                            If CInt(rw_Pyt.Box) = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyt.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                            End If
                        Next

                    ' Family 51 takes hours from the job's first matching component.
                    Case 51
                        For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                            If rw_Pjc.IdCoCmp = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += rw_Pjc.Hours
                                Exit For
                            End If
                        Next

                    ' Taxes matched on IdHook are scaled by the share and rounded per line.
                    Case 52, 53
                        For Each rw_Pyt As TaxLine2 In pay.Taxes
                            If rw_Pyt.IdHook = rw_BreakSmType.IdItem Then
                                rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyt.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                            End If
                        Next

                    Case 1
                        Select Case rw_BreakSmType.IdItem
                            ' IdItem 15 sums only this job's components.
                            Case 15
                                For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                    rw_BreakSmType.Amount += rw_Pjc.Amount
                                Next

                            Case 16
                                ' The form type test reads the payment, while the amounts come
                                ' from the job's components.
                                If pay.FormType = Support.cEnum.Form1099Type.Misc Then
                                    For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                        rw_BreakSmType.Amount += rw_Pjc.Amount
                                    Next
                                End If

                            Case 17
                                If pay.FormType = Support.cEnum.Form1099Type.Nec Then
                                    For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                        rw_BreakSmType.Amount += rw_Pjc.Amount
                                    Next
                                End If

                            Case 18
                                If pay.FormType = Support.cEnum.Form1099Type.Interest Then
                                    For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                        rw_BreakSmType.Amount += rw_Pjc.Amount
                                    Next
                                End If

                            Case 19
                                If pay.FormType = Support.cEnum.Form1099Type.Dividend Then
                                    For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                        rw_BreakSmType.Amount += rw_Pjc.Amount
                                    Next
                                End If

                            ' The hour summaries sum the job's own components by calculation type,
                            ' unscaled.
                            Case 5
                                For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                    If rw_Pjc.Calculation = Support.cEnum.CmpCalculation.Regular Then
                                        rw_BreakSmType.Amount += rw_Pjc.Hours
                                    End If
                                Next

                            Case 6
                                For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                    If rw_Pjc.Calculation = Support.cEnum.CmpCalculation.Overtime Then
                                        rw_BreakSmType.Amount += rw_Pjc.Hours
                                    End If
                                Next

                            Case 7
                                For Each rw_Pjc As PayJobComponent In Jc.JbCmpAL
                                    If rw_Pjc.Calculation = Support.cEnum.CmpCalculation.DoubleTime Then
                                        rw_BreakSmType.Amount += rw_Pjc.Hours
                                    End If
                                Next

                            ' Taxes are payment-level lines, so each is scaled by the share and
                            ' rounded.
                            Case 8
                                For Each rw_Pyt As TaxLine2 In pay.Taxes
                                    If rw_Pyt.TaxDed = Support.cEnum.TaxDeductionKind.Tax Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyt.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            Case 9
                                For Each rw_Pyt As TaxLine2 In pay.Taxes
                                    If rw_Pyt.TaxDed = Support.cEnum.TaxDeductionKind.Deduction Then
                                        rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyt.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                    End If
                                Next

                            ' IdItem 10 scales every tax line, whatever its kind.
                            Case 10
                                For Each rw_Pyt As TaxLine2 In pay.Taxes
                                    rw_BreakSmType.Amount += Support.cGen.Round(rw_Pyt.Amount * PayrollFactor, Support.cEnum.Round.Normal)
                                Next

                            Case 4
                                ' Net pay is scaled by the job's share and rounded once per job.
                                rw_BreakSmType.Amount += Support.cGen.Round(pay.NetPay * PayrollFactor, Support.cEnum.Round.Normal)
                        End Select
                End Select

                ' Reload the data
                rowTotals.SmItemAL(rw_ItemCt) = rw_BreakSmType
            Next
        End Sub

#End Region

        '--------------------------------------------------------------------------------
        ' WriteReportFile()
        ' Writes the report results to a delimited text file
        '--------------------------------------------------------------------------------
        Friend Sub WriteReportFile() Handles bf_File.ClickCreateFile
            ' Writes out the already built document: the column and line counts are read back from
            ' it, so BuildReportXml2 must have run first.
            Dim ColCounter As Integer
            ' False until the first field of a line is written. Each later field on that line gets
            ' a separator first.
            Dim FirstItem As Boolean
            ' MaxItems starts False, so the first Breakout never repeats parent titles.
            Dim MaxItems As Boolean
            ' ColMax and RowMax come from the built document and bound every cell scan below.
            Dim ColMax As Integer
            Dim RowMax As Integer
            Dim RowCounter As Integer
            Dim rw_BreakSource_local As clsRpBreakout
            ' Supplies the file path and the quote, delimiter, heading and totals options for this
            ' identifier.
            Dim rw_File As cRpFile
            Dim oPuts As StreamWriter
            Dim Temp() As String
            Dim txtLn As String = ""
            Dim tab As String
            Dim fld As String
            Dim xmlItem As XmlNode
            Dim xmlSection As XmlNode

            ' The file options are built from Identifier2, so each report keeps its own export
            ' settings.
            rw_File = New cRpFile(Identifier2)

            ' With quoting on, every field written below is wrapped in double quote characters.
            If rw_File.OptionQuotes Then
                fld = CStr(ControlChars.Quote)
            Else
                fld = ""
            End If

            ' Maps the delimiter setting to the separator text written between fields.
            Select Case rw_File.Delimiter
                Case Support.cEnum.RpDelimiter.Tab
                    tab = CStr(ControlChars.Tab)
                Case Support.cEnum.RpDelimiter.Comma
                    tab = ","
                Case Support.cEnum.RpDelimiter.Semicolon
                    tab = ";"
                Case Support.cEnum.RpDelimiter.Space
                    tab = " "
                Case Else
                    ' Any other delimiter setting writes no separator between fields.
                    tab = ""
            End Select

            ' Both values are read from the built document, not from the settings, so the file
            ' matches what was built.
            ColMax = CInt(Document.SelectSingleNode("//ColumnsPerPage").InnerText)
            RowMax = CInt(Document.SelectSingleNode("//LinesPerRow").InnerText)
            ' Seven slots hold the latest title per level, 0 to 5. They are reused to repeat
            ' parent titles on later lines.
            ReDim Temp(6)
            ' Exceptions from creating or writing the file are caught below and reported in a
            ' message box.
            Try
                ' A StreamWriter created from a path creates the file, or overwrites it if it
                ' exists, and writes UTF-8.
                oPuts = New StreamWriter(rw_File.FileSpec)

                ' The heading line lists the breakout names first, then the heading items.
                If rw_File.OptionHeading Then
                    ' The heading line starts with no separator before its first field.
                    FirstItem = False

                    ' One heading field per configured breakout, in breakout order, ahead of the
                    ' item headings.
                    For Each rw_BreakSource_local In _rpBreakouts
                        Select Case rw_BreakSource_local.Breakout
                            Case Support.cEnum.Breakout.EmployeeType1
                                txtLn = "Employee"
                            Case Support.cEnum.Breakout.EmployeeType2
                                txtLn = "Recipient"
                            Case Support.cEnum.Breakout.Department
                                txtLn = "Department"
                            Case Support.cEnum.Breakout.J1
                                txtLn = "Job Code"
                            Case Support.cEnum.Breakout.J2
                                txtLn = "Job Class"
                            Case Support.cEnum.Breakout.J3
                                txtLn = "Job Category"
                        End Select
                        ' Writes the separator before every field except the first on the line.
                        If FirstItem Then
                            oPuts.Write(tab)
                        Else
                            FirstItem = True
                        End If
                        oPuts.Write(fld)
                        oPuts.Write(txtLn)
                        oPuts.Write(fld)
                    Next 'rw_BreakSource_local

                    For ColCounter = 0 To ColMax - 1
                        For RowCounter = 0 To RowMax - 1
                            ' Cells without a heading item are skipped rather than written empty.
                            xmlItem = Document.SelectSingleNode("//Heading/Item[@Line=" & CStr(RowCounter) & " and @Column=" & CStr(ColCounter) & "]")
                            ' The XPath compares the Line and Column attributes as numbers.
                            If Not xmlItem Is Nothing Then
                                If FirstItem Then
                                    oPuts.Write(tab)
                                Else
                                    FirstItem = True
                                End If
                                oPuts.Write(fld)
                                oPuts.Write(xmlItem.InnerText)
                                oPuts.Write(fld)
                            End If
                        Next
                    Next
                    ' Ends the heading line, so the data lines start on a new one.
                    oPuts.WriteLine("")
                End If

                ' Grand totals sit directly under Page, not inside a Breakout, so they never reach
                ' the file.
                For Each xmlSection In Document.SelectNodes("//Page/Breakout")
                    ' Each Breakout starts with no field written yet.
                    FirstItem = False
                    ' The "Data" placeholder level matches no case and writes no title.
                    Select Case xmlSection.Attributes("Level").Value
                        ' A top-level title is always written and stored in Temp(0), so deeper
                        ' lines can repeat it.
                        Case "0"
                            ' Trim removes the indent spaces added by BuildReportXml2.
                            Temp(0) = xmlSection.SelectSingleNode("Title").InnerText.Trim()
                            oPuts.Write(fld)
                            oPuts.Write(Temp(0))
                            oPuts.Write(fld)
                        Case "1"
                            Temp(1) = xmlSection.SelectSingleNode("Title").InnerText.Trim()
                            ' MaxItems tells whether the previous Breakout ended a line with its
                            ' items. If so, this is a new line, and the parent titles are repeated
                            ' from Temp so each line stands alone. For example, after "Dept A" /
                            ' "Employee B" with items, the next employee at level 1 writes "Dept
                            ' A", a tab, then its own title.
                            If MaxItems Then
                                oPuts.Write(fld)
                                oPuts.Write(Temp(0))
                                oPuts.Write(fld)
                                oPuts.Write(tab)
                            End If
                            oPuts.Write(fld)
                            oPuts.Write(Temp(1))
                            oPuts.Write(fld)
                        ' A level 2 title is stored in Temp(2), and its parents come from Temp(0)
                        ' and Temp(1).
                        Case "2"
                            Temp(2) = xmlSection.SelectSingleNode("Title").InnerText.Trim()
                            If MaxItems Then
                                ' For level 2, the titles of levels 0 and 1 are repeated, each
                                ' followed by a separator.
                                For ctItem As Integer = 0 To 1
                                    oPuts.Write(fld)
                                    oPuts.Write(Temp(ctItem))
                                    oPuts.Write(fld)
                                    oPuts.Write(tab)
                                Next
                            End If
                            oPuts.Write(fld)
                            oPuts.Write(Temp(2))
                            oPuts.Write(fld)
                        Case "3"
                            Temp(3) = xmlSection.SelectSingleNode("Title").InnerText.Trim()
                            If MaxItems Then
                                For ctItem As Integer = 0 To 2
                                    oPuts.Write(fld)
                                    oPuts.Write(Temp(ctItem))
                                    oPuts.Write(fld)
                                    oPuts.Write(tab)
                                Next
                            End If
                            oPuts.Write(fld)
                            oPuts.Write(Temp(3))
                            oPuts.Write(fld)
                        Case "4"
                            Temp(4) = xmlSection.SelectSingleNode("Title").InnerText.Trim()
                            If MaxItems Then
                                For ctItem As Integer = 0 To 3
                                    oPuts.Write(fld)
                                    oPuts.Write(Temp(ctItem))
                                    oPuts.Write(fld)
                                    oPuts.Write(tab)
                                Next
                            End If
                            oPuts.Write(fld)
                            oPuts.Write(Temp(4))
                            oPuts.Write(fld)
                        ' Level 5 is the deepest case. Deeper levels are not written.
                        Case "5"
                            Temp(5) = xmlSection.SelectSingleNode("Title").InnerText.Trim()
                            If MaxItems Then
                                For ctItem As Integer = 0 To 4
                                    oPuts.Write(fld)
                                    oPuts.Write(Temp(ctItem))
                                    oPuts.Write(fld)
                                    oPuts.Write(tab)
                                Next
                            End If
                            oPuts.Write(fld)
                            oPuts.Write(Temp(5))
                            oPuts.Write(fld)
                    End Select
                    ' More than two children means items besides Type and Title, so this Breakout
                    ' is a data row and ends the line. Otherwise a tab follows, and the next
                    ' deeper title continues the same line.
                    If xmlSection.ChildNodes.Count > 2 Then
                        ' A data row ends the line, so the next Breakout starts a fresh line and
                        ' repeats its parent titles.
                        MaxItems = True
                        ' Each value is preceded by a separator, since the titles already start
                        ' the line.
                        For ColCounter = 0 To ColMax - 1
                            For RowCounter = 0 To RowMax - 1
                                xmlItem = xmlSection.SelectSingleNode("Item[@Line=" & CStr(RowCounter) & " and @Column=" & CStr(ColCounter) & "]")
                                If Not xmlItem Is Nothing Then
                                    oPuts.Write(tab)
                                    oPuts.Write(fld)
                                    oPuts.Write(xmlItem.InnerText.Trim())
                                    oPuts.Write(fld)
                                End If
                            Next
                        Next
                        ' Ends the data line after its last cell.
                        oPuts.WriteLine("")

                    Else
                        ' A title-only Breakout does not end the line. The next deeper title
                        ' continues on it after a separator.
                        MaxItems = False
                        oPuts.Write(tab)
                    End If

                    ' Totals are searched only within this Breakout, where BuildReportXml2 put
                    ' them after the items.
                    If rw_File.OptionTotals Then
                        FirstItem = False
                        If Not xmlSection.SelectSingleNode("Subtotals[@Line=0 and @Column=0]") Is Nothing Then
                            oPuts.Write(fld)
                            oPuts.Write("Subtotals")
                            oPuts.Write(fld)
                            oPuts.Write(tab)
                            ' Subtotal cells are scanned in the same column-then-line order as the
                            ' heading and the data cells.
                            For ColCounter = 0 To ColMax - 1
                                For RowCounter = 0 To RowMax - 1
                                    ' Within a totals line the first value has no leading
                                    ' separator, since the label is already followed by one.
                                    xmlItem = xmlSection.SelectSingleNode("Subtotals[@Line=" & CStr(RowCounter) & " and @Column=" & CStr(ColCounter) & "]")
                                    If Not xmlItem Is Nothing Then
                                        ' The label is already followed by a separator, so the
                                        ' first value has none before it.
                                        If FirstItem Then
                                            oPuts.Write(tab)
                                        Else
                                            FirstItem = True
                                        End If
                                        oPuts.Write(fld)
                                        oPuts.Write(xmlItem.InnerText)
                                        oPuts.Write(fld)
                                    End If
                                Next
                            Next
                            oPuts.WriteLine("")
                        End If
                    End If

                    ' The Totals block is written after any Subtotals block from the same
                    ' Breakout.
                    If rw_File.OptionTotals Then
                        FirstItem = False
                        If Not xmlSection.SelectSingleNode("Totals[@Line=0 and @Column=0]") Is Nothing Then
                            oPuts.Write(fld)
                            oPuts.Write("Totals")
                            oPuts.Write(fld)
                            oPuts.Write(tab)
                            For ColCounter = 0 To ColMax - 1
                                For RowCounter = 0 To RowMax - 1
                                    xmlItem = xmlSection.SelectSingleNode("Totals[@Line=" & CStr(RowCounter) & " and @Column=" & CStr(ColCounter) & "]")
                                    If Not xmlItem Is Nothing Then
                                        If FirstItem Then
                                            oPuts.Write(tab)
                                        Else
                                            FirstItem = True
                                        End If
                                        oPuts.Write(fld)
                                        oPuts.Write(xmlItem.InnerText)
                                        oPuts.Write(fld)
                                    End If
                                Next
                            Next
                            oPuts.WriteLine("")
                        End If
                    End If

                Next

                ' Close flushes the writer and releases the file before the message appears.
                oPuts.Close()

                ' Shown only after every line has been written and the file closed.
                MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As DirectoryNotFoundException
                ' A missing folder in the file path ends the export with this message.
                MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As UnauthorizedAccessException
                MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As Exception
                ' Any other error shows its full text, including the stack trace.
                MessageBox.Show(ex.ToString())
            End Try
        End Sub

    End Class

End Namespace
