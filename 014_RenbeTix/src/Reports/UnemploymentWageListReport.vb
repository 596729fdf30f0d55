' Builds an unemployment insurance wage list for one company identifier and can export it as a
' delimited text file. It first loads each employee who has a closed pay in the period carrying
' the unemployment deduction, then fills in that employee's wage totals. The sorted rows are
' rendered into the inherited XML report document. Run and RunWithSettings set dates, call
' LoadEmployees2 and then BuildXmlReport, and only then display, print or save. Setup and Refresh
' rebuild from the list already held. The XML document is the shared state: BuildXmlReport writes
' a Heading of column flags and Page/Row elements, and ExportToFile reads them back, so
' BuildXmlReport must run first.
Imports System.Xml
Imports RenbeTix

Namespace Reports

    Friend Class UnemploymentWageListReport
        Inherits WageListReportBase

        ''' <summary>
        ''' Declared WithEvents so that ExportToFile receives this form's ClickCreateFile event.
        ''' DoFile replaces it with a new form on each click.
        ''' </summary>
        Protected WithEvents bf_File As RenbeTix.frmRxToFile
        ''' <summary>
        ''' Holds the rows loaded by LoadEmployees2, which BuildXmlReport reads and sorts in place.
        ''' It stays Nothing until it is loaded or assigned through RpDataList.
        ''' </summary>
        Private mRpDataList As List(Of RpDataType)

        ''' <summary>
        ''' The constructor and AppendTitle both append this text to the company identifier, so a
        ''' title built without an instance matches the report's own title.
        ''' </summary>
        Private Shared mcTitleSuffix As String = " Unemployment Insurance Wage List"
        ''' <summary>
        ''' This permission decides CanChangeLayout. That flag chooses between prompting for dates
        ''' and reloading data, or only resetting the report.
        ''' </summary>
        Private Shared mcPermission As RenbeTix.Support.cEnum.UserPermission = Support.cEnum.UserPermission.RpTX_StateWageList
        Private Shared mcModuleName As String = "RpTX_StateWageList"

        ''' <summary>
        ''' Holds one output line per employee. Because this is a structure, reading an element from
        ''' the list yields a copy, which is why LoadEmployees2 writes each updated copy back. The
        ''' identity fields come from the query; the wage, hours and weeks fields are filled
        ''' afterwards from ComputeWageTotals.
        ''' </summary>
        Friend Structure RpDataType
            Public IdEm As Integer
            Public FirstName As String
            Public MiddleName As String
            Public LastName As String
            Public SSAN As String
            Public ListPosition As Integer
            Public TotalWages As [Decimal]
            Public ExcessWages As [Decimal]
            Public SubjectWages As [Decimal]
            Public ExcessSubjectWages As [Decimal]
            Public TaxableWages As [Decimal]
            Public ExemptWages As [Decimal]
            Public Hours As Decimal
            Public Weeks As Decimal
        End Structure

        ''' <summary>
        ''' Lets the rows be supplied or inspected from outside. BuildXmlReport sorts this same list
        ''' object in place, so callers holding it see the new order.
        ''' </summary>
        Friend Property RpDataList() As List(Of RpDataType)
            Get
                Return mRpDataList
            End Get
            Set(ByVal value As List(Of RpDataType))
                mRpDataList = value
            End Set
        End Property

        ''' <summary>
        ''' nCoId serves two purposes. It becomes State2, the key for every setting lookup and for
        ''' the setup form, and it prefixes the title, so a value X gives the title X followed by
        ''' the suffix text.
        ''' </summary>
        Friend Sub New(ByVal nCoId As String)

            'Call the parent's constructor

            MyBase.New()

            ' *** Report setup variables ***

            MyBase.Identifier2 = Support.cEnum.RpIdentifier.RpTX_StateWageList   ' Report identifier number
            MyBase.ReportTitle = nCoId & mcTitleSuffix                            ' Report full name
            MyBase.State2 = nCoId                                                 ' Report company identifier
            MyBase.HelpTopic = mcModuleName                                       ' Module name (text)
            ' Layout permission is read once here; Run and RunWithSettings later branch on the
            ' stored value.
            MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(mcPermission)
            ' Dates are limited to a calendar quarter or a custom range, and default to the
            ' calendar quarter.
            MyBase.AllowableDates2 = Support.cEnum.RpAllowableDates.DTPeriods.CalendarQuarterAndCustom
            MyBase.DefaultDates2 = Support.cEnum.RpDefaultDates.DDPeriods.CalendarQuarter

            MyBase.IsFiltered = True
            MyBase.HasData2 = True
            Call MyBase.ApplyPrinterSettings(False, False, "**", 0)

        End Sub

        ''' <summary>
        ''' Gives the same title text as the constructor, without creating a report.
        ''' </summary>
        Friend Shared Function AppendTitle(ByVal nCoId As String) As String
            Return nCoId & mcTitleSuffix
        End Function

        ''' <summary>
        ''' Checks the same permission the constructor uses for CanChangeLayout, so a caller can
        ''' test it before building the report.
        ''' </summary>
        Friend Shared Function HasPermission() As Boolean
            Return AppState.Session.Permissions.Checked(mcPermission)
        End Function

        Friend Shared Function GetReportName() As String
            Return mcModuleName
        End Function

#Region " Display form event handlers "

        ' ******************************************************************************************************************************
        ' Choose setup options
        ' ******************************************************************************************************************************

        Friend Sub ShowSetup()
            ' Opens setup for this report's State2 but does not rebuild. Changed settings take
            ' effect on the next BuildXmlReport.
            Dim bfSetup As New WageListSetupForm(State2)
            bfSetup.ShowDialog()
            bfSetup.Dispose()
        End Sub

        ''' <summary>
        ''' Runs when the display window raises ClickSetup.
        ''' </summary>
        Private Sub DoSetup() Handles bf_Display.ClickSetup
            Dim bfSetup As New WageListSetupForm(State2)

            ' Only an OK result rebuilds. The rebuild uses the rows already in RpDataList with no
            ' new query, so new column, sort, name and spacing settings apply to the same
            ' employees and dates.
            If bfSetup.ShowDialog() = DialogResult.OK Then
                BuildXmlReport()

                ShowDisplayWindow(False)
            End If
            bfSetup.Dispose()
        End Sub

        ' ******************************************************************************************************************************
        ' Display this report on screen
        ' ******************************************************************************************************************************

        Public Sub Run()
            ' Without layout permission the report is reset and shown, with no date prompt and no
            ' fresh query.
            If CanChangeLayout = False Then
                ResetReport()

                ShowDisplayWindow(True)
            Else
                ' Dates must be chosen before LoadEmployees2, because its query filters on
                ' DateStart2 and DateEnd2. The load must in turn come before BuildXmlReport, which
                ' reads RpDataList.
                If PromptDates(State2) = DialogResult.OK Then
                    LoadEmployees2()
                    BuildXmlReport()

                    ShowDisplayWindow(True)
                Else
                    ' Cancelling the date prompt pops the session form stack instead of showing a
                    ' report.
                    AppState.Session.FormStack.Pop()
                End If
            End If
        End Sub

        ' ******************************************************************************************************************************
        ' Print this report
        ' ******************************************************************************************************************************

        Public Sub RunWithSettings(ByVal DateBegin As Date, ByVal DateClose As Date, ByVal PrinterName As String, ByVal PrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal PrintToFile As Boolean)
            ' This is the non-interactive counterpart of Run: the caller supplies dates and
            ' printer, and the same load-then-build order is followed. Without layout permission
            ' only ResetReport runs, and the document it leaves is what gets saved or printed.
            If CanChangeLayout = False Then
                ResetReport()
            Else
                SetDatesAndPrinter(DateBegin, DateClose, PrinterName, PrinterSettings)
                LoadEmployees2()
                BuildXmlReport()
            End If
            ' PrintToFile chooses SaveReport over PrintReport; both work on the document prepared
            ' above.
            If PrintToFile Then
                SaveReport()
            Else
                PrintReport()
            End If

        End Sub

#End Region
#Region " Process file "

        ''' <summary>
        ''' Rebuilds from the current RpDataList without querying again, then shows the display
        ''' window.
        ''' </summary>
        Friend Sub Refresh()
            BuildXmlReport()
            ShowDisplayWindow(True)
        End Sub

        ' ******************************************************************************************************************************
        ' Process the file into the report database (using the parent's methods)
        ' ******************************************************************************************************************************

        ' Load all necessary data into the temporary database

        Friend Sub LoadEmployees2()
            ' The query joins employees to their pays and to each pay's deduction lines. It keeps
            ' only pays whose Status equals the Closed enum value and whose PayDate falls inside
            ' the inclusive BETWEEN range. DISTINCT keeps one row per employee even when several
            ' qualifying pays carry the deduction.
            Dim rdRd As OleDb.OleDbDataReader
            Dim bfRpData As RpDataType
            ' Holds the company deduction id found for the unemployment anchor under State2. It
            ' filters the query and is also passed to ComputeWageTotals, so both passes count the
            ' same deduction.
            Dim bfDedDefId As Integer
            Dim bfTmpData As WageListDataType

            'Get the deduction definition id for Unemployment Insurance

            bfDedDefId = RenbeTix.Deduction.FindIdByAnchor(Support.cEnum.DedAnchor.Unemployment, State2)

            ' Declare the sql command

            AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aEm.Id, LastName, FirstName, MiddleName, SSAN, aEm.ListPosition " & _
                                                "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " & _
                                                     "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                                "WHERE aPy.Status = " & Support.cEnum.PayStatus.Closed & " " & _
                                                  "AND aPy.PayDate BETWEEN ? AND ? " & _
                                                  "AND aPyDed.IdCoDed = ?"
            ' The command object belongs to the session, so leftover parameters are cleared first.
            ' OleDb binds the ? markers by position, so these three Adds must stay in the order
            ' start date, end date, deduction id; the parameter names are only labels.
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = DateStart2
            AppState.Session.Co.Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = DateEnd2
            AppState.Session.Co.Cmd.Parameters.Add("@IdCoDed", OleDb.OleDbType.Integer).Value = bfDedDefId

            'Load the employee information

            rdRd = AppState.Session.Co.Cmd.ExecuteReader

            ' Create a data table
            RpDataList = New List(Of RpDataType)

            ' Load the data

            Do While rdRd.Read

                ' A new structure for each record means the wage fields start at zero until the
                ' second pass fills them.
                bfRpData = New RpDataType
                ' These columns are assigned without DBNull checks, so each selected employee must
                ' have values for the names, SSAN and list position.
                bfRpData.IdEm = rdRd("Id")
                bfRpData.FirstName = rdRd("FirstName")
                bfRpData.MiddleName = rdRd("MiddleName")
                bfRpData.LastName = rdRd("LastName")
                bfRpData.SSAN = rdRd("SSAN")
                bfRpData.ListPosition = rdRd("ListPosition")
                RpDataList.Add(bfRpData)
            Loop

            ' The reader is closed and the parameters cleared before the totals pass, so the
            ' shared command no longer carries this query's state.
            rdRd.Close()
            AppState.Session.Co.Cmd.Parameters.Clear()

            ' In this second pass each row is copied out, given its totals for the same deduction
            ' and period, and stored back at the same index. Item returns a copy of the structure,
            ' so without the store-back the list would keep zero amounts.
            For I = 0 To RpDataList.Count - 1
                bfRpData = RpDataList.Item(I)
                ' The flag and the four numeric arguments after the employee id are passed as
                ' False and zeros. The returned structure supplies every amount copied below.
                bfTmpData = ComputeWageTotals(bfDedDefId, bfRpData.IdEm, False, 0, 0, 0, 0)
                bfRpData.TotalWages = bfTmpData.TotalWages
                bfRpData.ExcessWages = bfTmpData.ExcessWages
                bfRpData.SubjectWages = bfTmpData.SubjectWages
                bfRpData.TaxableWages = bfTmpData.TaxableWages
                bfRpData.ExemptWages = bfTmpData.ExemptWages
                bfRpData.ExcessSubjectWages = bfTmpData.ExcessSubjectWages
                bfRpData.Weeks = bfTmpData.Weeks
                bfRpData.Hours = bfTmpData.Hours
                RpDataList.Item(I) = bfRpData
            Next

        End Sub
#Region "Sort Comparer"
        ''' <summary>
        ''' Orders rows for List.Sort by one of four keys, chosen by the string given to the
        ''' constructor.
        ''' </summary>
        Private Class RpDataComparer
            Implements IComparer(Of RpDataType)
            Private mcCompareName As String
            Friend Sub New(ByVal nCompare As String)
                mcCompareName = nCompare

            End Sub

            ''' <summary>
            ''' Returns -1, 0 or 1. The name keys join the parts without a separator, so for example
            ''' last name Lee with first name Ann is compared as LeeAnn. A key string that matches
            ''' no Case falls through and returns 0, so every row compares equal.
            ''' </summary>
            Friend Function Compare(ByVal x As RpDataType, ByVal y As RpDataType) As Integer _
                Implements System.Collections.Generic.IComparer(Of RpDataType).Compare
                Dim xx As RpDataType = x
                Dim yy As RpDataType = y
                Select Case mcCompareName
                    Case "ByLastName"
                        If xx.LastName & xx.FirstName & xx.MiddleName < yy.LastName & yy.FirstName & yy.MiddleName Then Return -1
                        If xx.LastName & xx.FirstName & xx.MiddleName = yy.LastName & yy.FirstName & yy.MiddleName Then Return 0
                        Return 1
                    Case "ByFirstName"
                        If xx.FirstName & xx.LastName & xx.MiddleName < yy.FirstName & yy.LastName & yy.MiddleName Then Return -1
                        If xx.FirstName & xx.LastName & xx.MiddleName = yy.FirstName & yy.LastName & yy.MiddleName Then Return 0
                        Return 1
                    Case "BySSAN"
                        ' SSAN is compared as text rather than as a number.
                        If xx.SSAN < yy.SSAN Then Return -1
                        If xx.SSAN = yy.SSAN Then Return 0
                        Return 1
                    Case "ByListPosition"
                        ' ListPosition is an integer, so this key gives a numeric order.
                        If xx.ListPosition < yy.ListPosition Then Return -1
                        If xx.ListPosition = yy.ListPosition Then Return 0
                        Return 1
                End Select
            End Function

        End Class
#End Region

        ' Build the report output into the report xml document

        Friend Sub BuildXmlReport()
            ' Rebuilds the whole report document from RpDataList in this order: base elements
            ' first, then the settings-driven header elements and a Heading of column flags, then
            ' the sorted data rows split into pages by vertical position, and finally a totals
            ' row. RpDataList must already be loaded.
            Dim bfPage As XmlElement = Nothing
            Dim bfRow As XmlElement

            Dim bfPageNumber As Integer
            Dim bfNewPage As Boolean

            Dim bfData As RpDataType
            Dim bfVertPos As Single
            Dim bfTotalWages, bfExcessWages, bfSubjectWages, bfExcessSubjectWages, _
            bfTaxableWages, bfExemptWages, bfHours, bfWeeks As [Decimal]
            Dim bfIncludeFEIN, bfIncludeAccount, bfIncludeTotal, bfIncludeExcess, bfIncludeSubject, _
            bfIncludeExcessSubject, bfIncludeTaxable, bfIncludeExempt, bfIncludeHours, bfIncludeWeeks, _
            bfRoundOption As Boolean
            Dim bfNameFormat As RenbeTix.Support.cEnum.FormatName
            Dim bfLineSpacing As Integer

            ' These base calls run before anything below is appended to Document, so the elements
            ' added here follow them.
            Call BuildReportXml()
            Call WriteLayoutXml()
            Call AddCompanyElement(False, False)
            Call AddReportPeriod()

            ' Lookup the setup values

            bfNameFormat = CType(CInt(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Name Format", CStr(Support.cEnum.FormatName.LastFirstMI))), Support.cEnum.FormatName)
            bfLineSpacing = CInt(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Line Spacing", "2"))
            bfRoundOption = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Round", "0"))

            ' Build the header

            bfIncludeFEIN = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Federal EIN", "0"))
            ' The Federal EIN line is off by default, but its text is always written; only the
            ' Include attribute records whether it is wanted.
            bfRow = Document.CreateElement("FEIN")
            bfRow.InnerText = AppState.Session.Co.GetSetting("Federal", "EIN", "")
            ' A Boolean assigned to an attribute or to InnerText is stored as the text True or
            ' False.
            bfRow.SetAttribute("Include", bfIncludeFEIN)
            Document.DocumentElement.AppendChild(bfRow)

            ' Unlike the Federal EIN, the account number is included by default. Its text comes
            ' from clsCoState for State2.
            bfIncludeAccount = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Account Number", "1"))
            bfRow = Document.CreateElement("Account")
            bfRow.InnerText = RenbeTix.clsCoState.GetAccountUI(State2)
            bfRow.SetAttribute("Include", bfIncludeAccount)
            Document.DocumentElement.AppendChild(bfRow)

            ' Line spacing is also stored in the document, besides driving the vertical position
            ' below.
            bfRow = Document.CreateElement("LineSpacing")
            bfRow.InnerText = CStr(bfLineSpacing)
            Document.DocumentElement.AppendChild(bfRow)

            ' Each Heading child holds a True or False flag for one optional column. ExportToFile
            ' reads these same element names back with CBool to pick its columns, so the names in
            ' both methods must stay in step.
            bfRow = Document.CreateElement("Heading")

            bfIncludeTotal = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Total Wages", "0"))
            Dim bfTotal As System.Xml.XmlElement
            bfTotal = Document.CreateElement("Total")
            bfTotal.InnerText = bfIncludeTotal
            bfRow.AppendChild(bfTotal)

            bfIncludeExcess = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Excess Wages", "0"))
            bfTotal = Document.CreateElement("Excess")
            bfTotal.InnerText = bfIncludeExcess
            bfRow.AppendChild(bfTotal)

            ' Subject wages is the only amount column on by default.
            bfIncludeSubject = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Subject Wages", "1"))
            bfTotal = Document.CreateElement("Subject")
            bfTotal.InnerText = bfIncludeSubject
            bfRow.AppendChild(bfTotal)

            bfIncludeExcessSubject = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Excess Subject Wages", "0"))
            bfTotal = Document.CreateElement("ExcessSubject")
            bfTotal.InnerText = bfIncludeExcessSubject
            bfRow.AppendChild(bfTotal)

            bfIncludeTaxable = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Taxable Wages", "0"))
            bfTotal = Document.CreateElement("Taxable")
            bfTotal.InnerText = bfIncludeTaxable
            bfRow.AppendChild(bfTotal)

            bfIncludeExempt = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Exempt Wages", "0"))
            bfTotal = Document.CreateElement("Exempt")
            bfTotal.InnerText = bfIncludeExempt
            bfRow.AppendChild(bfTotal)

            bfIncludeHours = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Hours", "0"))
            bfTotal = Document.CreateElement("Hours")
            bfTotal.InnerText = bfIncludeHours
            bfRow.AppendChild(bfTotal)

            bfIncludeWeeks = CBool(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Include Weeks", "0"))
            bfTotal = Document.CreateElement("Weeks")
            bfTotal.InnerText = bfIncludeWeeks
            bfRow.AppendChild(bfTotal)

            Document.DocumentElement.AppendChild(bfRow)

            ' Sorting is skipped when there are zero or one rows. Sort Order 1 is the default; a
            ' stored value outside 1 to 4 leaves the rows in query order.
            If RpDataList.Count > 1 Then
                Select Case CInt(ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_StateWageList, State2, 0, 6, "Sort Order", "1"))
                    Case 1
                        RpDataList.Sort(0, RpDataList.Count, New RpDataComparer("ByLastName"))
                    Case 2
                        RpDataList.Sort(0, RpDataList.Count, New RpDataComparer("ByFirstName"))
                    Case 3
                        RpDataList.Sort(0, RpDataList.Count, New RpDataComparer("BySSAN"))
                    Case 4
                        RpDataList.Sort(0, RpDataList.Count, New RpDataComparer("ByListPosition"))
                End Select
            End If


            ' Page numbers start from zero and are incremented as each page opens, so the first
            ' page is 1.
            bfPageNumber = 0

            ' *** Now build a page ***

            bfNewPage = True


            ' For Each over a list of structures yields copies. Rounding below therefore changes
            ' only the copy used for this row, and RpDataList keeps the unrounded amounts for any
            ' later rebuild.
            For Each bfData In RpDataList

                ' Add a page

                If bfNewPage Then

                    bfPageNumber = bfPageNumber + 1

                    bfPage = Document.CreateElement("Page")
                    bfPage.SetAttribute("Number", CStr(bfPageNumber))
                    bfNewPage = False

                    ' Each page starts at StartPosition plus 1.3 heading heights. Page 1 reserves
                    ' two more body lines when the EIN or account line is included.
                    bfVertPos = CSng(Layout.StartPosition + (Layout.HeadingHeight * 1.3))
                    If bfPageNumber = 1 AndAlso (bfIncludeFEIN Or bfIncludeAccount) Then bfVertPos = CSng(bfVertPos + (Layout.BodyHeight * 2))
                End If

                ' *** Start a new row ***

                bfRow = Document.CreateElement("Row")

                ' Output the employee name in the first column
                bfRow.InnerText = RenbeTix.Support.cGen.FormatName(bfNameFormat, bfData.FirstName, bfData.MiddleName, bfData.LastName, "", "")
                ' Type Data marks employee rows; ExportToFile relies on it to tell them apart from
                ' the totals row.
                bfRow.SetAttribute("Type", "Data")
                ' The SSAN is kept as an attribute, while the formatted name is the element text.
                bfRow.SetAttribute("SSAN", bfData.SSAN)

                ' Each amount column is handled the same way: it is rounded to the dollar only
                ' when the Round setting is on, written with two decimals, and then added to its
                ' running total. Totals are therefore sums of the values as shown.
                If bfIncludeTotal Then
                    If bfRoundOption Then bfData.TotalWages = RenbeTix.Support.cGen.Round(bfData.TotalWages, Support.cEnum.Round.Dollar)
                    bfRow.SetAttribute("Total", Format(bfData.TotalWages, "0.00"))
                    bfTotalWages = bfTotalWages + bfData.TotalWages
                End If

                If bfIncludeExcess Then
                    If bfRoundOption Then bfData.ExcessWages = RenbeTix.Support.cGen.Round(bfData.ExcessWages, Support.cEnum.Round.Dollar)
                    bfRow.SetAttribute("Excess", Format(bfData.ExcessWages, "0.00"))
                    bfExcessWages = bfExcessWages + bfData.ExcessWages
                End If

                If bfIncludeSubject Then
                    If bfRoundOption Then bfData.SubjectWages = RenbeTix.Support.cGen.Round(bfData.SubjectWages, Support.cEnum.Round.Dollar)
                    bfRow.SetAttribute("Subject", Format(bfData.SubjectWages, "0.00"))
                    bfSubjectWages = bfSubjectWages + bfData.SubjectWages
                End If

                If bfIncludeExcessSubject Then
                    If bfRoundOption Then bfData.ExcessSubjectWages = RenbeTix.Support.cGen.Round(bfData.ExcessSubjectWages, Support.cEnum.Round.Dollar)
                    bfRow.SetAttribute("ExcessSubject", Format(bfData.ExcessSubjectWages, "0.00"))
                    bfExcessSubjectWages = bfExcessSubjectWages + bfData.ExcessSubjectWages
                End If

                If bfIncludeTaxable Then
                    If bfRoundOption Then bfData.TaxableWages = RenbeTix.Support.cGen.Round(bfData.TaxableWages, Support.cEnum.Round.Dollar)
                    bfRow.SetAttribute("Taxable", Format(bfData.TaxableWages, "0.00"))
                    bfTaxableWages = bfTaxableWages + bfData.TaxableWages
                End If

                If bfIncludeExempt Then
                    If bfRoundOption Then bfData.ExemptWages = RenbeTix.Support.cGen.Round(bfData.ExemptWages, Support.cEnum.Round.Dollar)
                    bfRow.SetAttribute("Exempt", Format(bfData.ExemptWages, "0.00"))
                    bfExemptWages = bfExemptWages + bfData.ExemptWages
                End If

                ' Hours and weeks are never rounded, even when the Round setting is on.
                If bfIncludeHours Then
                    bfRow.SetAttribute("Hours", Format(bfData.Hours, "0.00"))
                    bfHours = bfHours + bfData.Hours
                End If

                If bfIncludeWeeks Then
                    bfRow.SetAttribute("Weeks", Format(bfData.Weeks, "0.00"))
                    bfWeeks = bfWeeks + bfData.Weeks
                End If
                'Add the row to the report
                bfPage.AppendChild(bfRow)

                ' Increment the vertical position (for the next line)

                bfVertPos = CSng(bfVertPos + (Layout.BodyHeight * bfLineSpacing))

                ' End the page if necessary

                If bfVertPos + (Layout.BodyHeight * bfLineSpacing) > Layout.BreakPosition Then
                    ' A page closes when one more line would pass BreakPosition. Take
                    ' StartPosition 100, HeadingHeight 20, BodyHeight 10, spacing 2, BreakPosition
                    ' 200 and no EIN or account line. The position starts at 126 and reaches 146,
                    ' 166 and 186 after rows one to three. After row three, 186 plus 20 gives 206,
                    ' so page 1 closes with three rows.
                    Document.DocumentElement.AppendChild(bfPage)
                    bfNewPage = True
                End If
            Next

            ' Add the final page

            If bfNewPage Then
                ' A new page is made to hold only the totals row when the last data row closed a
                ' page, or when there were no rows. An empty list therefore gives page 1 with zero
                ' totals.
                bfPageNumber = bfPageNumber + 1
                bfPage = Document.CreateElement("Page")
                bfPage.SetAttribute("Number", CStr(bfPageNumber))
                bfNewPage = False
            End If

            bfRow = Document.CreateElement("Row")

            ' Output the totals row

            bfRow.InnerText = CStr(RpDataList.Count)
            ' The totals row puts the employee count in the element text (the name position) and
            ' the text Totals: in the SSAN attribute. An exported file shows them in those two
            ' columns.
            bfRow.SetAttribute("Type", "Total")
            bfRow.SetAttribute("SSAN", "Totals:")

            ' Totals are written only for the included columns, matching the data rows.
            If bfIncludeTotal Then bfRow.SetAttribute("Total", Format(bfTotalWages, "0.00"))
            If bfIncludeExcess Then bfRow.SetAttribute("Excess", Format(bfExcessWages, "0.00"))
            If bfIncludeSubject Then bfRow.SetAttribute("Subject", Format(bfSubjectWages, "0.00"))
            If bfIncludeExcessSubject Then bfRow.SetAttribute("ExcessSubject", Format(bfExcessSubjectWages, "0.00"))
            If bfIncludeTaxable Then bfRow.SetAttribute("Taxable", Format(bfTaxableWages, "0.00"))
            If bfIncludeExempt Then bfRow.SetAttribute("Exempt", Format(bfExemptWages, "0.00"))
            If bfIncludeHours Then bfRow.SetAttribute("Hours", Format(bfHours, "0.00"))
            If bfIncludeWeeks Then bfRow.SetAttribute("Weeks", Format(bfWeeks, "0.00"))

            bfPage.AppendChild(bfRow)


            ' bfNewPage is cleared whenever a page is opened, so the page holding the totals row
            ' is always appended here.
            If Not bfNewPage Then Document.DocumentElement.AppendChild(bfPage)

            ' Records the page count, including a page opened only for the totals row.
            LastPage2 = bfPageNumber

        End Sub

#End Region

#Region " Create File "

        ' ******************************************************************************************************************************
        ' Show the form that will ask the user for a path and file name to store the report file
        ' ******************************************************************************************************************************

        Protected Overridable Sub DoFile() Handles bf_Display.ClickFile
            ' Each click creates a new file form. Its ClickCreateFile event arrives through the
            ' WithEvents field and runs ExportToFile.
            bf_File = New RenbeTix.frmRxToFile(Identifier2)
            bf_File.txtReport.Text = ReportTitle
            bf_File.MdiParent = AppState.Session.fPrimary
            bf_File.Show()
        End Sub

        ' ******************************************************************************************************************************
        ' Create a report file
        ' ******************************************************************************************************************************

        Friend Sub ExportToFile() Handles bf_File.ClickCreateFile

            ' Writes the rows of the last built document to the file named by cRpFile, one line
            ' per row. The columns are SSAN, then name, then each included amount, in the same
            ' order BuildXmlReport used.
            Dim bfRow As XmlNode
            Dim bfRpFile As cRpFile

            Dim bfIncludeTotal, bfIncludeExcess, bfIncludeSubject, bfIncludeExcessSubject, bfIncludeHours, bfIncludeTaxable, bfIncludeWeeks, bfIncludeExempt As Boolean
            Dim bfText As String
            Dim bfColumn As String

            ' Column choices are read back from the Heading flags rather than from the settings,
            ' so the file matches the document as built even if settings have changed since.
            bfRow = Document.SelectSingleNode("//Heading")
            bfIncludeTotal = CBool(bfRow.SelectSingleNode("Total").InnerText)
            bfIncludeExcess = CBool(bfRow.SelectSingleNode("Excess").InnerText)
            bfIncludeSubject = CBool(bfRow.SelectSingleNode("Subject").InnerText)
            bfIncludeExcessSubject = CBool(bfRow.SelectSingleNode("ExcessSubject").InnerText)
            bfIncludeTaxable = CBool(bfRow.SelectSingleNode("Taxable").InnerText)
            bfIncludeExempt = CBool(bfRow.SelectSingleNode("Exempt").InnerText)
            bfIncludeWeeks = CBool(bfRow.SelectSingleNode("Weeks").InnerText)
            bfIncludeHours = CBool(bfRow.SelectSingleNode("Hours").InnerText)

            ' cRpFile supplies the path, delimiter, quoting, heading and totals options for this
            ' report identifier.
            bfRpFile = New cRpFile(Identifier2)

            ' bfColumn wraps every field in either a quote character or nothing. With quotes, a
            ' comma delimiter and only Subject included, a data row reads "SSAN","Name","Subject",
            ' with that row's values in place of the words.
            If bfRpFile.OptionQuotes Then
                bfColumn = """"
            Else
                bfColumn = ""
            End If

            ' bfText goes between fields. An unrecognised delimiter gives an empty separator, so
            ' the fields run together.
            Select Case bfRpFile.Delimiter
                Case Support.cEnum.RpDelimiter.Tab : bfText = ControlChars.Tab
                Case Support.cEnum.RpDelimiter.Comma : bfText = ","
                Case Support.cEnum.RpDelimiter.Semicolon : bfText = ";"
                Case Support.cEnum.RpDelimiter.Space : bfText = " "
                Case Else : bfText = ""
            End Select

            Try

                ' Define the file stream

                Dim bfStreamWriter As New IO.StreamWriter(bfRpFile.FileSpec)

                ' The heading line uses the same column order and flags as the data lines below,
                ' so each label sits above its values.
                If bfRpFile.OptionHeading AndAlso bfRpFile.OptionHeading Then
                    bfStreamWriter.Write(bfColumn)
                    bfStreamWriter.Write("SSAN")
                    bfStreamWriter.Write(bfColumn)
                    bfStreamWriter.Write(bfText)
                    bfStreamWriter.Write(bfColumn)
                    bfStreamWriter.Write("Name")
                    bfStreamWriter.Write(bfColumn)
                    If bfIncludeTotal Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Total")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeExcess Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Excess")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeSubject Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Subject")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeExcessSubject Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("ExcessSubject")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeTaxable Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Taxable")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeExempt Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Exempt")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeHours Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Hours")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    If bfIncludeWeeks Then
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write("Weeks")
                        bfStreamWriter.Write(bfColumn)
                    End If
                    bfStreamWriter.WriteLine("")
                End If

                ' Rows come in document order, page by page. Data rows are always written; the
                ' totals row is written only when OptionTotals is set.
                For Each bfRow In Document.SelectNodes("//Page/Row")
                    If bfRow.Attributes("Type").Value = "Data" Or bfRpFile.OptionTotals Then
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write(bfRow.Attributes("SSAN").Value)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write(bfText)
                        bfStreamWriter.Write(bfColumn)
                        bfStreamWriter.Write(bfRow.InnerText)
                        bfStreamWriter.Write(bfColumn)

                        ' Each amount attribute is read only under the same flag that made
                        ' BuildXmlReport write it, so the attribute is present whenever it is
                        ' read.
                        If bfIncludeTotal Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Total").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeExcess Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Excess").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeSubject Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Subject").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeExcessSubject Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("ExcessSubject").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeTaxable Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Taxable").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeExempt Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Exempt").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeHours Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Hours").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        If bfIncludeWeeks Then
                            bfStreamWriter.Write(bfText)
                            bfStreamWriter.Write(bfColumn)
                            bfStreamWriter.Write(bfRow.Attributes("Weeks").Value)
                            bfStreamWriter.Write(bfColumn)
                        End If
                        bfStreamWriter.WriteLine("")
                    End If
                Next

                ' The file is closed only after every row has been written; the success message
                ' follows.
                bfStreamWriter.Close()

                MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As IO.DirectoryNotFoundException
                ' A missing directory and denied access each get their own message; any other
                ' exception shows its full text.
                MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As UnauthorizedAccessException
                MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try

        End Sub

#End Region


    End Class

End Namespace
