' Builds the Social Security and Medicare recap report: for each employee with closed pays in the
' chosen dates, it totals the FICA and Medicare wage bases, the tax recomputed at the company rate
' and the amount actually withheld, and marks a mismatch with "?". BuildReportData writes the
' results into the shared XML Document as a Rates element and a series of Page elements of Item
' rows, with a final "Total" item. RunReport and GenerateReport rebuild that data only when
' CanChangeLayout is true, and then display, print or save it. WriteReportFile reads the same
' Rates and Page/Item nodes back out as a delimited text file, so it depends on the data having
' been built first.
Imports System.Drawing.Printing
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
    Friend Class SocialSecurityRecapReport
        Inherits ReportPrinterBase

#Region "Properties - Constructor - Shared Members"
        ''' <summary>
        ''' Created in ShowFileForm; declared WithEvents so its ClickCreateFile event reaches
        ''' WriteReportFile.
        ''' </summary>
        Protected WithEvents bf_File As frmRxToFile
        ''' <summary>
        ''' Shared so that GetTitle, HasPermission and GetCode can answer without building a report
        ''' instance.
        ''' </summary>
        Private Shared bf_rsReportName As String = "Social Security and Medicare Recap Report"
        Private Shared bf_rsPermission As UserPermission = UserPermission.ReportFICARecap
        Private Shared bf_rsPrintName As String = "RpTX_FICARecap"
        Friend Sub New()
            Identifier2 = RpIdentifier.eSlFICARecap
            ReportTitle = bf_rsReportName
            HelpTopic = bf_rsPrintName
            ' This permission check decides, in both RunReport and GenerateReport, whether the
            ' data is rebuilt from the database or ResetReport is called instead.
            CanChangeLayout = AppState.Session.Permissions.Checked(bf_rsPermission)
            AllowableDates2 = RpAllowableDates.StartAndStopDates
            DefaultDates2 = RpDefaultDates.SemiMonthly
            HasData2 = True

            Me.ApplyPrinterSettings(False, False, "**", 0)
        End Sub
        Friend Shared Function GetTitle() As String
            Return bf_rsReportName
        End Function
        Friend Shared Function HasPermission() As Boolean
            Return AppState.Session.Permissions.Checked(bf_rsPermission)
        End Function
        Friend Shared Function GetCode() As String
            Return bf_rsPrintName
        End Function
#End Region

        Friend Sub RunReport()
            If CanChangeLayout Then
                ' Cancelling the date prompt pops the form stack and leaves without building or
                ' showing anything.
                If Not Me.PromptDates("") = Windows.Forms.DialogResult.OK Then
                    AppState.Session.FormStack.Pop()
                    Exit Sub
                End If
                Me.BuildReportData()
            Else
                Me.ResetReport()
            End If
            Me.ShowDisplayWindow(True)
        End Sub
        ''' <summary>
        ''' ZeroThem selects SaveReport over PrintReport once the data is ready.
        ''' </summary>
        Friend Sub GenerateReport(ByVal StartDate As Date, ByVal StopDate As Date, _
          ByVal SortOrder As String, ByVal PrinterSettings As PrinterSettings, ByVal ZeroThem As Boolean)
            If Not CanChangeLayout Then
                Me.ResetReport()
            Else
                Me.SetDatesAndPrinter(StartDate, StopDate, SortOrder, PrinterSettings)
                Me.BuildReportData()
            End If
            If ZeroThem Then
                Me.SaveReport()
            Else
                Me.PrintReport()
            End If
        End Sub
        ''' <summary>
        ''' Fills Document with one Item per employee, laid out in pages by line height, followed by
        ''' a totals Item; the employee Items and the totals Item carry the same attribute set.
        ''' </summary>
        Friend Sub BuildReportData()
            Dim rsCmd As OleDb.OleDbDataAdapter
            Dim dr As OleDb.OleDbDataReader
            Dim Header As Boolean
            Dim DataRow As DataRow
            Dim DataTable As DataTable
            Dim Decimal_FicaWages As Decimal
            Dim Decimal_FicaRate As Decimal
            Dim Decimal_FicaAtRate As Decimal
            Dim Decimal_FicaWithheld As Decimal
            Dim Decimal_FicaWagesTotal As Decimal
            Dim Decimal_FicaAtRateTotal As Decimal
            Dim Decimal_FicaWithheldTotal As Decimal
            Dim Decimal_MedWages As Decimal
            Dim Decimal_MedRate As Decimal
            Dim Decimal_MedAtRate As Decimal
            Dim Decimal_MedWithheld As Decimal
            Dim Decimal_MedWagesTotal As Decimal
            Dim Decimal_MedAtRateTotal As Decimal
            Dim Decimal_MedWithheldTotal As Decimal
            Dim Decimal_Temp As Decimal
            Dim PageNumber As Integer
            Dim Node_Recap As XmlElement
            Dim Node_Page As XmlElement = Nothing
            Dim Node_Item As XmlElement
            Dim FlagFica As String
            Dim FlagMedicare As String
            Dim SingleLine As Single

            ' These base-class steps run before any ReportData element is built;
            ' Document.DocumentElement must exist by the time ReportData is appended at the end.
            Me.BuildReportXml()
            Me.WriteLayoutXml()
            Me.AddCompanyElement(False, False)
            Me.AddReportPeriod()

            'Create the header for the output file

            Node_Recap = Document.CreateElement("ReportData")

            'Rates
            AppState.Session.Co.Cmd.CommandText = "SELECT Rate0 FROM aCoDed WHERE Anchor = " & CInt(cCoDedCode.eCoFica)
            ' Rates are stored as percentages (for example 6.2 means 6.2%), which is why they are
            ' divided by 100 when tax is recomputed below.
            Decimal_FicaRate = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
            AppState.Session.Co.Cmd.CommandText = "SELECT Rate0 FROM aCoDed WHERE Anchor = " & CInt(cCoDedCode.eCoMedicare)
            Decimal_MedRate = CDec(AppState.Session.Co.Cmd.ExecuteScalar)

                ' Rates goes directly under ReportData rather than inside a Page, and
                ' WriteReportFile finds it with //Rates/FICA and //Rates/Medicare.
                Node_Page = Document.CreateElement("Rates")

                Node_Item = Document.CreateElement("FICA")
                ' The backslash makes % a literal character, so the value is not scaled by 100:
                ' 1.45 is shown as "1.45%", and up to six decimals are kept.
                Node_Item.InnerText = Format(Decimal_FicaRate, "#0.00####\%")
                Node_Page.AppendChild(Node_Item)
                Node_Item = Document.CreateElement("Medicare")
                Node_Item.InnerText = Format(Decimal_MedRate, "#0.00####\%")
                Node_Page.AppendChild(Node_Item)

                Node_Recap.AppendChild(Node_Page)

            'Set up employee loops
            AppState.Session.Co.Cmd.CommandText = _
             "SELECT DISTINCT aEm.Id, FirstName, MiddleName, LastName, Prefix, Suffix, ListPosition " & _
             "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
             "WHERE PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# " & _
               "AND aPy.Status = " & CInt(cEnum.PyStatus.Closed) & " " & _
             "ORDER BY aEm.ListPosition"
            ' The adapter reuses the session's shared command. DISTINCT lists an employee once
            ' however many pays they have, and the rows come back in ListPosition order.
            rsCmd = New OleDb.OleDbDataAdapter
            rsCmd.SelectCommand = AppState.Session.Co.Cmd
            DataTable = New DataTable
            rsCmd.Fill(DataTable)
            PageNumber = 0
            ' Header set to True means a new Page element must be started before the next Item is
            ' added.
            Header = True
            For Each DataRow In DataTable.Rows
                If Header Then
                    PageNumber += 1
                    Node_Page = Document.CreateElement("Page")
                    Node_Page.SetAttribute("Number", PageNumber)
                    Header = False
                    ' SingleLine tracks the vertical print position and starts 1.3 heading heights
                    ' below the layout's start.
                    SingleLine = Layout.StartPosition + Layout.HeadingHeight * 1.3
                End If
                Node_Item = Document.CreateElement("Item")
                Node_Item.SetAttribute("Type", "Data")
                Node_Item.InnerText = cGen.FormatName(AppState.Company.NameFormat, CStr(DataRow("FirstName")), CStr(DataRow("MiddleName")), CStr(DataRow("LastName")), CStr(DataRow("Prefix")), CStr(DataRow("Suffix")))

                'FICA
                Decimal_FicaWages = 0
                ' The per-employee sums are cleared here, while the totals variables keep
                ' accumulating across all employees.
                Decimal_FicaAtRate = 0
                Decimal_FicaWithheld = 0
                'Medicare
                Decimal_MedWages = 0
                Decimal_MedAtRate = 0
                Decimal_MedWithheld = 0

                '//////// PIVOT SEARCH \\\\\\\\\
                AppState.Session.Co.Cmd.CommandText = _
                 "SELECT aCoDed.Anchor, aPyDed.Pot, aPyDed.Amount " & _
                 "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                 "WHERE PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "# " & _
                   "AND aPy.Status = " & CInt(cEnum.PyStatus.Closed) & " " & _
                   "AND (aCoDed.Anchor = " & CInt(cCoDedCode.eCoFica) & " " & _
                    "OR aCoDed.Anchor = " & CInt(cCoDedCode.eCoMedicare) & ") " & _
                   "AND aPy.IdEm = " & CInt(DataRow("Id"))
                ' The reader runs on the same shared command, so it has to be closed before the
                ' next employee's query is issued.
                dr = AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    ' Any row that is not FICA is treated as Medicare, because the query returns
                    ' only those two anchors.
                    If CInt(dr("Anchor")) = cCoDedCode.eCoFica Then
                        Decimal_Temp = CDec(dr("Pot"))
                        Decimal_FicaWages += Decimal_Temp
                        Decimal_FicaWagesTotal += Decimal_Temp
                        ' Tax is rounded per deduction row before summing, to match per-pay
                        ' withholding. For example, two rows with Pot 100.05 at 6.2 give 6.20
                        ' each, so 12.40 in total, whereas rounding 200.10 × 6.2% once would give
                        ' 12.41.
                        Decimal_Temp = cGen.Round(CDec(dr("Pot")) * Decimal_FicaRate / 100, cEnum.Round.Normal)
                        Decimal_FicaAtRate += Decimal_Temp
                        Decimal_FicaAtRateTotal += Decimal_Temp
                        Decimal_Temp = CDec(dr("Amount"))
                        Decimal_FicaWithheld += Decimal_Temp
                        Decimal_FicaWithheldTotal += Decimal_Temp
                    Else 'COMedicare
                        Decimal_Temp = CDec(dr("Pot"))
                        Decimal_MedWages += Decimal_Temp
                        Decimal_MedWagesTotal += Decimal_Temp
                        Decimal_Temp = cGen.Round(CDec(dr("Pot")) * Decimal_MedRate / 100, cEnum.Round.Normal)
                        Decimal_MedAtRate += Decimal_Temp
                        Decimal_MedAtRateTotal += Decimal_Temp
                        Decimal_Temp = CDec(dr("Amount"))
                        Decimal_MedWithheld += Decimal_Temp
                        Decimal_MedWithheldTotal += Decimal_Temp
                    End If
                Loop
                dr.Close()

                'FICA
                Node_Item.SetAttribute("FICAWages", Format(Decimal_FicaWages, "0.00"))
                Node_Item.SetAttribute("FICAAtRate", Format(Decimal_FicaAtRate, "0.00"))
                Node_Item.SetAttribute("FICAWithheld", Format(Decimal_FicaWithheld, "0.00"))
                ' Even a one-cent difference between the recomputed tax and the withheld amount
                ' sets the "?" flag.
                If Decimal_FicaAtRate <> Decimal_FicaWithheld Then
                    FlagFica = "?"
                Else
                    FlagFica = ""
                End If
                Node_Item.SetAttribute("FICAFlag", FlagFica)

                'Medicare
                Node_Item.SetAttribute("MedWages", Format(Decimal_MedWages, "0.00"))
                Node_Item.SetAttribute("MedAtRate", Format(Decimal_MedAtRate, "0.00"))
                Node_Item.SetAttribute("MedWithheld", Format(Decimal_MedWithheld, "0.00"))
                If Decimal_MedAtRate <> Decimal_MedWithheld Then
                    FlagMedicare = "?"
                Else
                    FlagMedicare = ""
                End If
                Node_Item.SetAttribute("MedFlag", FlagMedicare)

                Node_Page.AppendChild(Node_Item)

                ' After a line is placed, the page is closed when one more line would pass
                ' BreakPosition. The next row then opens a new page, and a partly filled page is
                ' left open for the totals.
                SingleLine += Layout.BodyHeight
                If SingleLine + Layout.BodyHeight > Layout.BreakPosition Then
                    Node_Recap.AppendChild(Node_Page)
                    Header = True
                End If
            Next
            ' With no employees, Header is still True from its start value, so the totals get page
            ' 1. When the last page was just closed, the totals start a fresh page; otherwise they
            ' share the current one.
            If Header Or IsNothing(Node_Page) Then
                PageNumber += 1
                Node_Page = Document.CreateElement("Page")
                Node_Page.SetAttribute("Number", PageNumber)
            End If

                'Totals
                Node_Item = Document.CreateElement("Item")
                Node_Item.SetAttribute("Type", "Total")
                Node_Item.InnerText = "Totals:"
                'FICA
                Node_Item.SetAttribute("FICAWages", Format(Decimal_FicaWagesTotal, "0.00"))
                Node_Item.SetAttribute("FICAAtRate", Format(Decimal_FicaAtRateTotal, "0.00"))
                Node_Item.SetAttribute("FICAWithheld", Format(Decimal_FicaWithheldTotal, "0.00"))
                If Decimal_FicaAtRateTotal <> Decimal_FicaWithheldTotal Then
                    FlagFica = "?"
                Else
                    FlagFica = ""
                End If
                Node_Item.SetAttribute("FICAFlag", FlagFica)
                'Medicare
                Node_Item.SetAttribute("MedWages", Format(Decimal_MedWagesTotal, "0.00"))
                Node_Item.SetAttribute("MedAtRate", Format(Decimal_MedAtRateTotal, "0.00"))
                Node_Item.SetAttribute("MedWithheld", Format(Decimal_MedWithheldTotal, "0.00"))
                If Decimal_MedAtRateTotal <> Decimal_MedWithheldTotal Then
                    FlagMedicare = "?"
                Else
                    FlagMedicare = ""
                End If
                Node_Item.SetAttribute("MedFlag", FlagMedicare)
                Node_Page.AppendChild(Node_Item)

                ' This appends whichever page holds the totals: the open partial page or the one
                ' just created.
                Node_Recap.AppendChild(Node_Page)
            Document.DocumentElement.AppendChild(Node_Recap)

            ' PageNumber now equals the number of Page elements written.
            LastPage2 = PageNumber
        End Sub
        ''' <summary>
        ''' Runs when the display window raises ClickFile and opens the export form, whose
        ''' ClickCreateFile event is wired to WriteReportFile.
        ''' </summary>
        Friend Sub ShowFileForm() Handles bf_Display.ClickFile
            bf_File = New frmRxToFile(Identifier2)
            bf_File.txtReport.Text = ReportTitle
            bf_File.MdiParent = AppState.Session.fPrimary
            bf_File.Show()
        End Sub
        ''' <summary>
        ''' Writes one line per Item, in document order, to the file chosen in the export options,
        ''' with optional quoting, a heading row and the totals line.
        ''' </summary>
        Friend Sub WriteReportFile() Handles bf_File.ClickCreateFile
            Dim cRpFI As cRpFile
            Dim fs As System.IO.StreamWriter = Nothing
            Dim Quote As String
            Dim Delimiter As String
            Dim DirNotFoundExc As System.IO.DirectoryNotFoundException
            Dim UnauthExc As UnauthorizedAccessException
            Dim GeneralExc As Exception

            cRpFI = New cRpFile(Identifier2)
            If cRpFI.OptionQuotes Then
                Quote = """"
            Else
                Quote = ""
            End If
            ' An unrecognised delimiter setting leaves Delimiter empty, so the fields are written
            ' back to back.
            Select Case cRpFI.Delimiter
                Case RpDelimiter.Tab : Delimiter = vbTab
                Case RpDelimiter.Comma : Delimiter = ","
                Case RpDelimiter.Semicolon : Delimiter = ";"
                Case RpDelimiter.Space : Delimiter = " "
                Case Else : Delimiter = ""
            End Select

            Try
                fs = New System.IO.StreamWriter(cRpFI.FileSpec)
                'Header
                If cRpFI.OptionHeading Then
                    fs.Write(Quote & "Employee" & Quote & Delimiter)
                    fs.Write(Quote & "FICA Wages" & Quote & Delimiter)
                    ' The rate headings reuse the formatted Rates text, giving labels such as "At
                    ' 6.20%".
                    fs.Write(Quote & "At " & Document.SelectSingleNode("//Rates/FICA").InnerText & Quote & Delimiter)
                    fs.Write(Quote & "Withheld" & Quote & Delimiter)
                    fs.Write(Quote & "Med Wages" & Quote & Delimiter)
                    fs.Write(Quote & "At " & Document.SelectSingleNode("//Rates/Medicare").InnerText & Quote & Delimiter)
                    fs.Write(Quote & "Withheld" & Quote)
                    fs.WriteLine("")
                End If

                'Body
                Dim Node As XmlNode
                ' Data items come back page by page and the single totals item comes last; it is
                ' written only when OptionTotals is set.
                For Each Node In Document.SelectNodes("//Page/Item")
                    If Node.Attributes("Type").Value = "Data" Or cRpFI.OptionTotals Then
                        fs.Write(Quote & Node.InnerText & Quote & Delimiter)
                        fs.Write(Quote & Node.Attributes("FICAWages").Value & Quote & Delimiter)
                        fs.Write(Quote & Node.Attributes("FICAAtRate").Value & Quote & Delimiter)
                        fs.Write(Quote & Node.Attributes("FICAWithheld").Value & Quote & Delimiter)
                        fs.Write(Quote & Node.Attributes("MedWages").Value & Quote & Delimiter)
                        fs.Write(Quote & Node.Attributes("MedAtRate").Value & Quote & Delimiter)
                        fs.Write(Quote & Node.Attributes("MedWithheld").Value & Quote)
                        fs.WriteLine("")
                    End If
                Next
                ' The writer is also closed in Finally, so the file handle is released even when a
                ' write throws after it was opened.
                fs.Close()

                MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch DirNotFoundExc
                MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Catch UnauthExc
                MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Catch GeneralExc
                MessageBox.Show(GeneralExc.ToString)
            Finally
                If Not fs Is Nothing Then fs.Close()
            End Try
        End Sub

    End Class
End Namespace
