' Builds and outputs a Form 1099 totals report for posted pay records whose pay date falls in a
' chosen period. Execute asks for dates and shows the result on screen, while GenerateReport takes
' dates and printer settings from the caller and then saves or prints. Both call BuildReportXml9
' only when the session holds the Form1099 permission; otherwise they call ResetReport.
' BuildReportXml9 runs compensation, tax, deduction and summary queries in turn over the shared
' session command and writes Page, Section and Item elements under one ReportData element. A
' single pagePosition and firstPage pair carries page state across every section.
Imports RenbeTix.Support

Namespace Reports
    Friend Class Form1099TotalsReport : Inherits ReportPrinterBase


        ' Report-specific constants
        Private Shared mTitle As String = "Form 1099 Totals Report"
        ''' <summary>
        ''' The one permission that both sets CanChangeLayout in the constructor and answers
        ''' HasPermission, so the two always agree for the same session.
        ''' </summary>
        Private Shared mPermission As cEnum.UserPermission = cEnum.UserPermission.Form1099
        ''' <summary>
        ''' Reused as the help topic key, so changing it moves the help link as well.
        ''' </summary>
        Private Shared mName As String = "RpPD1099_Totals"


        ' Constructor
        Public Sub New()
            ' Defaults
            MyBase.Identifier2 = cEnum.RpIdentifier.Form1099Totals
            MyBase.ReportTitle = mTitle
            MyBase.HelpTopic = mName
            ' Read once, at construction. When false, Execute and GenerateReport never query data
            ' and call ResetReport instead, so a session without this permission gets no 1099
            ' figures.
            MyBase.CanChangeLayout = AppState.Session.Permissions.Checked(mPermission)

            ' Defaults (months)
            MyBase.AllowableDates2 = cEnum.RpAllowableDates.NoDay
            ' The existing comment marks these as month-level defaults; BuildReportXml9 reads the
            ' chosen range back through DateStart2 and DateEnd2.
            MyBase.DefaultDates2 = cEnum.RpDefaultDates.Pds

            ApplyPrinterSettings(False, False, "**", 0)
            MyBase.Layout.BottomBuffer = 100
        End Sub


        ' Public properties (constants)
        Public Shared Function GetReportTitle() As String
            Return mTitle
        End Function

        Public Shared Function HasPermission() As Boolean
            ' Checks the same session permission as the constructor without creating a report, so
            ' callers can test access before building one.
            Return AppState.Session.Permissions.Checked(mPermission)
        End Function


        ' Print parameters form (calls parent to process report)
        Public Sub Execute()
            ' Without the permission, nothing is prompted or queried and the base report is reset
            ' before it is displayed.
            If Not CanChangeLayout Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                ' The dates chosen here are what BuildReportXml9 puts into every query, so the
                ' prompt has to return OK before the build runs.
                If PromptDates("") = Windows.Forms.DialogResult.OK Then
                    BuildReportXml9()
                    ShowDisplayWindow(True)
                Else
                    ' On cancel nothing is built or displayed, and the session form stack is
                    ' popped instead.
                    AppState.Session.FormStack.Pop()
                End If
            End If
        End Sub


        ' Print report without parameters form (calls parent to process report)
        Public Sub GenerateReport(ByVal startdate As Date, ByVal stopdate As Date, _
                ByVal pdlist As String, ByVal printerSettings As Printing.PrinterSettings, _
                ByVal toarchive As Boolean)
            ' Follows the same permission gate as Execute, but the save or print step below runs
            ' in both branches.
            If Not CanChangeLayout Then
                ResetReport()
            Else
                ' Must come before BuildReportXml9, because every query reads DateStart2 and
                ' DateEnd2, and the printer settings belong to the output step below.
                SetDatesAndPrinter(startdate, stopdate, pdlist, printerSettings)
                BuildReportXml9()
            End If
            ' toarchive chooses between SaveReport and PrintReport; the report is never both saved
            ' and printed in one call.
            If toarchive Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub


        ' Fetches report data
        Public Sub BuildReportXml9()
            ' Fills Document with the report data. Rows are appended to an open page until
            ' pagePosition plus one body line would pass Layout.BreakPosition; that page is then
            ' closed and firstPage makes the next row open a new one. Positions count up from
            ' Layout.StartPosition, and each section heading costs HeadingHeight plus a third of
            ' BodyHeight.
            Dim rs As OleDb.OleDbDataReader
            Dim firstPage As Boolean
            ' xP is the open Page, xS the open Section, xST the ReportData root that collects
            ' closed pages, xI the current Item, and xT a scratch element reused for each child.
            Dim xP, xS, xST, xI, xT As Xml.XmlElement
            Dim pagePosition As Single
            Dim totalHours, totalPieces, totalSales, totalAmount As Decimal
            Dim sumHours, sumPieces, sumSales As Decimal
            Dim totalNet As Decimal
            Dim nTotalAmount As Decimal
            ' Bit flags for the pay kinds that had any value: 1 for fixed hours, 2 for pieces, 4
            ' for sales. It is never assigned before use, so it starts at the Integer default of
            ' 0.
            Dim hourMap As Integer
            Dim numRecipients As Integer
            Dim numPaychecks As Integer
            Dim pageCount As Integer

            xP = Nothing
            xS = Nothing
            BuildReportXml()
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()

            ' Create shells for report calculations
            xST = Document.CreateElement("ReportData")
            ' Without layout permission, no queries run and ReportData stays empty, yet the report
            ' still records one page.
            If Not CanChangeLayout Then
                pageCount = 1
            Else
                pageCount = 0
                ' firstPage True means no page is open, so the next row that arrives must create
                ' one. This flag is what links the four sections.
                firstPage = True

                ' Create hour map element
                xI = Document.CreateElement("HourMap")
                ' Left as an empty placeholder; it gets its text only after the compensation loop
                ' has built hourMap.
                xI.InnerText = ""
                Document.DocumentElement.AppendChild(xI)

                ' Initialize grand totals
                nTotalAmount = 0
                sumHours = 0
                sumPieces = 0
                sumSales = 0

                ' One row per compensation title for posted pay records in the period. Amount is
                ' summed, and Hours is summed three times, each sum filtered by calculation type
                ' (fixed hours, pieces, day). The IIf calls and #date# literals are Access SQL
                ' syntax. Ordering by ListPosition fixes the print order.
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT aCoCmp.Id, Title, SUM(Amount) AS TotalAmount, SUM(IIf(aPaCmp.Calculation = " _
                    & CStr(cEnum.cPay.FxdHrs) & ", aPaCmp.Hours, 0)) AS TotalHours, SUM(IIf(aPaCmp.Calculation = " _
                    & CStr(cEnum.cPay.Pcs) & ", aPaCmp.Hours, 0)) AS TotalPieces, SUM(IIf(aPaCmp.Calculation = " _
                    & CStr(cEnum.cPay.Day) & ", aPaCmp.Hours, 0)) AS TotalSales FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp " _
                    & "ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa WHERE aPa.Status = " & CStr(cEnum.PaStatus.Posted) & " AND aPa.PayDate BETWEEN #" _
                    & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# GROUP BY aCoCmp.Id, Title, aCoCmp.ListPosition ORDER " _
                    & "BY aCoCmp.ListPosition;"
                rs = AppState.Session.Co.Cmd.ExecuteReader
                ' With no compensation rows, no page or section is created and firstPage stays
                ' True, so the tax section opens the first page.
                If rs.HasRows Then
                    While rs.Read
                        ' Create page shell
                        If firstPage Then
                            ' Create page shell (first page)
                            pageCount = pageCount + 1
                            ' Page numbers come from the running pageCount, which every section
                            ' shares, so numbering carries on across section boundaries.
                            xP = Document.CreateElement("Page")
                            xP.SetAttribute("Number", CStr(pageCount))
                            firstPage = False
                            ' A new page restarts positioning; the next lines add the section
                            ' heading space on top of StartPosition.
                            pagePosition = MyBase.Layout.StartPosition

                            ' Create section shell (first and subsequent pages)
                            xS = Document.CreateElement("Section")
                            pagePosition += MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3)

                            ' Add type for section
                            xT = Document.CreateElement("Type")
                            xT.InnerText = "Compensation"
                            xS.AppendChild(xT)
                        End If
                        ' Rows where all four sums are zero are skipped, so they add no item, move
                        ' no position and leave hourMap unchanged.
                        totalHours = CDec(rs.Item("TotalHours"))
                        totalPieces = CDec(rs.Item("TotalPieces"))
                        totalSales = CDec(rs.Item("TotalSales"))
                        totalAmount = CDec(rs.Item("TotalAmount"))

                        ' Record totals
                        If totalHours <> 0 Or totalPieces <> 0 Or totalSales <> 0 Or totalAmount <> 0 Then

                            ' Create item
                            xI = Document.CreateElement("Item")
                            pagePosition += MyBase.Layout.BodyHeight

                            ' Add destination elements
                            xT = Document.CreateElement("Title")
                            xT.InnerText = CStr(rs.Item("Title"))
                            xI.AppendChild(xT)

                            ' Add calculation elements
                            xT = Document.CreateElement("Hours")
                            ' Nonzero quantities are joined with "/" in fixed order hours, pieces,
                            ' sales. For example, hours 40 and sales 12.5 with no pieces give
                            ' "40.00/12.50", and hourMap gains bits 1 and 4, which makes 5.
                            Dim sHours As String = ""
                            If totalHours <> 0 Then
                                sHours = CStr(Format(CDec(totalHours), "0.00####"))
                                sumHours += totalHours
                                ' The OR only ever adds bits, so hourMap describes the whole
                                ' compensation section, not a single row.
                                hourMap = hourMap Or 1
                            End If
                            If totalPieces <> 0 Then
                                If sHours.Length > 0 Then sHours &= "/"
                                sHours &= CStr(Format(CDec(totalPieces), "0.00####"))
                                sumPieces += totalPieces
                                hourMap = hourMap Or 2
                            End If
                            If totalSales <> 0 Then
                                If sHours.Length > 0 Then sHours &= "/"
                                sHours &= CStr(Format(CDec(totalSales), "0.00####"))
                                sumSales += totalSales
                                hourMap = hourMap Or 4
                            End If
                            xT.InnerText = sHours
                            xI.AppendChild(xT)
                            xT = Document.CreateElement("Amount")
                            xT.InnerText = CStr(Format(CDec(totalAmount), "0.00"))
                            xI.AppendChild(xT)

                            ' Update section total and add item to page
                            nTotalAmount += totalAmount
                            ' nTotalAmount is not reset when a page breaks, so it is a running
                            ' total for the whole section, not for one page.
                            xS.AppendChild(xI)

                            ' Check for page full
                            If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                                ' Add total shell
                                xT = Document.CreateElement("Total")
                                ' A page-closing Total is left empty on purpose. If this turns out
                                ' to be the section's last page, the code after the loop fills it
                                ' with the section sum. The position added here is thrown away
                                ' when the next page resets to StartPosition.
                                pagePosition += (MyBase.Layout.BodyHeight * 2)
                                xT.InnerText = ""

                                ' Attach section total to section and section to page and page to report
                                xS.AppendChild(xT)
                                xP.AppendChild(xS)
                                ' A page joins ReportData only when it is closed. The last open
                                ' page is attached after all sections are done, or at the very end
                                ' of the method.
                                xST.AppendChild(xP)

                                ' Create next page
                                firstPage = True
                            End If
                        End If
                    End While

                    ' Update page total
                    If firstPage Then
                        ' firstPage being True here means the last row closed a page, so the
                        ' section sum goes into that page's empty Total. For example, rows of 100
                        ' and 50 split across two pages leave the first Total empty and put 150.00
                        ' in the second.
                        xS.SelectSingleNode("Total").InnerText = CStr(Format(CDec(nTotalAmount), "0.00"))
                    Else

                        ' Create total shell
                        xT = Document.CreateElement("Total")
                        ' The section is finished but the page stays open and is not yet in
                        ' ReportData, so the next section can continue on it.
                        pagePosition += (MyBase.Layout.BodyHeight * 2)
                        xT.InnerText = CStr(Format(CDec(nTotalAmount), "0.00"))

                        ' Attach section total to section and section to page
                        xS.AppendChild(xT)
                        xP.AppendChild(xS)
                    End If
                End If
                ' Closing the reader before the next ExecuteReader matters, because all queries
                ' share one session command and an OleDb connection allows only one open data
                ' reader.
                rs.Close()

                ' Record hour map (for report columns)
                Document.SelectSingleNode("//HourMap").InnerText = cGen.HoursAsString(hourMap, True)

                ' Query taxes
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT aCoTax.Id, aCoTax.Title, aCoTax.ListPosition, SUM(aPaTax.Amount)AS TotalAmount " _
                    & "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) " _
                    & "ON aPa.Id = aPaTax.IdPa WHERE aPa.Status = " & CStr(cEnum.PaStatus.Posted) & " AND " _
                    & "aCoTax.TaxDed = " & CStr(cEnum.TaxDed.Tax) & " AND aPa.PayDate BETWEEN #" _
                    & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# GROUP BY aCoTax.Id, Title, aCoTax.ListPosition ORDER " _
                    & "BY aCoTax.ListPosition;"
                ' Same shape as the compensation query, but over aCoTax entries flagged as taxes,
                ' summing only Amount for posted pay records in the period.
                rs = AppState.Session.Co.Cmd.ExecuteReader
                If rs.HasRows Then

                    ' Create section shell (first and subsequent pages)
                    xS = Document.CreateElement("Section")
                    ' This section and its spacing are meant for the page still open from the
                    ' compensation section. If no page is open, the first row below replaces both.
                    pagePosition += (MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3))

                    ' Add type for section
                    xT = Document.CreateElement("Type")
                    xT.InnerText = "Tax"
                    xS.AppendChild(xT)
                    ' Each money section keeps its own total, so the compensation sum must not
                    ' carry into the tax sum.
                    nTotalAmount = 0
                    While rs.Read

                        ' Create page shell
                        If firstPage Then
                            ' Create page shell (first page)
                            pageCount = pageCount + 1
                            ' Opening a page here discards the Tax section made before the loop,
                            ' so a Tax section is always attached to the page that receives its
                            ' items.
                            xP = Document.CreateElement("Page")
                            xP.SetAttribute("Number", CStr(pageCount))
                            firstPage = False
                            pagePosition = MyBase.Layout.StartPosition

                            ' Create section shell (first and subsequent pages)
                            xS = Document.CreateElement("Section")
                            pagePosition += (MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3))

                            ' Add type for section
                            xT = Document.CreateElement("Type")
                            xT.InnerText = "Tax"
                            xS.AppendChild(xT)
                        End If
                        ' Only nonzero tax totals become items; a zero row neither moves the
                        ' position nor triggers a page break.
                        totalAmount = CDec(rs.Item("TotalAmount"))

                        ' Record total
                        If totalAmount <> 0 Then

                            ' Create item
                            xI = Document.CreateElement("Item")
                            pagePosition += MyBase.Layout.BodyHeight

                            ' Add destination elements
                            xT = Document.CreateElement("Title")
                            xT.InnerText = CStr(rs.Item("Title"))
                            xI.AppendChild(xT)

                            ' Add calculation elements
                            xT = Document.CreateElement("Amount")
                            xT.InnerText = Format(totalAmount, "0.00")
                            xI.AppendChild(xT)

                            ' Update section total and add item to page
                            nTotalAmount += CDec(rs.Item("TotalAmount"))
                            ' Every item here has a Title and an Amount but no Hours, unlike
                            ' compensation items.
                            xS.AppendChild(xI)

                            ' Check for page full
                            If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                                ' Add total shell
                                xT = Document.CreateElement("Total")
                                pagePosition += (MyBase.Layout.BodyHeight * 2)
                                xT.InnerText = ""

                                ' Attach section total to section and section to page and page to report
                                xS.AppendChild(xT)
                                xP.AppendChild(xS)
                                xST.AppendChild(xP)

                                ' Create next page
                                firstPage = True
                            End If
                        End If
                    End While

                    ' Update page total
                    If firstPage Then
                        ' Same rule as the compensation section: after a page break, the section
                        ' sum lands in the Total of the last page that closed.
                        xS.SelectSingleNode("Total").InnerText = CStr(Format(CDec(nTotalAmount), "0.00"))
                    Else

                        ' Create total shell
                        xT = Document.CreateElement("Total")
                        ' Leaves the page open so the deduction section can follow on it.
                        pagePosition += (MyBase.Layout.BodyHeight * 2)
                        xT.InnerText = CStr(Format(CDec(nTotalAmount), "0.00"))

                        ' Attach section total to section and section to page
                        xS.AppendChild(xT)
                        xP.AppendChild(xS)
                    End If
                End If
                ' Has to close before the deduction query reuses the shared command.
                rs.Close()

                ' Query deductions
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT aCoTax.Id, aCoTax.Title, aCoTax.ListPosition, SUM(aPaTax.Amount)AS TotalAmount " _
                    & "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON " _
                    & "aPa.Id = aPaTax.IdPa WHERE aPa.Status = " & CStr(cEnum.PaStatus.Posted) & " AND aCoTax.TaxDed = " & CStr(cEnum.TaxDed.Ded) _
                    & " AND aPa.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# GROUP BY aCoTax.Id, Title, " _
                    & "aCoTax.ListPosition ORDER BY aCoTax.ListPosition;"
                ' Identical to the tax query except that it selects aCoTax entries flagged as
                ' deductions.
                rs = AppState.Session.Co.Cmd.ExecuteReader
                If rs.HasRows Then

                    ' Create section shell (first and subsequent pages)
                    xS = Document.CreateElement("Section")
                    ' As with taxes, this section continues the open page, or is replaced if the
                    ' first row has to open a new page.
                    pagePosition += (MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3))

                    ' Add type for section
                    xT = Document.CreateElement("Type")
                    xT.InnerText = "Deduction"
                    xS.AppendChild(xT)
                    ' Restarts the sum so the deduction total excludes tax amounts.
                    nTotalAmount = 0
                    While rs.Read

                        ' Create page shell
                        If firstPage Then
                            ' Create page shell (first page)
                            pageCount = pageCount + 1
                            ' Opened when the tax section closed the last page or left no page
                            ' open.
                            xP = Document.CreateElement("Page")
                            xP.SetAttribute("Number", CStr(pageCount))
                            firstPage = False
                            pagePosition = MyBase.Layout.StartPosition

                            ' Create section shell (first and subsequent pages)
                            xS = Document.CreateElement("Section")
                            pagePosition += (MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3))

                            ' Add type for section
                            xT = Document.CreateElement("Type")
                            xT.InnerText = "Deduction"
                            xS.AppendChild(xT)
                        End If
                        ' As with taxes, only nonzero deduction totals become items.
                        totalAmount = CDec(rs.Item("TotalAmount"))

                        ' Record total
                        If totalAmount <> 0 Then

                            ' Create item
                            xI = Document.CreateElement("Item")
                            pagePosition += MyBase.Layout.BodyHeight

                            ' Add destination elements
                            xT = Document.CreateElement("Title")
                            xT.InnerText = CStr(rs.Item("Title"))
                            xI.AppendChild(xT)

                            ' Add calculation elements
                            xT = Document.CreateElement("Amount")
                            xT.InnerText = Format(totalAmount, "0.00")
                            xI.AppendChild(xT)

                            ' Update section total and add item to page
                            nTotalAmount += CDec(rs.Item("TotalAmount"))
                            ' The total tracks only items actually shown, because zero rows never
                            ' reach this point.
                            xS.AppendChild(xI)

                            ' Check for page full
                            If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                                ' Add total shell
                                xT = Document.CreateElement("Total")
                                pagePosition += (MyBase.Layout.BodyHeight * 2)
                                xT.InnerText = ""

                                ' Attach section total to section and section to page and page to report
                                xS.AppendChild(xT)
                                xP.AppendChild(xS)
                                xST.AppendChild(xP)

                                ' Create next page
                                firstPage = True
                            End If
                        End If
                    End While

                    ' Update page total
                    If firstPage Then
                        ' Fills the empty Total left by the last page break in this section with
                        ' the deduction sum.
                        xS.SelectSingleNode("Total").InnerText = CStr(Format(CDec(nTotalAmount), "0.00"))
                    Else

                        ' Create total shell
                        xT = Document.CreateElement("Total")
                        pagePosition += (MyBase.Layout.BodyHeight * 2)
                        ' The section total goes on the still-open page; the page is kept open for
                        ' the summary section.
                        xT.InnerText = CStr(Format(CDec(nTotalAmount), "0.00"))

                        ' Attach section total to section and section to page
                        xS.AppendChild(xT)
                        xP.AppendChild(xS)
                    End If
                End If
                ' Releases the reader before the summary queries run ExecuteScalar on the same
                ' command.
                rs.Close()

                ' Other Form 1099 totals
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT COUNT(*) FROM (SELECT DISTINCT IdRc FROM aPa WHERE aPa.Status = " & CStr(cEnum.PaStatus.Posted) _
                    & " AND aPa.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#)"
                ' Counts distinct IdRc values among posted pay records in the period. A recipient
                ' with several pay records counts once.
                numRecipients = CInt(AppState.Session.Co.Cmd.ExecuteScalar)
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT COUNT(*) FROM aPa WHERE aPa.Status = " & CStr(cEnum.PaStatus.Posted) & " AND aPa.PayDate BETWEEN #" _
                    & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#"
                ' Counts every posted pay record in the period, including ones that produced no
                ' compensation, tax or deduction item.
                numPaychecks = CInt(AppState.Session.Co.Cmd.ExecuteScalar)
                AppState.Session.Co.Cmd.CommandText = _
                    "SELECT SUM(NetPay) AS TotalNet FROM aPa WHERE aPa.Status = " & CStr(cEnum.PaStatus.Posted) & " AND aPa.PayDate BETWEEN #" _
                    & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#"
                ' SUM over no matching rows returns NULL, which comes back as DBNull and is shown
                ' as 0. The query runs a second time to fetch a non-null value.
                If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    totalNet = 0
                Else
                    totalNet = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
                End If

                ' Create page shell
                If firstPage Then
                    ' Create page shell (first page)
                    pageCount = pageCount + 1
                    ' Reached when earlier sections closed their last page or produced none. This
                    ' guarantees an open page, so the report always has at least one page in this
                    ' branch.
                    xP = Document.CreateElement("Page")
                    xP.SetAttribute("Number", CStr(pageCount))
                    firstPage = False
                    pagePosition = MyBase.Layout.StartPosition
                End If

                ' Create section shell (first and subsequent pages)
                xS = Document.CreateElement("Section")
                ' The summary section is always created, even when every earlier query returned
                ' nothing.
                pagePosition += (MyBase.Layout.HeadingHeight + CSng(MyBase.Layout.BodyHeight / 3))

                ' Add type for section
                xT = Document.CreateElement("Type")
                xT.InnerText = "Other"
                xS.AppendChild(xT)

                ' Add number of recipients
                If numRecipients <> 0 Then

                    ' Create item
                    xI = Document.CreateElement("Item")
                    ' The recipient line is skipped when the count is zero, but the record count
                    ' and net pay lines below always appear.
                    pagePosition += MyBase.Layout.BodyHeight

                    ' Add destination elements
                    xT = Document.CreateElement("Title")
                    xT.InnerText = "Total Recipients:"
                    xI.AppendChild(xT)

                    ' Add calculation elements
                    xT = Document.CreateElement("Amount")
                    xT.InnerText = CStr(numRecipients)
                    xI.AppendChild(xT)

                    ' Attach item to section
                    xS.AppendChild(xI)

                    ' Check for page full
                    If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                        ' Attach section to page and page to report
                        xP.AppendChild(xS)
                        ' Page breaks in the summary section differ from the money sections: no
                        ' Total is added, and the new page starts at StartPosition without the
                        ' heading space.
                        xST.AppendChild(xP)

                        ' Create next page
                        pageCount = pageCount + 1
                        xP = Document.CreateElement("Page")
                        xP.SetAttribute("Number", CStr(pageCount))

                        ' Create section shell (subsequent pages)
                        xS = Document.CreateElement("Section")

                        ' Add type for section
                        xT = Document.CreateElement("Type")
                        xT.InnerText = "Other"
                        xS.AppendChild(xT)
                        pagePosition = MyBase.Layout.StartPosition
                    End If
                End If

                ' Add number of paychecks
                ' Create item
                xI = Document.CreateElement("Item")
                ' Always added, so a period with no posted records still shows a record count of
                ' 0.
                pagePosition += MyBase.Layout.BodyHeight

                ' Add destination elements
                xT = Document.CreateElement("Title")
                xT.InnerText = "Total Form 1099 Payroll Records:"
                xI.AppendChild(xT)

                ' Add calculation elements
                xT = Document.CreateElement("Amount")
                xT.InnerText = CStr(numPaychecks)
                xI.AppendChild(xT)

                ' Attach item to section
                xS.AppendChild(xI)

                ' Check for page full
                If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                    ' Attach section to page and page to report
                    xP.AppendChild(xS)
                    xST.AppendChild(xP)

                    ' Create next page
                    pageCount = pageCount + 1
                    xP = Document.CreateElement("Page")
                    xP.SetAttribute("Number", CStr(pageCount))

                    ' Create section shell (subsequent pages)
                    xS = Document.CreateElement("Section")

                    ' Add type for section
                    xT = Document.CreateElement("Type")
                    xT.InnerText = "Other"
                    xS.AppendChild(xT)
                    pagePosition = MyBase.Layout.StartPosition
                End If
                ' sumHours, sumPieces and sumSales grow only from compensation rows that made
                ' items, so each line here matches the Hours column above and is skipped when
                ' zero.
                If sumHours <> 0 Then

                    ' Create item
                    xI = Document.CreateElement("Item")
                    pagePosition += MyBase.Layout.BodyHeight

                    ' Add destination elements
                    xT = Document.CreateElement("Title")
                    xT.InnerText = "Total Hours:"
                    xI.AppendChild(xT)

                    ' Add calculation elements
                    xT = Document.CreateElement("Amount")
                    xT.InnerText = CStr(Format(CDec(sumHours), "0.00####"))
                    xI.AppendChild(xT)

                    ' Attach item to section
                    xS.AppendChild(xI)

                    ' Check for page full
                    If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                        ' Attach section to page and page to report
                        xP.AppendChild(xS)
                        xST.AppendChild(xP)

                        ' Create next page
                        pageCount = pageCount + 1
                        xP = Document.CreateElement("Page")
                        xP.SetAttribute("Number", CStr(pageCount))

                        ' Create section shell (subsequent pages)
                        xS = Document.CreateElement("Section")

                        ' Add type for section
                        xT = Document.CreateElement("Type")
                        xT.InnerText = "Other"
                        xS.AppendChild(xT)
                        pagePosition = MyBase.Layout.StartPosition
                    End If
                End If
                ' Grand total of piece quantities, shown with the same formatting as the per-item
                ' Hours values.
                If sumPieces <> 0 Then

                    ' Create item
                    xI = Document.CreateElement("Item")
                    pagePosition += MyBase.Layout.BodyHeight

                    ' Add destination elements
                    xT = Document.CreateElement("Title")
                    xT.InnerText = "Total Pieces:"
                    xI.AppendChild(xT)

                    ' Add calculation elements
                    xT = Document.CreateElement("Amount")
                    xT.InnerText = CStr(Format(CDec(sumPieces), "0.00####"))
                    xI.AppendChild(xT)

                    ' Attach item to section
                    xS.AppendChild(xI)

                    ' Check for page full
                    If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                        ' Attach section to page and page to report
                        xP.AppendChild(xS)
                        xST.AppendChild(xP)

                        ' Create next page
                        pageCount = pageCount + 1
                        xP = Document.CreateElement("Page")
                        xP.SetAttribute("Number", CStr(pageCount))

                        ' Create section shell (subsequent pages)
                        xS = Document.CreateElement("Section")

                        ' Add type for section
                        xT = Document.CreateElement("Type")
                        xT.InnerText = "Other"
                        xS.AppendChild(xT)
                        pagePosition = MyBase.Layout.StartPosition
                    End If
                End If
                ' Grand total of the day-type quantities, which the query labels TotalSales.
                If sumSales <> 0 Then

                    ' Create item
                    xI = Document.CreateElement("Item")
                    pagePosition += MyBase.Layout.BodyHeight

                    ' Add destination elements
                    xT = Document.CreateElement("Title")
                    xT.InnerText = "Total Sales:"
                    xI.AppendChild(xT)

                    ' Add calculation elements
                    xT = Document.CreateElement("Amount")
                    xT.InnerText = CStr(Format(CDec(sumSales), "0.00####"))
                    xI.AppendChild(xT)

                    ' Attach item to section
                    xS.AppendChild(xI)

                    ' Check for page full
                    If pagePosition + MyBase.Layout.BodyHeight > MyBase.Layout.BreakPosition Then

                        ' Attach section to page and page to report
                        xP.AppendChild(xS)
                        xST.AppendChild(xP)

                        ' Create next page
                        pageCount = pageCount + 1
                        xP = Document.CreateElement("Page")
                        xP.SetAttribute("Number", CStr(pageCount))

                        ' Create section shell (subsequent pages)
                        xS = Document.CreateElement("Section")

                        ' Add type for section
                        xT = Document.CreateElement("Type")
                        xT.InnerText = "Other"
                        xS.AppendChild(xT)
                        pagePosition = MyBase.Layout.StartPosition
                    End If
                End If

                ' Add total net
                ' Create item
                xI = Document.CreateElement("Item")
                ' Net pay is the last item and has no page-full check after it, so it always goes
                ' on the current page, even past the break position.
                pagePosition += MyBase.Layout.BodyHeight

                ' Add destination elements
                xT = Document.CreateElement("Title")
                xT.InnerText = "Total Net Pay:"
                xI.AppendChild(xT)

                ' Add calculation elements
                xT = Document.CreateElement("Amount")
                xT.InnerText = CStr(Format(CDec(totalNet), "0.00"))
                xI.AppendChild(xT)

                ' Attach item to section
                xS.AppendChild(xI)

                ' Attach section to page
                xP.AppendChild(xS)
            End If

            ' Attach page to report
            If Not firstPage Then xST.AppendChild(xP)
            ' ReportData is attached to the document root only once all its pages are in place,
            ' after the open page from the summary section has been added.
            Document.DocumentElement.AppendChild(xST)

            ' Record report page count
            MyBase.LastPage2 = pageCount

        End Sub


    End Class
End Namespace
