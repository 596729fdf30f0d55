Imports RenbeTix

Namespace Reports
''' <summary>
''' Lists each employee's FUTA wages, exempt, excess and taxable amounts from closed pay records in
''' a date range. The rows are paged into XML for display and print, with a totals row.
''' </summary>
Friend Class FutaWageListReport
  Inherits ReportItemBase


#Region " Shared Declarations "

  Private Shared ReportTitleText As String = "Federal Unemployment (FUTA) Wage List"
  Private Shared ReportPermissionId As Support.cEnum.UserPermission = Support.cEnum.UserPermission.Document_FUTA_Report
  Private Shared HelpTopicName As String = "RpTX_FUTAWageList"

#End Region


#Region " Constructor "

  Friend Sub New()
    Me.Identifier2 = Support.cEnum.RpIdentifier.TX_FUTAWageList
    Me.ReportTitle = ReportTitleText
    Me.HelpTopic = HelpTopicName
    ' CanChangeLayout carries the report permission. Both run methods generate data only when it
    ' is set.
    Me.CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermissionId)
    Me.AllowableDates2 = Support.cEnum.RpAllowableDates.DateRange
    Me.DefaultDates2 = Support.cEnum.RpDefaultDates.CurrentYear
    Me.HasData2 = True
    Me.ApplyPrinterSettings(False, False, "**", 0)
  End Sub

#End Region


#Region " Core Support Methods "

  Public Shared Function GetReportTitle() As String
    Return ReportTitleText
  End Function

  Public Shared Function HasReportPermission() As Boolean
    Return AppState.Session.Permissions.Checked(ReportPermissionId)
  End Function

  ''' <summary>
  ''' Without layout permission no date prompt is shown and the reset report is displayed.
  ''' Cancelling the prompt pops the form stack and shows nothing.
  ''' </summary>
  Public Sub RunWithPrompt()
    ' Check permission
    If Not Me.CanChangeLayout Then
      ' No permission - reset the report
      Me.ResetReport()
      ' Show the display window
      Me.ShowDisplayWindow(True)
    Else
      ' Permission - continue
      If (Me.PromptDates("") = DialogResult.OK) Then
        ' Execute report task/function
        Me.GenerateReport()
        ' Show the display window
        Me.ShowDisplayWindow(True)
      Else
        ' User Cancel - exit function here
        AppState.Session.FormStack.Pop()
      End If ' (Me.PromptDates("")=DialogResult.OK)
    End If ' (Not CanChangeLayout)
  End Sub

  Public Sub RunForRange(ByVal dateStart As Date, _
                         ByVal dateEnd As Date, _
                         ByVal printerName As String, _
                         ByVal settings As System.Drawing.Printing.PrinterSettings, _
                         ByVal saveToFile As Boolean)
    ' Check permission
    If Not Me.CanChangeLayout Then
      ' No permission - reset the report
      Me.ResetReport()
    Else
      ' Permission - continue
      Me.SetDatesAndPrinter(dateStart, _
                            dateEnd, _
                            printerName, _
                            settings)
      ' Execute report task/function
      Me.GenerateReport()
    End If ' (Not CanChangeLayout)
    ' This runs even when permission was missing, so the reset report is saved or printed.
    If saveToFile Then
      Me.SaveReport()
    Else
      ' Print the report
      Me.PrintReport()
    End If ' (saveToFile)
  End Sub

#End Region


#Region " Report Specific Code "

  ''' <summary>
  ''' Holds the per-employee fields gathered before the amount queries run.
  ''' </summary>
  Private Structure RpDataType
    Dim IdEm As Integer
    Dim Name As String
    Dim SSAN As String
  End Structure

  Private Sub GenerateReport()
    ' Provide Cursor feedback
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    ' Build the spec for the report
    Me.BuildReportXml()
    ' Write the layout
    Me.WriteLayoutXml()
    ' Add the company element
    Me.AddCompanyElement(False, False)
    ' Add the report period
    Me.AddReportPeriod()
    ' Define variables -----------------------------------------------'   
    Dim dr As OleDb.OleDbDataReader
    Dim wages, exempt, excess, taxable, totalWages, totalExempt, totalExcess, totalTaxable As Decimal
    Dim rowCount, futaDedId, _
        recordCount As Integer
    Dim employees As New List(Of RpDataType)
    Dim employee As RpDataType
    ' Create a report data element
    Dim reportData As Xml.XmlElement = Me.Document.CreateElement("ReportData")
    ' Create a page element
    Dim page As Xml.XmlElement
    ' Create an employee row element for reuse
    Dim row As Xml.XmlElement
    ' Create a cell element for reuse
    Dim cell As Xml.XmlElement
    ' Get line position variables
    Dim linePosition As Single
    ' Body rows start one and a half heading heights below StartPosition. For example, start 100
    ' and heading 20 give 130.
    Dim topPosition As Single = Me.Layout.StartPosition + CSng(Me.Layout.HeadingHeight + (Me.Layout.HeadingHeight / 2))
    '------------------------------------------------------------------'   

    ' Locate the FUTA deduction id
    AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor = " & Support.cEnum.CmTax_Anchor.FUTA
    ' This id is the key of the FUTA deduction in aPyDed and also the bit position tested in the
    ' income and deduction Flags.
    futaDedId = CInt(AppState.Session.Co.Cmd.ExecuteScalar)
    ' Build the employee dataset
    employees = New List(Of RpDataType)
    ' The condition on aPy means only employees with at least one closed pay record, at any date,
    ' are listed, once each through DISTINCT. Employees with no pay in the chosen range still get
    ' a row of zeros.
    AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT aEm.Id, SSAN, Prefix, FirstName, MiddleName, LastName, Suffix, ListPosition " & _
                                          "FROM aEm " & _
                                          "LEFT JOIN aPy ON aEm.Id = aPy.IdEm " & _
                                          "WHERE aPy.Status = " & Support.cEnum.PyStatus.Closed & _
                                          " ORDER BY aEm.ListPosition"
    ' The whole list is read and the reader closed before the per-employee queries, because those
    ' queries reuse the same command.
    dr = AppState.Session.Co.Cmd.ExecuteReader
    While dr.Read
      employee = New RpDataType
      employee.IdEm = dr.Item("Id")
      ' A null SSAN fails the conversion to String.
      employee.SSAN = dr.Item("SSAN")
      employee.Name = Support.cGen.FormatName(CType(AppState.Session.Co.NameFormat, Support.cEnum.CoNameFormat), dr.Item("FirstName"), _
                                              dr.Item("MiddleName"), dr.Item("LastName"), _
                                              dr.Item("Prefix"), dr.Item("Suffix"))
      employees.Add(employee)
    End While ' (dr.Read)
    dr.Close()
    AppState.MainForm.ProgressStart("Generating Data:", employees.Count)
    ' Generate the report data
    rowCount = 0
    ' recordCount counts pages, not employees, and becomes LastPage2.
    recordCount = 0
    Dim firstPage As Boolean = True
    ' This page is replaced on the first employee. It survives only when there are no employees,
    ' and then it holds just the totals row.
    page = Me.Document.CreateElement("Page")
    page.SetAttribute("Number", "1")
    For Each employee In employees
      rowCount += 1
      AppState.MainForm.ProgressUpdate(rowCount, "")
      ' Set/Reset variables
      exempt = 0 : excess = 0 : wages = 0 : taxable = 0
      ' Retrieve the FUTA withholding amount
      AppState.Session.Co.Cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.ReportCode " & _
                                            "FROM (aPy " & _
                                            "INNER JOIN (aCoInc " & _
                                            "INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy) " & _
                                            "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                            "WHERE aPy.Status = " & Support.cEnum.PyStatus.Closed & _
                                            " AND PayDate BETWEEN ? AND ?" & _
                                            " AND aPyDed.IdCoDed = ?" & _
                                            " AND aPy.IdEm = ?"
      ' OleDb binds parameters by position, not name, so they must be added in the order of the ?
      ' marks: start date, end date, deduction id, employee id.
      AppState.Session.Co.Cmd.Parameters.Clear()
      AppState.Session.Co.Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = Me.DateStart2
      AppState.Session.Co.Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = Me.DateEnd2
      AppState.Session.Co.Cmd.Parameters.Add("@IdCoDed", OleDb.OleDbType.Integer).Value = futaDedId
      AppState.Session.Co.Cmd.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = employee.IdEm
      ' Loop thru the pay period
      dr = AppState.Session.Co.Cmd.ExecuteReader
      ' Only pay records that also carry a row for the FUTA deduction add income here, because the
      ' query inner-joins aPyDed on that id.
      While dr.Read
        ' Add income amount only if it's not blocked from reporting
        '  (FUTA exclusion defined on the parent income record)
        If (((CType(dr.Item("ReportCode"), Int32)) And Support.cEnum.CmReportCode.Block) <> Support.cEnum.CmReportCode.Block) Then
          ' Wages skip income whose report code has the Block bit. The excess check below does
          ' not, so blocked income can still add to excess.
          wages += CDec(dr.Item("Amount"))
        End If ' ((CType(dr.Item("ReportCode"), Int32)) And Block)
        ' Add to the excess only if the FUTA flag is set
        If Support.cGen.BitCheck(dr("Flags"), futaDedId) Then
          excess += CDec(dr.Item("Amount"))
        End If
      End While ' (dr.Read)
      dr.Close()
      AppState.Session.Co.Cmd.Parameters.Clear()
      ' Retrieve the FUTA wages and adjustments
      AppState.Session.Co.Cmd.CommandText = "SELECT aPyDed.Pot, aPyDed.Amount, aPyDed.Flags, aPyDed.IdCoDed " & _
                                            "FROM aPy INNER JOIN aPyDed " & _
                                            "ON aPy.Id = aPyDed.IdPy " & _
                                            "WHERE aPy.Status = " & Support.cEnum.PyStatus.Closed & _
                                            " AND PayDate BETWEEN ? AND ?" & _
                                            " AND aPy.IdEm = ?"
      ' Same positional rule: start date, end date, employee id. This query has no deduction id,
      ' so it returns every deduction row.
      AppState.Session.Co.Cmd.Parameters.Clear()
      AppState.Session.Co.Cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = Me.DateStart2
      AppState.Session.Co.Cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = Me.DateEnd2
      AppState.Session.Co.Cmd.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = employee.IdEm
      ' Loop thru the pay period
      dr = AppState.Session.Co.Cmd.ExecuteReader
      While dr.Read
        ' Add taxable wage potential amount
        If CInt(dr.Item("IdCoDed")) = futaDedId Then
          taxable += CDec(dr.Item("Pot"))
        End If ' (dr.Item("IdCoDed")=futaDedId)
        ' Adjust the excess for any deductions on which the FUTA flag is set
        If Support.cGen.BitCheck(dr.Item("Flags"), futaDedId) Then
          excess -= CDec(dr.Item("Amount"))
        End If
      End While ' (dr.Read)
      dr.Close()
      AppState.Session.Co.Cmd.Parameters.Clear()
      ' Excess is FUTA-flagged income, less FUTA-flagged deductions, less taxable wages. Example:
      ' 10000 flagged income, 500 flagged deductions and 7000 taxable give 2500; with wages of
      ' 10000, exempt is then 500.
      excess -= taxable
      ' Validate the wage/total amounts
      exempt = wages - taxable - excess
      If excess < 0 Then
        excess = 0
      End If
      ' Start a new page if needed
      If firstPage Then
        ' Increment the Page Count
        recordCount += 1
        ' Set the starting position
        linePosition = topPosition
        ' Create a page element
        page = Me.Document.CreateElement("Page")
        ' Set the page number property
        page.SetAttribute("Number", recordCount)
        firstPage = False
      End If ' (firstPage)
      ' Create an employee row element for reuse
      row = Me.Document.CreateElement("Employee")
      ' Set the row type property
      row.SetAttribute("Type", "Data")
      ' Update the SSAN
      cell = Me.Document.CreateElement("SSAN")
      cell.InnerText = employee.SSAN
      row.AppendChild(cell)
      cell = Me.Document.CreateElement("Name")
      cell.InnerText = employee.Name
      row.AppendChild(cell)
      cell = Me.Document.CreateElement("Wages")
      cell.InnerText = Format(wages, "0.00")
      row.AppendChild(cell)
      cell = Me.Document.CreateElement("Exempt")
      cell.InnerText = Format(exempt, "0.00")
      row.AppendChild(cell)
      cell = Me.Document.CreateElement("Excess")
      cell.InnerText = Format(excess, "0.00")
      row.AppendChild(cell)
      cell = Me.Document.CreateElement("Taxable")
      cell.InnerText = Format(taxable, "0.00")
      row.AppendChild(cell)
      ' Add the pay row to the page
      page.AppendChild(row)
      ' increment the line position
      linePosition += Me.Layout.BodyHeight
      ' A page is closed once another row would pass BreakPosition. Example: top 130, body height
      ' 15, break 200: rows sit at 130, 145, 160 and 175, then 190 + 15 > 200 closes the page with
      ' four rows.
      If (linePosition + Me.Layout.BodyHeight > Me.Layout.BreakPosition) Then
        firstPage = True
        ' This row would overfill the body space, so add the
        '  page to the data element
        reportData.AppendChild(page)
      End If
      ' Add the employee payroll totals
      totalWages += wages
      totalExempt += exempt
      ' The excess total sums clamped, non-negative values, while the exempt total includes any
      ' amount carried over from a negative excess.
      totalExcess += excess
      totalTaxable += taxable
    Next ' (employee In employees)
    ' Write out the report total line
    ' Create a report total group row element
    row = Me.Document.CreateElement("Employee")
    ' Set the row type property
    row.SetAttribute("Type", "Total")
    ' Empty SSAN cell
    cell = Me.Document.CreateElement("SSAN")
    ' The totals row goes onto the current page. If the last employee filled that page, it is
    ' already in ReportData, and appending it again moves it rather than duplicating it, so the
    ' totals row shares that page.
    cell.InnerText = ""
    row.AppendChild(cell)
    ' Update the name cell
    cell = Me.Document.CreateElement("Name")
    cell.InnerText = "Totals:"
    row.AppendChild(cell)
    cell = Me.Document.CreateElement("Wages")
    cell.InnerText = Format(totalWages, "0.00")
    row.AppendChild(cell)
    cell = Me.Document.CreateElement("Exempt")
    cell.InnerText = Format(totalExempt, "0.00")
    row.AppendChild(cell)
    cell = Me.Document.CreateElement("Excess")
    cell.InnerText = Format(totalExcess, "0.00")
    row.AppendChild(cell)
    cell = Me.Document.CreateElement("Taxable")
    cell.InnerText = Format(totalTaxable, "0.00")
    row.AppendChild(cell)
    ' Add the total row to the page
    page.AppendChild(row)
    ' Add the last page to the data element
    reportData.AppendChild(page)
    ' Add the report data node to the main XML document
    Me.Document.DocumentElement.AppendChild(reportData)
    ' Set the page count
    If recordCount = 0 Then
      ' With no employees no page was counted, but the totals-only page still exists, so at least
      ' one page is reported.
      recordCount = 1
    End If
    Me.LastPage2 = recordCount

    AppState.MainForm.ProgressEnd()
    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' Reads the rows from Me.Document, so GenerateReport must have run first. Rows are written in
  ''' document order, page by page.
  ''' </summary>
  Friend Sub WriteReportFile() Handles bf_File.ClickCreateFile
    Dim rpFile As New RenbeTix.cRpFile(Me.Identifier2)
    Dim sw As IO.StreamWriter
    Dim delimiter, quote As String
    ' Set the quote character
    If rpFile.OptionQuotes Then
      quote = """"
    Else
      quote = ""
    End If
    ' Set the delimiter
    Select Case rpFile.Delimiter
      Case Support.cEnum.RpDelimiter.Tab
        delimiter = vbTab
      Case Support.cEnum.RpDelimiter.Comma
        delimiter = ","
      Case Support.cEnum.RpDelimiter.Semicolon
        delimiter = ";"
      Case Support.cEnum.RpDelimiter.Space
        delimiter = " "
      Case Else
        ' An unknown delimiter setting writes the fields with nothing between them.
        delimiter = ""
    End Select
    Dim node As Xml.XmlNode
    Try
      sw = New IO.StreamWriter(rpFile.FileSpec)
      ' Write the heading line
      If rpFile.OptionHeading Then
        sw.Write(quote)
        sw.Write("SSAN")
        sw.Write(quote)
        sw.Write(delimiter)
        sw.Write(quote)
        sw.Write("Name")
        sw.Write(quote)
        sw.Write(delimiter)
        sw.Write(quote)
        ' The Wages column is headed "Total" in the file.
        sw.Write("Total")
        sw.Write(quote)
        sw.Write(delimiter)
        sw.Write(quote)
        sw.Write("Exempt")
        sw.Write(quote)
        sw.Write(delimiter)
        sw.Write(quote)
        sw.Write("Excess")
        sw.Write(quote)
        sw.Write(delimiter)
        sw.Write(quote)
        sw.Write("Taxable")
        sw.Write(quote)
        sw.WriteLine("")
      End If
      ' Write the employee lines
      For Each node In Me.Document.SelectNodes("//Page/Employee")
        ' Data rows are always written; the totals row is written only when OptionTotals is set.
        If node.Attributes("Type").Value = "Data" Or rpFile.OptionTotals Then
          sw.Write(quote)
          ' Only SSAN and Name are trimmed. Amounts are already fixed "0.00" text, for example
          ' 12345.6 becomes 12345.60.
          sw.Write(node.SelectSingleNode("SSAN").InnerText.Trim())
          sw.Write(quote)
          sw.Write(delimiter)
          sw.Write(quote)
          sw.Write(node.SelectSingleNode("Name").InnerText.Trim())
          sw.Write(quote)
          sw.Write(delimiter)
          sw.Write(quote)
          sw.Write(node.SelectSingleNode("Wages").InnerText)
          sw.Write(quote)
          sw.Write(delimiter)
          sw.Write(quote)
          sw.Write(node.SelectSingleNode("Exempt").InnerText)
          sw.Write(quote)
          sw.Write(delimiter)
          sw.Write(quote)
          sw.Write(node.SelectSingleNode("Excess").InnerText)
          sw.Write(quote)
          sw.Write(delimiter)
          sw.Write(quote)
          sw.Write(node.SelectSingleNode("Taxable").InnerText)
          sw.Write(quote)
          sw.WriteLine("")
        End If
      Next
      sw.Close()
      MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Catch exDirectory As IO.DirectoryNotFoundException
      MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Hand)
    Catch exAccess As UnauthorizedAccessException
      MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
    Catch exGeneral As Exception
      MessageBox.Show(exGeneral.ToString())
    End Try
  End Sub

#End Region


End Class
End Namespace
