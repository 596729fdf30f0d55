' Builds a report of each chosen employee's balance for every leave type in the report's item
' list, with a totals row at the end. RunReport and RunWithPrinter either restore the saved
' defaults or collect employee ids. The ids come from a SQL query, or from the employee selector,
' whose ClickDisplay event leads back into BuildReportData. BuildReportData writes the figures
' into the shared XML Document under ReportData, split into Page elements by layout heights, and
' sets LastPage2. The file export later reads that same XML back, so BuildReportData must have run
' before a file is created.
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports

    Partial Friend Class LeaveBalancesReport
        Inherits ReportItemBase

        ''' <summary>
        ''' Returned by GetTitle and copied into ReportTitle when the report is created.
        ''' </summary>
        Private Shared blId As String = "Leave Balances Report"   'Possible variable to assing identity to report
        Private Shared blViewPermission As Support.cEnum.UserPermission = cEnum.UserPermission.Run   'User pemission to access this report
        ''' <summary>
        ''' Serves both as the code returned by GetReportCode and as the help topic set in New.
        ''' </summary>
        Private Shared blName As String = "RpLV_Balances"   'Name of this report

        Public Shared Function GetTitle() As String       'Available to identify report
            Return blId
        End Function

        Public Shared Function HasPermission() As Boolean
            ' Shared, so the permission can be checked before any instance exists; New uses the
            ' same check to set CanChangeLayout.
            Return AppState.Session.Permissions.Checked(blViewPermission)
        End Function

        Public Shared Function GetReportCode() As String     'Available to serialize/deserialize
            Return blName
        End Function

        Friend Sub New()                                'New report
            Identifier2 = Global.RenbeTix.Support.cEnum.RpIdentifier.RpLeaveBalances
            ReportTitle = blId
            CanChangeLayout = AppState.Session.Permissions.Checked(blViewPermission)
            HelpTopic = blName
            ' These leave-type items become the report columns; every column loop below and the
            ' employee filter in GetEmployeeIds walk this list.
            _rpItems = LoadRpItems(Global.RenbeTix.Support.cEnum.RpIdentifier.RpLeaveBalances, True)
            IsInitialized = True
            HasData2 = True
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        Public Sub RunReport()                                ' Run report
            ' Without the permission, the saved defaults are restored and display is requested
            ' without building data here.
            If Not CanChangeLayout Then
                ResetReport()                                   'Recover default setting
                ShowDisplayWindow(True)                         'Request report generation
            Else
                SetDatesToToday()
                ' The "Select Automatic" setting, default "1", chooses between querying the
                ' employees directly and letting the user pick them; on the picker path the data
                ' is built when EmSelect raises ClickDisplay.
                If CBool(ReadDefaultSetting(Global.RenbeTix.Support.cEnum.RpIdentifier.RpLeaveBalances,
                "Select Automatic", "1")) Then
                    BuildReportData(GetEmployeeIds())
                    ShowDisplayWindow(True)                     'Request report generation
                Else
                    ShowEmSelector()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Receives the ids picked in the selector opened by RunReport and follows the same
        ''' build-then-display order as the automatic path.
        ''' </summary>
        Private Sub EmSelect_ClickDisplay(ByVal vlEmpId As List(Of Integer)) Handles EmSelect.ClickDisplay
            BuildReportData(vlEmpId)
            ShowDisplayWindow(True)
        End Sub

        ''' <summary>
        ''' Sets the period to today, applies the given printer, and builds the data; vrDisplay then
        ''' chooses saving over printing.
        ''' </summary>
        Public Sub RunWithPrinter(ByVal vrDateFrom As Date,
                      ByVal vrDateTo As Date,
                      ByVal vrCompany As String,
                      ByVal vrPrinter As System.Drawing.Printing.PrinterSettings,
                      ByVal vrDisplay As Boolean)
            If Not CanChangeLayout Then                     'Recover report default properties
                ResetReport()
            Else
                SetDatesToToday()
                ' Dates are set to today first, so SetDatesAndPrinter receives today as both start
                ' and end along with the printer.
                SetDatesAndPrinter(DateStart2, DateEnd2, Period, vrPrinter)
                BuildReportData(GetEmployeeIds())
            End If
            If vrDisplay Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub
        'Get Employyes List
        ' The balances are as of today, whatever dates a caller hands in.
        Private Sub SetDatesToToday()
            DateStart2 = Today
            DateEnd2 = Today
        End Sub

        ''' <summary>
        ''' Builds and runs a query for the ids of the employees to include and reads them in
        ''' ListPosition order, which becomes the row order of the report.
        ''' </summary>
        Private Function GetEmployeeIds() As List(Of Integer)
            Dim vlEmId As New List(Of Integer)                  'New list of Employees
            Dim vlEm As IDataReader                                 'New recordset object to get employee info
            Dim vlSql As String = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, aEm.ListPosition "
            ' With "Include Only with Leave" on (default off), employees are joined to their leave
            ' records and kept only if one matches a leave type in _rpItems; DISTINCT collapses
            ' the repeated rows that several matching leave types would give.
            If (CBool(ReadDefaultSetting(Global.RenbeTix.Support.cEnum.RpIdentifier.RpLeaveBalances, _
                     "Include Only with Leave", "0"))) Then
                vlSql += "FROM aEm INNER JOIN aEmLv ON aEm.Id = aEmLv.IdEm "
                vlSql += "WHERE ( "
                Dim SWFirstWhere As Boolean = False
                For Each yy As clsRpItem In _rpItems
                    ' SWFirstWhere puts OR only between conditions, so items 4 and 7 give "IdCoLv
                    ' = 4 OR IdCoLv = 7".
                    If SWFirstWhere Then
                        vlSql += "OR "
                    End If
                    vlSql += "IdCoLv = " & yy.IdItem & " "
                    SWFirstWhere = True
                Next
                ' With no report items the parentheses would be empty, so 1 = 0 is written instead
                ' and no employee matches.
                If Not SWFirstWhere Then
                    vlSql += "1 = 0 "
                End If
                vlSql += ") "
                ' Inactive employees are added to active ones only when "Include Inactive" is set;
                ' no other status is selected in either branch.
                If (CBool(ReadDefaultSetting(Global.RenbeTix.Support.cEnum.RpIdentifier.RpLeaveBalances, _
                        "Include Inactive", "0"))) Then
                    vlSql += "AND (aEm.Status = " & cEnum.EmStatus.ACTIVE & " OR aEm.Status = " & cEnum.EmStatus.INACTIVE & ") "
                Else
                    vlSql += "AND aEm.Status = " & cEnum.EmStatus.ACTIVE & " "
                End If
            Else                                                    'Else if employees without leave types included in report
                vlSql += "FROM aEm "
                If (CBool(ReadDefaultSetting(Global.RenbeTix.Support.cEnum.RpIdentifier.RpLeaveBalances, _
                          "Include Inactive", "0"))) Then
                    vlSql += "WHERE aEm.Status = " & cEnum.EmStatus.ACTIVE & " OR aEm.Status = " & cEnum.EmStatus.INACTIVE & " "
                Else
                    vlSql += "WHERE aEm.Status = " & cEnum.EmStatus.ACTIVE & " "
                End If
            End If
            vlSql += "ORDER BY aEm.ListPosition"
            AppState.Session.Co.Cmd.CommandText = vlSql
            vlEm = AppState.Session.Co.Cmd.ExecuteReader
            Do While vlEm.Read = True
                vlEmId.Add(CInt(vlEm.Item("Id")))
            Loop
            vlEm.Close()
            Return vlEmId
        End Function

        ''' <summary>
        ''' Appends to the Document a ReportData element holding ColumnsPerPage, a Heading of
        ''' leave-type abbreviations keyed by column number, Page elements of Data lines, and one
        ''' final Total line.
        ''' </summary>
        Public Sub BuildReportData(ByVal vrEmpId As List(Of Integer))
            Dim blPrintHeading As Boolean
            Dim vlColumnsPerPage As Integer = CInt(Me.ReadDefaultSetting("Columns Per Page", "3"))
            ' Totals are indexed by each item's ColNumber; an upper bound of vlColumnsPerPage
            ' gives indexes 0 to that value, e.g. 0 to 3 for the default of 3.
            Dim vlTotales(vlColumnsPerPage) As Decimal

            Cursor.Current = Cursors.WaitCursor

            BuildReportXml()                                            'Prepare report for next operation
            WriteLayoutXml()

            AddCompanyElement(False, False)
            AddReportPeriod()

            Dim vlRpDat As XmlElement = Document.CreateElement("ReportData")             'Data element

            Dim vlYPos, vlStartHdgPos As Single                     ' Used to detect page break
            vlStartHdgPos = Layout.StartPosition

            Dim vlEleCpPag As XmlElement = Document.CreateElement("ColumnsPerPage")
            vlEleCpPag.InnerText = vlColumnsPerPage
            vlRpDat.AppendChild(vlEleCpPag)

            'Table Heading
            Dim vlEleHdg As XmlElement = Document.CreateElement("Heading")
            Dim vlEleLn As XmlElement
            Dim vlEleVal As XmlElement
            For Each yy As clsRpItem In _rpItems
                vlEleVal = Document.CreateElement("Item")
                vlEleVal.SetAttribute("Column", yy.ColNumber)
                vlEleVal.InnerText = yy.Abbreviation
                vlEleHdg.AppendChild(vlEleVal)
            Next
            vlRpDat.AppendChild(vlEleHdg)
            ' Rows on each page start one and a half heading heights below the layout start, e.g.
            ' a start of 100 with a heading height of 20 gives 130.
            vlStartHdgPos += CSng(Layout.HeadingHeight + (Layout.HeadingHeight / 2))

            'Start printing lines
            Dim vlPageCount As Integer = 0
            blPrintHeading = True
            AppState.MainForm.ProgressStart("Generating Report", vrEmpId.Count)            'Initializes ProgressBar
            Dim C As Integer = 0                                         'Index
            For Each Id As Integer In vrEmpId
                Dim hlLvBalance As LeaveBalance
                AppState.MainForm.ProgressUpdate(C, "")                 'Update ProgressBar
                C += 1
                ' A new Page element is started for the first employee and after every break;
                ' vlEleHdg is reused to hold the page being filled.
                If blPrintHeading Then                                  'Flag used to print heading at top of page
                    vlPageCount += 1
                    vlYPos = vlStartHdgPos
                    vlEleHdg = Document.CreateElement("Page")
                    vlEleHdg.SetAttribute("Number", vlPageCount)
                    blPrintHeading = False
                End If
                'Prints one line
                vlEleLn = Document.CreateElement("Line")
                vlEleLn.SetAttribute("Type", "Data")
                vlEleVal = Document.CreateElement("Name")
                vlEleVal.InnerText = Employee.GetFormattedName(Id, AppState.Session.Co.NameFormat)
                vlEleLn.AppendChild(vlEleVal)
                'Loop for every Leave Type
                For Each yy As clsRpItem In _rpItems
                    vlEleVal = Document.CreateElement("Item")
                    vlEleVal.SetAttribute("Column", yy.ColNumber)
                    ' Each balance is computed per leave type and employee as of DateEnd2.
                    hlLvBalance = New LeaveBalance(yy.IdItem, Id, DateEnd2)
                    ' The text is rounded to two places, but the unrounded Balance goes into the
                    ' column total, so a total can differ from the sum of the shown figures by
                    ' rounding.
                    vlEleVal.InnerText = Format(hlLvBalance.Balance, "0.00")
                    vlTotales(yy.ColNumber) += hlLvBalance.Balance
                    vlEleLn.AppendChild(vlEleVal)
                Next
                vlEleHdg.AppendChild(vlEleLn)
                vlYPos += Layout.BodyHeight
                ' A page closes when one more row would pass BreakPosition. E.g. with rows of 15
                ' from 130 and a break at 200, positions reach 145, 160, 175 and 190; after the
                ' fourth row 190 + 15 = 205 exceeds 200, so four rows fit.
                If vlYPos + Layout.BodyHeight > Layout.BreakPosition Then
                    blPrintHeading = True
                    ' The closed page is attached here; the last page, still open, is attached
                    ' after the totals line.
                    vlRpDat.AppendChild(vlEleHdg)
                End If
            Next
            'Totals
            vlEleLn = Document.CreateElement("Line")
            vlEleLn.SetAttribute("Type", "Total")
            vlEleVal = Document.CreateElement("Name")
            vlEleVal.InnerText = "Totals:"
            vlEleLn.AppendChild(vlEleVal)
            For Each yy As clsRpItem In _rpItems
                vlEleVal = Document.CreateElement("Item")
                vlEleVal.SetAttribute("Column", yy.ColNumber)
                vlEleVal.InnerText = Format(vlTotales(yy.ColNumber), "0.00")
                vlEleLn.AppendChild(vlEleVal)
            Next
            ' The Total line joins the last page element; if that page was already attached at a
            ' break, appending it again just keeps it as the last child.
            vlEleHdg.AppendChild(vlEleLn)
            vlRpDat.AppendChild(vlEleHdg)
            Document.DocumentElement.AppendChild(vlRpDat)                'Save report data


            ' With no employees no Page is counted, yet LastPage2 is kept at 1 so one blank sheet
            ' is reported.
            If vlPageCount = 0 Then vlPageCount = 1               'Only blank sheet
            LastPage2 = vlPageCount                               'Report pages
            AppState.MainForm.ProgressEnd()                       'Ends ProgressBar
            Cursor.Current = Cursors.Default

        End Sub

        ''' <summary>
        ''' Exports the lines of the last built report using the file path, delimiter and options
        ''' that cRpFile holds for this report's identifier, reading the values back from Document
        ''' rather than recomputing balances.
        ''' </summary>
        Private Sub bf_File_ClickCreateFile() Handles bf_File.ClickCreateFile
            Dim hlCo As New cRpFile(Identifier2)
            Dim voStreamWriter As IO.StreamWriter = Nothing
            Dim vlColumn As Integer
            Dim vlDelim As String = ""
            Dim vlQuote As String
            If hlCo.OptionQuotes Then
                vlQuote = Chr(34)
            Else
                vlQuote = ""
            End If
            ' A delimiter value not listed here leaves vlDelim empty, so the fields run together.
            Select Case hlCo.Delimiter
                Case cEnum.RpDelimiter.TAB
                    vlDelim = Chr(9)
                Case cEnum.RpDelimiter.COMA               'Coma
                    vlDelim = ","
                Case cEnum.RpDelimiter.SEMICOLON             'SemiColon
                    vlDelim = ";"
                Case cEnum.RpDelimiter.SPACE             'Space
                    vlDelim = " "
            End Select
            ' Columns are looked up by number from 1 to the stored ColumnsPerPage; numbers with no
            ' matching Item are skipped without writing an empty field.
            Dim vlColumnsPerPage As Integer = CInt(Document.SelectSingleNode("//ColumnsPerPage").InnerText)
            'Generate the report
            Try
                voStreamWriter = New IO.StreamWriter(hlCo.FileSpec)
                'Create First Row with Headings
                If hlCo.OptionHeading Then
                    Dim vlVl As XmlNode
                    voStreamWriter.Write(vlQuote)
                    voStreamWriter.Write("Employee")                            'Empoyee Name Heading
                    voStreamWriter.Write(vlQuote)
                    For vlColumn = 1 To vlColumnsPerPage
                        vlVl = Document.SelectSingleNode("//Heading/Item[@Column=" & vlColumn & "]")
                        If Not vlVl Is Nothing Then
                            voStreamWriter.Write(vlDelim)
                            voStreamWriter.Write(vlQuote)
                            voStreamWriter.Write(vlVl.InnerText)
                            voStreamWriter.Write(vlQuote)
                        End If
                    Next
                    voStreamWriter.WriteLine("")
                End If
                'Create Data and Totals Rows
                Dim vlCol As XmlNode
                For Each vlLn As XmlNode In Document.SelectNodes("//Page/Line")       'Get all pages and items
                    ' Data lines are always written; the Total line only when the totals option is
                    ' on.
                    If vlLn.Attributes("Type").Value = "Data" Or hlCo.OptionTotals Then
                        voStreamWriter.Write(vlQuote)
                        voStreamWriter.Write(vlLn.SelectSingleNode("Name").InnerText.Trim) 'Empoyee Name
                        voStreamWriter.Write(vlQuote)
                        For vlColumn = 1 To vlColumnsPerPage
                            vlCol = vlLn.SelectSingleNode("Item[@Column=" & vlColumn & "]")
                            If Not vlCol Is Nothing Then
                                voStreamWriter.Write(vlDelim)
                                voStreamWriter.Write(vlQuote)
                                voStreamWriter.Write(vlCol.InnerText)
                                voStreamWriter.Write(vlQuote)
                            End If
                        Next
                        voStreamWriter.WriteLine("")
                    End If
                Next
                voStreamWriter.Close()
                MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch ee As System.IO.DirectoryNotFoundException
                MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ea As UnauthorizedAccessException
                MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                ' Also closes the writer after an error; on success it was already closed above.
                If voStreamWriter IsNot Nothing Then voStreamWriter.Close()
            End Try
        End Sub

    End Class
End Namespace
