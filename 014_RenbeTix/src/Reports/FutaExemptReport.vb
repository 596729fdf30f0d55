' Builds the FUTA exempt list: for every employee with actual pay records in the chosen dates it
' adds up income, flagged amounts and the pot of one company deduction, and lists each employee
' whose exempt amount is nonzero, followed by a grand total. RunReport (interactive, with a date
' prompt) and RunForDateRange (preset dates, then save or print) both lead to GenerateData, which
' writes paged XML into the inherited Document. ExportToFile later reads that same Document back
' into a delimited text file, so it needs GenerateData to have run first. All queries share
' Session.Co.Cmd and clear its parameters between uses.
Imports System.Data.OleDb
Imports System.Xml
Imports RenbeTix.Support.cEnum

' Rp_Tx_US_FUTAExempt:  Federal Unemployment Insurance (FUTA) Exempt List Class

Namespace Reports
    Friend Class FutaExemptReport
        Inherits ReportItemBase

        Private Shared TitleText As String = "Federal Unemployment (FUTA) Exempt List"

        Private Shared RequiredPermission As RenbeTix.Support.cEnum.UserPermission = RenbeTix.Support.cEnum.UserPermission.Rp_Tx_US_FUTAExemptList

        Private Shared HelpTopicKey As String = "RpTX_FUTAExemptList"

        Friend Sub New()
            MyBase.New()
            Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Rp_Tx_US_FUTAExemptList
            ReportTitle = TitleText
            HelpTopic = HelpTopicKey
            ' Layout editing, and so data generation in the run methods, depends on the
            ' exempt-list permission.
            CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
            AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.MonthQuarterYear
            DefaultDates2 = RenbeTix.Support.cEnum.RpDefaultDates.Year
            HasData2 = True
            ApplyPrinterSettings(False, False, "**", 0)
        End Sub

        Public Shared Function GetTitle() As String
            Return TitleText
        End Function

        Public Shared Function HasExemptListPermission() As Boolean
            Return AppState.Session.Permissions.Checked(RequiredPermission)
        End Function

        Public Sub RunReport()
            ' Without the permission the report is reset and no data is generated; with it, a
            ' cancelled date prompt pops the form the caller pushed and shows nothing.
            If CanChangeLayout = False Then
                ResetReport()
            Else
                Select Case PromptDates("")
                    Case DialogResult.OK
                        GenerateData()
                    Case Else
                        AppState.Session.FormStack.Pop()
                        Exit Sub
                End Select
            End If
            ShowDisplayWindow(True)
        End Sub

        ''' <summary>
        ''' Non-interactive run: the dates and printer are set directly, and saveToFile decides
        ''' whether the result is saved or printed.
        ''' </summary>
        Public Sub RunForDateRange(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal printerName As String, ByVal settings As Drawing.Printing.PrinterSettings, ByVal saveToFile As Boolean)
            If CanChangeLayout = False Then
                ResetReport()
            Else
                SetDatesAndPrinter(dateStart, dateEnd, printerName, settings)
                GenerateData()
            End If
            If saveToFile = True Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

        ''' <summary>
        ''' Fills Document with ReportData containing Page elements of Employee rows, sets
        ''' LastPage2, and drives the main form's progress bar and the wait cursor for the length of
        ''' the run.
        ''' </summary>
        Private Sub GenerateData()

            ' Data Declarations

            Dim reader As OleDbDataReader
            Dim newPage As Boolean
            Dim exemptAmount, grossWages, flaggedAmount, potAmount, exemptTotal As Decimal
            Dim count As Integer
            Dim idDeduction As Integer
            Dim pageNumber As Integer
            Dim employees As List(Of RpDataType)
            Dim employee As RpDataType
            Dim dataElement As XmlElement
            Dim employeeElement, pageElement, fieldElement As XmlElement
            Dim position As Single
            Dim startPosition As Single

            ' Initialize

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Initialize Report Writer

            BuildReportXml()
            WriteLayoutXml()
            AddCompanyElement(False, False)
            AddReportPeriod()

            ' Create Data Sub-Report

            dataElement = Document.CreateElement("ReportData")

            ' Initialize Layout Variables

            startPosition = Layout.StartPosition
            ' Rows start one and a half heading heights below the layout's start position; for
            ' example, a start of 100 and a heading height of 20 give 130.
            startPosition += CSng(Layout.HeadingHeight + Layout.HeadingHeight / 2)

            ' The deduction id found here is used both to filter pay deductions and as the
            ' argument checked against each row's Flags.
            AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & CInt(8)
            idDeduction = AppState.Session.Co.Cmd.ExecuteScalar

            employees = New List(Of RpDataType)
            ' The WHERE clause on aPy drops employees without an actual pay record, so the LEFT
            ' JOIN behaves like an inner join, and DISTINCT leaves one row per employee, in list
            ' order.
            AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aEm.Id, SSAN, Prefix, FirstName, MiddleName, LastName, Suffix, ListPosition FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm WHERE aPy.Status = " & CInt(Status.Actual) & " ORDER BY aEm.ListPosition"
            reader = AppState.Session.Co.Cmd.ExecuteReader
            Do While (reader.Read)
                employee = New RpDataType
                employee.IdEm = reader("Id")
                employee.SSAN = reader("SSAN")
                employee.Name = RenbeTix.Support.cGen.FormatName(AppState.Session.Co.NameFormat, reader("FirstName"), reader("MiddleName"), reader("LastName"), reader("Prefix"), reader("Suffix"))
                employees.Add(employee)
            Loop
            reader.Close()

            AppState.MainForm.ProgressStart("Generating Data:", employees.Count)

            count = 0
            pageNumber = 0
            newPage = True
            ' This starting page is replaced as soon as the first nonzero row appears; it is kept
            ' only when no employee qualifies, so the totals still have a page.
            pageElement = Document.CreateElement("Page")
            pageElement.SetAttribute("Number", "1")
            For Each employee In employees
                count += 1
                AppState.MainForm.ProgressUpdate(count)

                ' This Pay Period

                grossWages = 0
                flaggedAmount = 0
                exemptAmount = 0
                potAmount = 0

                ' OleDb binds the ? markers by position, so the parameters must be added in the
                ' same order as they appear: start date, end date, deduction id, employee id.
                AppState.Session.Co.Cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.ReportCode FROM (aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy WHERE aPy.Status = " & CInt(Status.Actual) & " AND PayDate BETWEEN ? AND ? AND aPyDed.IdCoDed = ? AND aPy.IdEm = ?"
                AppState.Session.Co.Cmd.Parameters.Clear()
                AppState.Session.Co.Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
                AppState.Session.Co.Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2
                AppState.Session.Co.Cmd.Parameters.Add("@IdCoDed", OleDbType.Integer).Value = idDeduction
                AppState.Session.Co.Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = employee.IdEm
                reader = AppState.Session.Co.Cmd.ExecuteReader
                Do While (reader.Read)
                    ' Income whose ReportCode has bit value 32 set is left out of gross wages,
                    ' though it can still add to the flagged amount.
                    If (CInt(reader("ReportCode")) And 32) <> 32 Then
                        grossWages += CDec(reader("Amount"))
                    End If
                    If RenbeTix.Support.cGen.BitCheck(reader("Flags"), idDeduction) Then
                        flaggedAmount += CDec(reader("Amount"))
                    End If
                Loop
                reader.Close()
                AppState.Session.Co.Cmd.Parameters.Clear()

                ' The second query reads every deduction in the same pay records, not just the
                ' looked-up deduction.
                AppState.Session.Co.Cmd.CommandText = "SELECT aPyDed.Pot, aPyDed.Amount, aPyDed.Flags, aPyDed.IdCoDed FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy WHERE aPy.Status = " & CInt(Status.Actual) & " AND PayDate BETWEEN ? AND ? AND aPy.IdEm = ?"
                AppState.Session.Co.Cmd.Parameters.Clear()
                AppState.Session.Co.Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart2
                AppState.Session.Co.Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd2
                AppState.Session.Co.Cmd.Parameters.Add("@IdEm", OleDbType.Integer).Value = employee.IdEm
                reader = AppState.Session.Co.Cmd.ExecuteReader
                Do While (reader.Read)
                    ' Only rows for the looked-up deduction add to the pot, while any deduction
                    ' whose flags pass BitCheck is subtracted from the flagged amount.
                    If CInt(reader("IdCoDed")) = idDeduction Then
                        potAmount += CDec(reader("Pot"))
                    End If
                    If RenbeTix.Support.cGen.BitCheck(reader("Flags"), idDeduction) Then
                        flaggedAmount -= CDec(reader("Amount"))
                    End If
                Loop
                reader.Close()
                AppState.Session.Co.Cmd.Parameters.Clear()

                flaggedAmount -= potAmount
                ' Example: gross 1000, flagged income 200, flagged deductions 50 and pot 700 make
                ' flagged 200 - 50 - 700 = -550, so exempt = 1000 - 700 - (-550) = 850.
                exemptAmount = grossWages - potAmount - flaggedAmount

                ' Employees whose exempt amount comes to zero produce no row and add nothing to
                ' the total.
                If exemptAmount <> 0 Then
                    ' A new page starts lazily, when the first row that needs it arrives, and
                    ' numbering begins at 1.
                    If newPage = True Then
                        pageNumber += 1
                        position = startPosition
                        pageElement = Document.CreateElement("Page")
                        pageElement.SetAttribute("Number", pageNumber)
                        newPage = False
                    End If
                    employeeElement = Document.CreateElement("Employee")
                    employeeElement.SetAttribute("Type", "Data")
                    fieldElement = Document.CreateElement("SSAN")
                    fieldElement.InnerText = employee.SSAN
                    employeeElement.AppendChild(fieldElement)
                    fieldElement = Document.CreateElement("Name")
                    fieldElement.InnerText = employee.Name
                    employeeElement.AppendChild(fieldElement)
                    fieldElement = Document.CreateElement("Exempt")
                    fieldElement.InnerText = Format(exemptAmount, "0.00")
                    employeeElement.AppendChild(fieldElement)
                    pageElement.AppendChild(employeeElement)
                    position += Layout.BodyHeight
                    ' The page closes when one more row would pass BreakPosition; for example, a
                    ' row height of 15 and a break at 160 stop after the row that reaches position
                    ' 160, since 160 + 15 > 160.
                    If position + Layout.BodyHeight > Layout.BreakPosition Then
                        newPage = True
                        dataElement.AppendChild(pageElement)
                    End If
                    exemptTotal += exemptAmount
                End If
            Next
            ' The totals row goes onto the current page, which is then appended; if that page was
            ' already appended at a break, AppendChild moves the same node rather than copying it.
            employeeElement = Document.CreateElement("Employee")
            employeeElement.SetAttribute("Type", "Total")
            fieldElement = Document.CreateElement("SSAN")
            fieldElement.InnerText = ""
            employeeElement.AppendChild(fieldElement)
            fieldElement = Document.CreateElement("Name")
            fieldElement.InnerText = "Totals:"
            employeeElement.AppendChild(fieldElement)
            fieldElement = Document.CreateElement("Exempt")
            fieldElement.InnerText = Format(exemptTotal, "0.00")
            employeeElement.AppendChild(fieldElement)
            pageElement.AppendChild(employeeElement)
            dataElement.AppendChild(pageElement)
            Document.DocumentElement.AppendChild(dataElement)

            ' With no qualifying employees the report still reports one page, the one holding only
            ' the totals row.
            If pageNumber = 0 Then
                pageNumber = 1
            End If
            LastPage2 = pageNumber

            AppState.MainForm.ProgressEnd()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Sub

        ''' <summary>
        ''' Writes one line per Employee row in Document order, optionally with a heading line,
        ''' quotes around each field and the totals row, using settings read from cRpFile for this
        ''' report's identifier.
        ''' </summary>
        Friend Sub ExportToFile() Handles bf_File.ClickCreateFile

            ' Data Declarations

            Dim rpFile As RenbeTix.cRpFile
            Dim writer As IO.StreamWriter
            Dim delimiter As String
            Dim quote As String
            Dim node As System.Xml.XmlNode

            ' Initialize

            rpFile = New RenbeTix.cRpFile(Identifier2)
            If rpFile.OptionQuotes = True Then
                quote = """"
            Else
                quote = ""
            End If
            ' An unrecognised delimiter setting gives an empty delimiter, so the fields run
            ' together.
            Select Case rpFile.Delimiter
                Case RenbeTix.Support.cEnum.RpDelimiter.Tab
                    delimiter = Chr(9)
                Case RenbeTix.Support.cEnum.RpDelimiter.Comma
                    delimiter = ","
                Case RenbeTix.Support.cEnum.RpDelimiter.Semicolon
                    delimiter = ";"
                Case RenbeTix.Support.cEnum.RpDelimiter.Space
                    delimiter = " "
                Case Else
                    delimiter = ""
            End Select

            Try

                writer = New IO.StreamWriter(rpFile.FileSpec)
                If rpFile.OptionHeading = True Then
                    writer.Write(quote)
                    writer.Write("SSAN")
                    writer.Write(quote)
                    writer.Write(delimiter)
                    writer.Write(quote)
                    writer.Write("Name")
                    writer.Write(quote)
                    writer.Write(delimiter)
                    writer.Write(quote)
                    writer.Write("Exempt")
                    writer.Write(quote)
                    writer.WriteLine("")
                End If

                For Each node In Document.SelectNodes("//Page/Employee")
                    ' Data rows are always written; the totals row is written only when
                    ' OptionTotals is set.
                    If node.Attributes("Type").Value = "Data" Or rpFile.OptionTotals = True Then
                        writer.Write(quote)
                        writer.Write(node.SelectSingleNode("SSAN").InnerText.Trim)
                        writer.Write(quote)
                        writer.Write(delimiter)
                        writer.Write(quote)
                        writer.Write(node.SelectSingleNode("Name").InnerText.Trim)
                        writer.Write(quote)
                        writer.Write(delimiter)
                        writer.Write(quote)
                        ' The exempt value is written as formatted by GenerateData, with two
                        ' decimals.
                        writer.Write(node.SelectSingleNode("Exempt").InnerText)
                        writer.Write(quote)
                        writer.WriteLine("")
                    End If
                Next

                writer.Close()
                System.Windows.Forms.MessageBox.Show("The file has been created successfully", "Report File", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

            Catch ex As System.IO.DirectoryNotFoundException
                System.Windows.Forms.MessageBox.Show("Could not open the file", "Invalid Path", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Catch ex As UnauthorizedAccessException
                System.Windows.Forms.MessageBox.Show("Access to the file was denied", "Access Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Holds one employee read by the first query, carrying the id used for the per-employee
        ''' queries and the text written to each row.
        ''' </summary>
        Private Structure RpDataType
            Public IdEm As Integer
            Public Name As String
            Public SSAN As String
        End Structure

    End Class
End Namespace
