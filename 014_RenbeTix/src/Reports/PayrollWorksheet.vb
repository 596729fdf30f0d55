' Builds a payroll worksheet with one row per employee, whose columns are the configured report
' items in _rpItems, paged into a ReportData XML element; it can also export those rows to a
' delimited file. The Fill entry points take a list of employee ids, and FillFromEmployees queries
' the employees with Status 0 ordered by ListPosition. Each entry point passes its list to
' FillWorksheetPages when CanChangeLayout is True; the constructor sets that flag from the
' paEpWorksheet permission, and without it ResetReport runs instead. FillWorksheetPages writes a
' Heading with one Column per item, then one Line per employee with a Col per item in the same
' order, and pads the last page with blank lines. WriteDelimitedFile later reads that Heading and
' those Lines back from Document, so it relies on the same column order and skips rows whose Name
' is empty, padding included.
Imports System.Xml

Namespace Reports
    Friend Class PayrollWorksheet : Inherits ReportFileExporter ' rgWorksheet
        ' And Payout Preview Override

        Friend Sub New()
            MyBase.New()
            SetReportIdentifier(RenbeTix.Support.cEnum.RpIdentifier.rnEmWorksheet)
            ReportTitle = NameR
            ' The permission is read once here; the Fill methods test this stored value rather
            ' than asking again.
            CanChangeLayout = AppState.Session.Permissions.Checked(RpUsage)
            HelpTopic = RpxTagR
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        ' data specific to the employees report
        Private Shared NameR As String = "Payroll Worksheet"
        Public Shared Function GetTitle() As String
            GetTitle = NameR
        End Function

        ''' <summary>
        ''' The same permission drives HasPermission and the constructor's CanChangeLayout.
        ''' </summary>
        Private Shared RpUsage As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.paEpWorksheet
        Public Shared Function HasPermission() As Boolean
            HasPermission = AppState.Session.Permissions.Checked(RpUsage)
        End Function

        Private Shared RpxTagR As String = "EmWorksheets"
        Public Shared Function GetCode() As String
            GetCode = RpxTagR
        End Function

        ''' <summary>
        ''' Builds the pages from the given ids and shows the display window; without layout
        ''' permission the window opens on the reset report.
        ''' </summary>
        Friend Sub FillWorksheet(ByVal tblPrse As List(Of cListItem))
            If Not CanChangeLayout Then
                ResetReport()
            Else
                FillWorksheetPages(tblPrse, False)
            End If
            ShowDisplayWindow(True)
        End Sub

        ''' <summary>
        ''' Same as FillWorksheet but prints instead of showing the window; PrintReport runs in both
        ''' branches.
        ''' </summary>
        Friend Sub FillWorksheetOnly(ByVal tblPrse As List(Of cListItem))
            If Not CanChangeLayout Then
                ResetReport()
            Else
                FillWorksheetPages(tblPrse, False)
            End If
            PrintReport()
        End Sub

        ''' <summary>
        ''' Posts only after the pages are built; without permission the reset report is shown and
        ''' nothing is posted.
        ''' </summary>
        Friend Sub FillAndPost(ByVal tblPrse As List(Of cListItem))
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                FillWorksheetPages(tblPrse, False)
                DoPost()
            End If
        End Sub

        ''' <summary>
        ''' Like FillAndPost, but it hands the built report to DoFile instead.
        ''' </summary>
        Friend Sub FillAndFile(ByVal tblPrse As List(Of cListItem))
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                FillWorksheetPages(tblPrse, False)
                DoFile()
            End If
        End Sub

        ''' <summary>
        ''' The setAsDefault choice between SaveReport and PrintReport runs even when the permission
        ''' check skipped the data step.
        ''' </summary>
        Friend Sub FillFromEmployees(ByVal settings As Drawing.Printing.PrinterSettings, ByVal setAsDefault As Boolean)

            If Not CanChangeLayout Then
                ResetReport()
            Else
                ' Both report dates are set to the current time, and the printer settings come
                ' from the caller.
                SetDatesAndPrinter(Now, Now, "2009", settings)
                Dim rdr As OleDb.OleDbDataReader
                Dim tblPrse As New List(Of cListItem)

                ' The query text is fixed apart from the literal 0, so no caller input enters it.
                AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aEm" _
                                & " WHERE Status = " + CStr(0) _
                                & " ORDER BY ListPosition"
                rdr = AppState.Session.Co.Cmd.ExecuteReader()
                While rdr.Read
                    ' Only the id matters; the item text is left empty because FillWorksheetPages
                    ' reads only struc.Id.
                    tblPrse.Add(New cListItem("", CInt(rdr("Id"))))
                End While
                rdr.Close()

                ' Passing LoadSample True makes the heading Tag None unless the Worksheet Option
                ' setting is 2.
                FillWorksheetPages(tblPrse, True)

            End If

            If setAsDefault Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

        ''' <summary>
        ''' The call order matters: BuildReportXml and WriteLayoutXml create the Document this
        ''' method fills, and the company and period elements go in before ReportData is appended at
        ''' the end. heightUsed restarts on each page at StartPosition plus HeadingHeight.
        ''' </summary>
        Public Sub FillWorksheetPages(ByVal tblPrse As List(Of cListItem), Optional ByVal LoadSample As Boolean = False)
            ' collect print records from selected records
            Dim heightUsed As Single = 0

            BuildReportXml()
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()

            Dim rec As Employee
            Dim i As Income2
            Dim g As EmployeeDeduction
            Dim v As EmployeeLeave
            Dim j As JobRecord
            Dim struc As cListItem

            Dim elDoc As XmlElement : Dim elLine As XmlElement
            Dim el As XmlElement : Dim rPre As clsRpItem
            Dim elData As XmlElement
            Dim PageNumber As Integer = 0
            Dim PageFree As Boolean = True

            ' create report data element
            elDoc = Document.CreateElement("ReportData")

            ' elLine first holds the Heading element and is reused later for each Page element.
            elLine = Document.CreateElement("Heading")
            For Each rPre In _rpItems
                el = Document.CreateElement("Column")
                ' A heading is blanked for EmPayrollTotals item 103 and for any IdItem 0 outside
                ' the CompanyInformation and Options families. The Column element is still added
                ' so positions stay aligned with the Col values.
                If rPre.Family = RenbeTix.Support.cEnum.RpItemFamily.EmPayrollTotals And rPre.IdItem = 103 Then
                    el.SetAttribute("Head1", "")
                    el.SetAttribute("Head2", "")
                ElseIf rPre.IdItem = 0 And Not rPre.Family = RenbeTix.Support.cEnum.RpItemFamily.CompanyInformation And Not rPre.Family = RenbeTix.Support.cEnum.RpItemFamily.Options Then
                    el.SetAttribute("Head1", "")
                    el.SetAttribute("Head2", "")
                Else
                    If IsNothing(rPre.Abbreviation) Then
                        el.SetAttribute("Head1", "")
                        el.SetAttribute("Head2", "")
                    Else
                        Dim iline As Integer
                        Dim iSubLine As String
                        ' An abbreviation split by CRLF fills two heading rows: Hours, CRLF,
                        ' Worked gives Head1 Hours and Head2 Worked, and the +2 skips the CR and
                        ' LF. A CRLF at index 0 is not treated as a split, and a second row
                        ' reading (Filled-In) is dropped.
                        iline = rPre.Abbreviation.IndexOf(vbCrLf)
                        If iline > 0 Then
                            el.SetAttribute("Head1", rPre.Abbreviation.Substring(0, iline))
                            iSubLine = rPre.Abbreviation.Substring(iline + 2)
                            If iSubLine = "(Filled-In)" Then iSubLine = ""
                            el.SetAttribute("Head2", iSubLine)
                        Else
                            el.SetAttribute("Head1", rPre.Abbreviation)
                            el.SetAttribute("Head2", "")
                        End If
                    End If
                End If
                elLine.AppendChild(el)
            Next
            ' Count records the number of columns, which equals the number of Col elements in each
            ' Line.
            elLine.SetAttribute("Count", _rpItems.Count)
            ' Not applies to the whole comparison, so Tag is None only for sample loads whose
            ' Worksheet Option setting is anything but 2. Otherwise the Worksheet Tag setting is
            ' used, defaulting to empty.
            If LoadSample And Not AppState.Session.Co.GetSetting("Employee", "Worksheet Option", 0) = 2 Then
                elLine.SetAttribute("Tag", "None")
            Else
                elLine.SetAttribute("Tag", AppState.Session.Co.GetSetting("Employee", "Worksheet Tag", ""))
            End If
            elDoc.AppendChild(elLine)

            ' for each record selected

            For Each struc In tblPrse
                ' A page is opened for the first employee and for the first one after each page
                ' break.
                If PageFree Then
                    PageNumber += 1
                    heightUsed = Layout.StartPosition + Layout.HeadingHeight
                    elLine = Document.CreateElement("Page")
                    elLine.SetAttribute("Number", CStr(PageNumber))
                    PageFree = False
                End If

                ' Each employee is loaded in full for its row, and LoadCustomFields must run
                ' before the Options family reads Custom0 to Custom7.
                rec = New Employee(struc.Id, True)
                rec.LoadCustomFields()

                ' create line element
                el = Document.CreateElement("Line")

                ' add name column 
                ' sort name based upon user preference
                elData = Document.CreateElement("Name")
                ' The Name column is not one of _rpItems and always comes first in a Line.
                elData.InnerText = rec.Name.FormattedAs(AppState.Session.Co.NameFormat)
                el.AppendChild(elData)


                Dim Answer As String

                For Each rPre In _rpItems
                    ' Answer starts empty, so every item yields a Col even when the employee has
                    ' no matching entry, which keeps columns aligned with the heading.
                    Answer = ""
                    Select Case rPre.Family
                        Case RenbeTix.Support.cEnum.RpItemFamily.EmCurrentIncomes
                            ' Only the first income whose IdCoInc matches is used.
                            For Each i In rec.IncAL
                                If i.IdCoInc = rPre.IdItem Then
                                    Select Case i.Calculation
                                        Case RenbeTix.Support.cEnum.IncCalculation.cSalAddOn, RenbeTix.Support.cEnum.IncCalculation.cSalPercent, RenbeTix.Support.cEnum.IncCalculation.cTipAddOn, RenbeTix.Support.cEnum.IncCalculation.cTipPercent
                                            ' The format 0.00#### shows at least two and up to six
                                            ' decimals: 12.5 becomes 12.50 and 0.0725 stays
                                            ' 0.0725.
                                            Answer = Format(i.Rate, "0.00####")
                                        Case RenbeTix.Support.cEnum.IncCalculation.cSalHourly
                                            ' Hourly salary shows Basis divided by Frequency,
                                            ' passed through cGen.Round with 1, then formatted
                                            ' with two decimals.
                                            Answer = Format(RenbeTix.Support.cGen.Round((i.Basis / rec.Frequency), 1), "0.00")
                                        Case Else
                                            Answer = Format(i.Basis, "0.00")
                                    End Select
                                    Exit For
                                End If
                            Next
                        Case RenbeTix.Support.cEnum.RpItemFamily.EmCurrentDeductions
                            For Each g In rec.DedAL
                                If g.IdCoDed = rPre.IdItem Then
                                    Select Case g.Calculation
                                        ' Rate-type deductions show the rate, Whole and Gross show
                                        ' the basis, and any other calculation leaves the column
                                        ' empty.
                                        Case RenbeTix.Support.cEnum.DedCalculation.Fixed, RenbeTix.Support.cEnum.DedCalculation.Percent, RenbeTix.Support.cEnum.DedCalculation.CalcPercent, RenbeTix.Support.cEnum.DedCalculation.TipPercent, RenbeTix.Support.cEnum.DedCalculation.NetPercent
                                            Answer = Format(g.Rate, "0.00####")
                                        Case RenbeTix.Support.cEnum.DedCalculation.Whole, RenbeTix.Support.cEnum.DedCalculation.Gross
                                            Answer = Format(g.Basis, "0.00")
                                        Case Else
                                            Answer = ""
                                    End Select
                                    Exit For
                                End If
                            Next
                        Case RenbeTix.Support.cEnum.RpItemFamily.EmLeave
                            For Each v In rec.LvAL
                                If v.IdCoLv = rPre.IdItem Then
                                    ' Leave shows the rate of the first entry whose IdCoLv
                                    ' matches.
                                    Answer = Format(v.Rate, "0.00####")
                                    Exit For
                                End If
                            Next
                        Case RenbeTix.Support.cEnum.RpItemFamily.EmPayroll
                            Select Case rPre.IdItem
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.SSAN
                                    Answer = rec.SSAN
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.EmployeeNumber
                                    Answer = rec.EmNumber
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.Badge
                                    Answer = rec.Badge
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.PayFrequency
                                    Answer = RenbeTix.Support.cGen.FrequencyAsString(rec.Frequency)
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.DateHired
                                    ' A hire date equal to 1/1/1753 is shown blank rather than
                                    ' formatted.
                                    If rec.DateHired = #01/01/1753# Then
                                        Answer = ""
                                    Else
                                        Answer = Format(rec.DateHired, AppState.Company.DateFormat)
                                    End If
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.JobDefault
                                    ' A new JobRecord is built for each job column on each row,
                                    ' and only its Abbreviation is shown.
                                    j = New JobRecord(rec.IdDp, RenbeTix.Support.cEnum.JobType.jtDefault)
                                    Answer = j.Abbreviation
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.JobOne
                                    j = New JobRecord(rec.IdJ1, RenbeTix.Support.cEnum.JobType.jt1)
                                    Answer = j.Abbreviation
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.JobTwo
                                    j = New JobRecord(rec.IdJ2, RenbeTix.Support.cEnum.JobType.jt2)
                                    Answer = j.Abbreviation
                                Case RenbeTix.Support.cEnum.RpIdLayoutEmPayroll.JobThree
                                    j = New JobRecord(rec.IdJ3, RenbeTix.Support.cEnum.JobType.jt3)
                                    Answer = j.Abbreviation
                            End Select
                        Case RenbeTix.Support.cEnum.RpItemFamily.Options
                            ' IdItem 0 to 7 select Custom0 to Custom7; any other id leaves the
                            ' column empty.
                            Select Case rPre.IdItem
                                Case 0
                                    Answer = rec.Custom0
                                Case 1
                                    Answer = rec.Custom1
                                Case 2
                                    Answer = rec.Custom2
                                Case 3
                                    Answer = rec.Custom3
                                Case 4
                                    Answer = rec.Custom4
                                Case 5
                                    Answer = rec.Custom5
                                Case 6
                                    Answer = rec.Custom6
                                Case 7
                                    Answer = rec.Custom7
                            End Select
                    End Select

                    ' create Col element
                    elData = Document.CreateElement("Col")
                    elData.InnerText = Answer
                    el.AppendChild(elData)
                Next

                elLine.AppendChild(el)

                ' check for page full

                heightUsed += Layout.BodyHeight * 2.5
                If heightUsed + CSng(Layout.BodyHeight * 2.5) > Layout.BreakPosition Then
                    ' Closing only appends the page and sets PageFree; the next employee opens the
                    ' new Page element.
                    elDoc.AppendChild(elLine)
                    PageFree = True
                End If
            Next
            ' always full page
            If Not PageFree Then
                Do Until heightUsed + CSng(Layout.BodyHeight * 2.5) >= Layout.BreakPosition
                    ' A padding row has an empty Name and one empty Col per item, so
                    ' WriteDelimitedFile leaves it out.
                    el = Document.CreateElement("Line")

                    ' add name column 
                    elData = Document.CreateElement("Name")
                    elData.InnerText = ""
                    el.AppendChild(elData)

                    For Each rPre In _rpItems
                        elData = Document.CreateElement("Col")
                        elData.InnerText = ""
                        el.AppendChild(elData)
                    Next

                    elLine.AppendChild(el)

                    heightUsed += Layout.BodyHeight * 2.5
                Loop
                elDoc.AppendChild(elLine)
            End If

            ' append document to Xml Dataset 
            Document.DocumentElement.AppendChild(elDoc)

            ' An empty id list creates no page, yet the page count reported is at least 1.
            If PageNumber = 0 Then
                PageNumber = 1
            End If
            ' set property for page length
            LastPage2 = PageNumber
        End Sub

        ''' <summary>
        ''' Exports the worksheet already held in Document as one delimited line per employee. The
        ''' file path, quoting, delimiter and heading option come from the cRpFile built for this
        ''' report's Identifier2.
        ''' </summary>
        Friend Overrides Sub WriteDelimitedFile()

            ' open pathway
            Dim rpFile As New RenbeTix.cRpFile(Me.Identifier2)
            Dim sw As IO.StreamWriter
            Dim delim As String

            ' define dimiliters
            Dim DoubleQuote As String
            ' With quoting off, DoubleQuote is empty and the quote writes below add nothing.
            If rpFile.OptionQuotes Then
                DoubleQuote = Chr(34)
            Else
                DoubleQuote = ""
            End If

            Select Case rpFile.Delimiter
                Case RenbeTix.Support.cEnum.RpDelimiter.Tab
                    delim = Chr(9)
                Case RenbeTix.Support.cEnum.RpDelimiter.Comma
                    delim = Chr(44)
                Case RenbeTix.Support.cEnum.RpDelimiter.SemiColon
                    delim = Chr(59)
                Case RenbeTix.Support.cEnum.RpDelimiter.Space
                    delim = " "
                ' An unknown delimiter leaves the fields written back to back with nothing between
                ' them.
                Case Else
                    delim = ""
            End Select

            Dim nd As XmlNode : Dim np As XmlNode
            Dim n1 As String : Dim n2 As String

            Try
                ' create file
                sw = New IO.StreamWriter(rpFile.FileSpec)

                ' if headings are defined add headings
                If rpFile.OptionHeading Then

                    ' add employee left heading
                    sw.Write(DoubleQuote)
                    ' The first heading is the fixed Name column, matching the Name element that
                    ' leads each Line.
                    sw.Write("Name")
                    sw.Write(DoubleQuote)

                    ' add headings
                    For Each nd In Document.SelectNodes("//ReportData/Heading/Column")
                        ' Two-row headings are joined with one space, so Hours and Worked become
                        ' "Hours Worked"; a one-row heading is written as is.
                        n1 = nd.Attributes("Head1").Value.Trim
                        n2 = nd.Attributes("Head2").Value.Trim
                        If n2.Length > 0 Then n1 += " " + n2

                        sw.Write(delim)
                        sw.Write(DoubleQuote)
                        sw.Write(EscapeField(n1, DoubleQuote))
                        sw.Write(DoubleQuote)
                    Next

                    sw.WriteLine("")
                End If

                ' loop through tags
                For Each np In Document.SelectNodes("//Page/Line")

                    ' add name to file
                    n1 = np.SelectSingleNode("Name").InnerText.Trim
                    If n1.Length > 0 Then

                        sw.Write(DoubleQuote)
                        ' The name is trimmed before writing, while the Col values below are
                        ' written untrimmed.
                        sw.Write(EscapeField(np.SelectSingleNode("Name").InnerText.Trim, DoubleQuote))
                        sw.Write(DoubleQuote)

                        ' loop through columns, adding to file
                        Dim nc As XmlNode
                        For Each nc In np.SelectNodes("Col")
                            sw.Write(delim)
                            sw.Write(DoubleQuote)
                            sw.Write(EscapeField(nc.InnerText, DoubleQuote))
                            sw.Write(DoubleQuote)
                        Next

                        ' write end of line return
                        sw.WriteLine("")
                    End If
                Next

                ' close the file
                sw.Close()

                ' end of code section
                MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As IO.DirectoryNotFoundException
                ' Failures are reported in a message box, not raised to the caller. A missing
                ' directory and denied access get their own messages; anything else shows the full
                ' exception text.
                MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Catch ex As UnauthorizedAccessException
                MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                ' Close runs on every path, including after a successful write that already closed
                ' the writer.
                If sw IsNot Nothing Then sw.Close()
            End Try

        End Sub

    End Class
End Namespace
