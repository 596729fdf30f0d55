' Builds a liability report that totals payroll or 1099 amounts by tax, deduction or deposit type
' over a chosen date range, and can export it as delimited text. BuildReport loads the active
' categories from the company tables into a LiabilityType array. It then sums addup amounts into
' that array quarter by quarter and appends a grand-total row. Finally it writes the rows as paged
' Item elements into the inherited XML Document. ExportToTextFile reads those same XML nodes back,
' so it only has data once BuildReport has filled the Document.
Namespace Reports
Friend Class LiabilityReport
    Inherits ReportItemBase '-- 3.9.2.4

#Region " ShareCode Declarations "

#End Region
  '---------------------------------------------------------------------------

    Private Structure LiabilityType
        ''' <summary>
        ''' Holds the Anchor column for the by-tax and by-deduction queries, or the deposit Id for
        ''' the by-deposit-type queries; BuildReport's matching depends on which one it is.
        ''' </summary>
        Dim Rec As Integer
        Dim TaxState As String
        Dim Title As String
        ''' <summary>
        ''' Starts at zero and accumulates the addup amounts from every quarter the report period
        ''' touches.
        ''' </summary>
        Dim Amount As Decimal
    End Structure

#Region " Constructor: "

    Friend Sub New(ByVal RpIdentifier As RenbeTix.Support.cEnum.RpIdentifier)
        Identifier2 = RpIdentifier
        ReportTitle = GetTitle(RpIdentifier)
        ' Layout changes are allowed only when the session holds the permission for this report;
        ' RunReport and RunReportForPeriod use this flag to decide whether to build fresh data at
        ' all.
        CanChangeLayout = AppState.Session.Permissions.Checked(GetPermission(RpIdentifier))
        HelpTopic = GetHelpTopic(RpIdentifier)
        AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.To_
        DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.This_Quarter
        HasData2 = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

#End Region
  '---------------------------------------------------------------------------

    Private Shared Function GetPermission(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As RenbeTix.Support.cEnum.UserPermission
        ' Only the two Form 1099 reports need the separate 1099 permission; every other identifier
        ' falls back to the general reports permission.
        Select Case pRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByDpo, RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByTax
                Return RenbeTix.Support.cEnum.UserPermission.Reports1099
            Case Else
                Return RenbeTix.Support.cEnum.UserPermission.Reports
        End Select
    End Function

    Private Shared Function GetHelpTopic(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        ' This string doubles as the report's code name through GetReportCodeName. Any identifier
        ' not listed falls through to the deduction-by-deduction topic, matching GetTitle's
        ' fallback.
        Select Case pRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByDpo
                Return "RpTX_LiabByDpo"
            Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByTax
                Return "RpTX_LiabByTax"
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByDpo
                Return "RpTX1099_LiabByDpo"
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByTax
                Return "RpTX1099_LiabByTax"
            Case RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDpo
                Return "RpDN_LiabByDpo"
            Case Else
                Return "RpDN_LiabByDed"
        End Select
    End Function

    Private Shared Function GetTitle(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Select Case pRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByDpo
                Return "Tax Liability by Deposit Type Report"
            Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByTax
                Return "Tax Liability by Tax Report"
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByDpo
                Return "Form 1099 Tax Liability by Deposit Type Report"
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByTax
                Return "Form 1099 Tax Liability by Tax Report"
            Case RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDpo
                Return "Deduction Liability by Payment Type Report"
            Case Else
                Return "Deduction Liability by Deduction Report"
        End Select
    End Function

    Public Shared Function GetReportTitle5(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Return GetTitle(pRpIdentifier)
    End Function

    Public Shared Function HasPermission(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As Boolean
        Return AppState.Session.Permissions.Checked(GetPermission(pRpIdentifier))
    End Function

    Public Shared Function GetReportCodeName(ByVal pRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Return GetHelpTopic(pRpIdentifier)
    End Function

    Public Sub RunReport()
        ' Without layout permission the user gets no date prompt and no rebuild, only ResetReport.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        ElseIf PromptDates("") = DialogResult.OK Then
            BuildReport()
            ShowDisplayWindow(True)
        Else
            ' Cancelling the date prompt removes the form from the session's form stack instead of
            ' showing it.
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    Public Sub RunReportForPeriod(ByVal dtStart As Date, ByVal dtEnd As Date, ByVal strPrinterName As String, ByVal pPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal blnSave As Boolean)
        ' The supplied dates and printer are applied only when a rebuild is allowed; otherwise
        ' ResetReport runs and those arguments are ignored.
        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(dtStart, dtEnd, strPrinterName, pPrinterSettings)
            BuildReport()
        End If
        ' The output goes to exactly one destination: saved when blnSave is True, printed
        ' otherwise.
        If blnSave Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    Private Sub BuildReport()
        Dim sngPosition As Single
        Dim dr As System.Data.OleDb.OleDbDataReader
        Dim i As Integer
        Dim blnIncludeZero, blnByAnchor, blnNewPage As Boolean
        Dim decTotal As Decimal
        Dim dtEnd, dtStart, dtQtrStart, dtQtrEnd As Date
        Dim intCount, j, intPage, intQtr As Integer
        Dim PaAddup As AddupCalculator.PaAddupType
        Dim PyAddup As AddupCalculator.PyAddupType
        Dim Liability() As LiabilityType
        Dim xmlData, xmlItem As System.Xml.XmlElement
        Dim xmlPage As System.Xml.XmlElement = Nothing
        Dim xmlElem As System.Xml.XmlElement
        Dim strSQL As String

        ' Picks the category list for the report. By-tax and by-deduction reports read Anchor and
        ' match on anchor plus state (blnByAnchor). By-deposit-type reports read deposit Ids and
        ' match on IdCoDpo alone.
        Select Case Identifier2
            Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByTax
                strSQL = "SELECT Anchor as Rec, TaxState, Title FROM aCoDed WHERE TaxDed = " & 1 & " AND Status = " & 1 & " ORDER BY ListPosition"
                blnByAnchor = True
            Case RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDpo
                ' Only this query uses the program's current mode; the other deposit queries fix
                ' ProgramMode at 1 or 2.
                strSQL = "SELECT  Id as Rec, TaxState, Title FROM aCoDpo WHERE TaxDed = " & 2 & " AND ProgramMode = " & CInt(AppState.Program.ProgramMode) & " AND Status = " & 1 & " ORDER BY ListPosition"
                blnByAnchor = False
            Case RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDed
                strSQL = "SELECT Anchor as Rec, TaxState, Title FROM aCoDed WHERE TaxDed = " & 2 & " AND Status = " & 1 & " ORDER BY ListPosition"
                blnByAnchor = True
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByTax
                strSQL = "SELECT Anchor as Rec, TaxState, Title FROM aCoTax WHERE TaxDed = " & 1 & " AND Status = " & 1 & " ORDER BY ListPosition"
                blnByAnchor = True
            Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByDpo
                strSQL = "SELECT  Id as Rec, TaxState, Title FROM aCoDpo WHERE TaxDed = " & 1 & " AND ProgramMode = " & 2 & " AND Status = " & 1 & " ORDER BY ListPosition"
                blnByAnchor = False
            Case Else
                ' TX_LiabByDpo and any unlisted identifier land here.
                strSQL = "SELECT  Id as Rec, TaxState, Title FROM aCoDpo WHERE TaxDed = " & 1 & " AND ProgramMode = " & 1 & " AND Status = " & 1 & " ORDER BY ListPosition"
                blnByAnchor = False
        End Select

        AppState.Session.Co.Cmd.CommandText = strSQL
        dr = AppState.Session.Co.Cmd.ExecuteReader()
        ' i tracks the last filled index. The array grows by one element per row read.
        i = -1
        ' If the query returns no rows, the array still holds one default element and intCount
        ' stays -1. The total step then overwrites that element, so the report shows only a zero
        ' total.
        ReDim Liability(0)
        Do While dr.Read()
            i += 1
            ReDim Preserve Liability(i)
            Liability(i).Rec = CInt(dr("Rec"))
            Liability(i).TaxState = CStr(dr("TaxState"))
            Liability(i).Title = CStr(dr("Title"))
        Loop
        dr.Close()
        intCount = i

        Cursor.Current = Cursors.WaitCursor
        AppState.MainForm.ProgressStart("Generating Report:", 4)
        ' The period is processed in up to four quarterly slices, one progress step each. Each
        ' quarter's addup is built separately and added into the same Amount fields.
        For intQtr = 0 To 3
            AppState.MainForm.ProgressUpdate(intQtr, "")
            dtQtrStart = RenbeTix.Support.cGen.FirstDateOfQuarter(intQtr)
            dtQtrEnd = RenbeTix.Support.cGen.LastDateOfQuarter(intQtr)
            ' A quarter is used only if it overlaps the report period. Its bounds are then clipped
            ' to the period, so a range that begins mid-quarter sums only from DateStart2 onward.
            If DateEnd2 >= dtQtrStart And DateStart2 <= dtQtrEnd Then
                If dtQtrStart < DateStart2 Then
                    dtStart = DateStart2
                Else
                    dtStart = dtQtrStart
                End If
                If dtQtrEnd > DateEnd2 Then
                    dtEnd = DateEnd2
                Else
                    dtEnd = dtQtrEnd
                End If
                Select Case Identifier2
                    Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByDpo, RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByTax, RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDpo, RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDed
                        PyAddup = AddupCalculator.BuildPayrollAddup(dtStart, dtEnd, True, True)
                        ' Each addup entry, from index 1 upward, is compared against every
                        ' category. A matching entry's amount is added to that category, so the
                        ' cost grows with entries times categories.
                        For j = 1 To PyAddup.DedData.GetUpperBound(0)
                            For i = 0 To Liability.GetUpperBound(0)
                                If blnByAnchor Then
                                    ' A tax or deduction matches only when both its anchor and its
                                    ' state match the category row; the same anchor under another
                                    ' state is not counted here.
                                    If Liability(i).Rec = CInt(PyAddup.DedData(j).Anchor) And Liability(i).TaxState = PyAddup.DedData(j).State Then
                                        Liability(i).Amount += PyAddup.DedData(j).Amount
                                    End If
                                ElseIf Liability(i).Rec = PyAddup.DedData(j).IdCoDpo Then
                                    Liability(i).Amount += PyAddup.DedData(j).Amount
                                End If
                            Next
                        Next
                    ' Form 1099 reports take their amounts from the pay totals' TaxData instead of
                    ' the payroll DedData, using the same two matching rules.
                    Case RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByDpo, RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByTax
                        PaAddup = AddupCalculator.BuildPayTotals(dtStart, dtEnd, True)
                        For j = 1 To PaAddup.TaxData.GetUpperBound(0)
                            For i = 0 To Liability.GetUpperBound(0)
                                If blnByAnchor Then
                                    If Liability(i).Rec = CInt(PaAddup.TaxData(j).Anchor) And Liability(i).TaxState = PaAddup.TaxData(j).State Then
                                        Liability(i).Amount += PaAddup.TaxData(j).Amount
                                    End If
                                ElseIf Liability(i).Rec = PaAddup.TaxData(j).IdCoDpo Then
                                    Liability(i).Amount += PaAddup.TaxData(j).Amount
                                End If
                            Next
                        Next
                End Select
            End If
        Next

        ' Sums only the rows read from the database (0 to intCount) before the extra total row
        ' exists, so the total never includes itself.
        decTotal = 0
        For i = 0 To intCount
            decTotal += Liability(i).Amount
        Next
        ' The total is appended as the array's last element, with "**" as its state; later steps
        ' find it by its position, not by its title. For example, amounts 10.50, 0 and 4.25 give a
        ' total row of 14.75 at index 3.
        intCount += 1
        ReDim Preserve Liability(intCount)
        Liability(intCount).Rec = 0
        Liability(intCount).TaxState = "**"
        Liability(intCount).Title = "Total:"
        Liability(intCount).Amount = decTotal

        ' Creates the XML Document and adds its layout, company and period sections, which must
        ' exist before ReportData is appended to the document element.
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        xmlData = Document.CreateElement("ReportData")
        xmlElem = Document.CreateElement("Heading")
        ' The heading names the first column and is reused as the first header field by
        ' ExportToTextFile.
        Select Case Identifier2
            Case RenbeTix.Support.cEnum.RpIdentifier.TX_LiabByDpo, RenbeTix.Support.cEnum.RpIdentifier.TX1099_LiabByDpo, RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDpo
                xmlElem.InnerText = "Deposit Type"
            Case RenbeTix.Support.cEnum.RpIdentifier.DN_LiabByDed
                xmlElem.InnerText = "Deduction"
            Case Else
                xmlElem.InnerText = "Tax"
        End Select
        xmlData.AppendChild(xmlElem)

        intPage = 0
        blnNewPage = True
        ' Defaults to including zero rows when no setting has been saved. LiabilityReportSetupForm
        ' edits the same "Include Zero" key.
        blnIncludeZero = CBool(ReportPrinterBase.ReadDefaultSetting(Identifier2, "Include Zero", "1"))
        For i = 0 To Liability.GetUpperBound(0)
            ' A Page element is created lazily, only when the previous one was closed, so no empty
            ' page is opened after the last row.
            If blnNewPage Then
                intPage += 1
                sngPosition = Layout.StartPosition
                xmlPage = Document.CreateElement("Page")
                xmlPage.SetAttribute("Number", CStr(intPage))
                blnNewPage = False
            End If
            ' With zeros excluded, the 10.50, 0 and 4.25 example emits two Data items and the
            ' Total item. A zero total is dropped as well.
            If blnIncludeZero Or Liability(i).Amount <> 0 Then
                xmlItem = Document.CreateElement("Item")
                ' The last array element is always the total row added above, so it is tagged
                ' "Total" for export filtering.
                If i = Liability.GetUpperBound(0) Then
                    xmlItem.SetAttribute("Type", "Total")
                Else
                    xmlItem.SetAttribute("Type", "Data")
                End If
                xmlElem = Document.CreateElement("Title")
                xmlElem.InnerText = Liability(i).Title
                xmlItem.AppendChild(xmlElem)
                xmlElem = Document.CreateElement("Amount")
                xmlElem.InnerText = Format(Liability(i).Amount, "0.00")
                xmlItem.AppendChild(xmlElem)
                xmlPage.AppendChild(xmlItem)
                sngPosition += Layout.BodyHeight
            End If
            ' Each emitted item advances the position by one body height. The page closes as soon
            ' as one more item would pass the break position. The check runs even for skipped zero
            ' rows, but the position changes only when an item is emitted.
            If sngPosition + Layout.BodyHeight > Layout.BreakPosition Then
                blnNewPage = True
                xmlData.AppendChild(xmlPage)
            End If
        Next
        ' Appends the final page only if the loop did not already close it at a break, so no page
        ' is added twice.
        If Not blnNewPage Then
            xmlData.AppendChild(xmlPage)
        End If
        Document.DocumentElement.AppendChild(xmlData)
        ' LastPage2 records how many Page elements were created.
        LastPage2 = intPage
        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default
    End Sub

    Friend Sub ExportToTextFile() Handles bf_File.ClickCreateFile
        Dim RpFile As New RenbeTix.cRpFile(Identifier2)
        Dim sw As System.IO.StreamWriter = Nothing
        Dim strDelimiter, strQuote As String

        ' Each field is written on its own between quote strings, so with quoting off the fields
        ' are joined only by the delimiter.
        If RpFile.OptionQuotes Then
            strQuote = """"
        Else
            strQuote = ""
        End If
        Select Case RpFile.Delimiter
            Case RenbeTix.Support.cEnum.RpDelimiter.Tab
                strDelimiter = vbTab
            Case RenbeTix.Support.cEnum.RpDelimiter.Comma
                strDelimiter = ","
            Case RenbeTix.Support.cEnum.RpDelimiter.Semicolon
                strDelimiter = ";"
            Case RenbeTix.Support.cEnum.RpDelimiter.Space
                strDelimiter = " "
            Case Else
                ' An unrecognised delimiter setting leaves the fields run together with no
                ' separator.
                strDelimiter = ""
        End Select

        Dim nodeItem As System.Xml.XmlNode
        Try
            sw = New System.IO.StreamWriter(RpFile.FileSpec)
            If RpFile.OptionHeading Then
                sw.Write(strQuote)
                ' Requires BuildReport to have run; the heading and items come from the ReportData
                ' nodes in the Document, not from the database.
                sw.Write(Document.SelectSingleNode("//ReportData/Heading").InnerText)
                sw.Write(strQuote)
                sw.Write(strDelimiter)
                sw.Write(strQuote)
                sw.Write("Liability")
                sw.WriteLine(strQuote)
            End If
            For Each nodeItem In Document.SelectNodes("//ReportData/Page/Item")
                ' The Total item is written only when the file options ask for totals; Data items
                ' are always written, in page order.
                If RpFile.OptionTotals Or nodeItem.Attributes("Type").Value = "Data" Then
                    sw.Write(strQuote)
                    sw.Write(nodeItem.SelectSingleNode("Title").InnerText)
                    sw.Write(strQuote)
                    sw.Write(strDelimiter)
                    sw.Write(strQuote)
                    sw.Write(nodeItem.SelectSingleNode("Amount").InnerText)
                    sw.WriteLine(strQuote)
                End If
            Next
            sw.Close()
            MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch exPath As System.IO.DirectoryNotFoundException
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Catch exAccess As UnauthorizedAccessException
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Catch exOther As Exception
            MessageBox.Show(exOther.ToString())
        Finally
            ' Releases the writer even when an exception interrupts the loop; on success it has
            ' already been closed once.
            If sw IsNot Nothing Then
                sw.Dispose()
            End If
        End Try
    End Sub

End Class
End Namespace
