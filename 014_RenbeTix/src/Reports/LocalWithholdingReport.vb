' Builds a withholding report for one deduction hook. LoadTotals sums subject wages (Pot), tax
' withheld (Amount) and deposits from the database into pay-date, month and quarter totals.
' BuildXmlDocument turns those totals into numbered Page elements of Row elements under Document.
' RunReport and the no-dialog PrintReport load and then build in that order, while the setup
' dialog and Rebuild only rebuild the XML and so need totals already loaded. CreateReportFile
' writes the same Row elements to a delimited text file, so the file mirrors the built pages row
' for row.
#Region " Imports "

Imports System.Data.OleDb
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support

#End Region

Namespace Reports
Friend Class LocalWithholdingReport
  Inherits ReportPrinterBase

#Region " Internal Structures "

  ''' <summary>
  ''' Holds one pay date's summed Pot and Amount. Its CompareTo returns -1 when the other date is
  ''' later, so PayDates.Sort orders the rows by ascending PayDate. Passing anything other than an
  ''' RpPayDateType makes the CType cast throw.
  ''' </summary>
  Friend Structure RpPayDateType
    Implements IComparable
    Public PayDate As Date
    Public Month As Integer
    Public Quarter As Integer
    Public Pot As Decimal
    Public Amount As Decimal

    Friend Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
      Dim d1 As RpPayDateType
      d1 = CType(obj, RpPayDateType)
      If (d1.PayDate > Me.PayDate) Then
        Return -1
      ElseIf (d1.PayDate = Me.PayDate) Then
        Return 0
      Else
        Return 1
      End If
    End Function

  End Structure

  ''' <summary>
  ''' Totals for one calendar month; Months is indexed 1 to 12 by month number, and slot 0 is never
  ''' filled.
  ''' </summary>
  Friend Structure RpMonthType
    Public Index As Integer
    Public Name As String
    Public Pot As Decimal
    Public Amount As Decimal
    Public Deposit As Decimal
  End Structure

  ''' <summary>
  ''' Totals for one quarter; Quarters slots 0 to 3 are filled per quarter and slot 4 accumulates
  ''' every loaded row, giving the period total.
  ''' </summary>
  Friend Structure RpQuarterType
    Public Index As Integer
    Public Name As String
    Public Pot As Decimal
    Public Amount As Decimal
    Public Deposit As Decimal
  End Structure


#End Region

#Region "Constructor, xx_New, xx_Initialize, xx_Closing"

  ''' <summary>
  ''' The hook ID becomes IdRef, which every query in LoadTotals and every ReadSetting call use as
  ''' their filter, and it also supplies the deduction's name at the front of the title.
  ''' </summary>
  Friend Sub New(ByVal vnHookID As Integer)
    MyBase.New()

    Identifier2 = cEnum.RpIdentifier.PayLocalWithholdingTax
    ReportTitle = Deduction.GetTitle(vnHookID) & msTITLE
    IdRef = vnHookID

    HelpTopic = msREPORTNAME

    ' When the user lacks this permission, RunReport and PrintReport skip date entry and data
    ' loading and call ResetReport instead.
    CanChangeLayout = AppState.Session.Permissions.Checked(sAccessName)

    AllowableDates2 = cEnum.RpAllowableDates.DateThru
    DefaultDates2 = cEnum.RpDefaultDates.Today
    IsFiltered = True
    HasData2 = True
    ApplyPrinterSettings(False, False, "**", vnHookID)


  End Sub


  Private Shared msTITLE As String = " Income Tax Withholding Report"
  Private Shared sAccessName As cEnum.UserPermission = cEnum.UserPermission.RpTaxPayrollReg
  Private Shared msREPORTNAME As String = "RpTX_LocalWH"

  Public Shared Function BuildTitle(ByVal nHookId As Integer) As String
    Return Deduction.GetTitle(nHookId) & msTITLE
  End Function

  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(sAccessName)
  End Function

  Public Shared Function GetReportId() As String
    Return msREPORTNAME
  End Function


#End Region

  ''' <summary>
  ''' Declared WithEvents so that CreateReportFile can handle the file form's ClickCreateFile event;
  ''' OpenFileForm assigns it.
  ''' </summary>
  Protected WithEvents bf_File As frmRxToFile

#Region " Report Screen "

  Public Sub ShowOptions()
    Dim frm As IncomeTaxReportSetupForm
    frm = New IncomeTaxReportSetupForm(Identifier2, "**", IdRef)
    frm.ShowDialog()
    frm.Dispose()
  End Sub

#Region "   Dialog Screen Events "


  ' . Setup
  Private Sub bf_display_click_setup() Handles bf_Display.ClickSetup

    ' Rebuilds the XML from the totals already in PayDates, Months and Quarters without calling
    ' LoadTotals, so an earlier load must have run.
    Dim fr As IncomeTaxReportSetupForm
    fr = New IncomeTaxReportSetupForm(Identifier2, "**", IdRef)
    If (fr.ShowDialog() = DialogResult.OK) Then
      BuildXmlDocument()
      ShowDisplayWindow(False)
    End If
    fr.Dispose()

  End Sub


  ' . Report
  Public Sub RunReport()

    ' Without layout permission the report is shown through ResetReport, and no dates are prompted
    ' and no totals are loaded.
    If (CanChangeLayout = False) Then
      ResetReport()
      ShowDisplayWindow(True)
      Exit Sub
    End If

    ' Cancelling the date prompt on first start removes the report's entry from the session form
    ' stack instead of showing an empty window.
    If (PromptDates("") = DialogResult.OK) Then
      LoadTotals()
      BuildXmlDocument()
      ShowDisplayWindow(True)
    Else
      'screen canceled while starting, close the screen
      AppState.Session.FormStack.Pop()
    End If

  End Sub


  ' . No Dialog
  Public Overloads Sub PrintReport(ByVal dDateFr As Date, ByVal dDateTo As Date, ByVal sOptions As String, ByVal prtSettings As Printing.PrinterSettings, ByVal Preview As Boolean)

    ' The Preview flag picks between SaveReport and the base PrintReport overload once the XML is
    ' ready, whichever branch built it.
    If CanChangeLayout = False Then
      ResetReport()
    Else
      SetDatesAndPrinter(dDateFr, dDateTo, sOptions, prtSettings)

      LoadTotals()
      BuildXmlDocument()
    End If

    If Preview Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub


#End Region

#End Region


#Region " Build Data "

  ''' <summary>
  ''' Filled by LoadTotals, one entry per distinct pay date with a Pot row; BuildXmlDocument reads
  ''' it and sorts it in place.
  ''' </summary>
  Private PayDates As Generic.List(Of RpPayDateType)
  Private Months(12) As RpMonthType
  Private Quarters(4) As RpQuarterType

  Public Sub LoadTotals()

    Dim sqlDbReader As OleDbDataReader
    Dim iDpoID As Integer
    Dim MonthApply As Integer
    Dim Quarter As Integer
    Dim dPayDate As Date
    Dim iMonth As Integer
    Dim iQuarter As Integer
    Dim udtPayDate As RpPayDateType
    Dim i As Integer

    ' Every call starts from fresh totals, so running the report again for new dates never adds
    ' onto the old sums.
    PayDates = New Generic.List(Of RpPayDateType)

    For iMonth = 1 To 12
      Months(iMonth) = New RpMonthType
      Months(iMonth).Index = iMonth
      Months(iMonth).Name = cGen.MonthsAsString(iMonth)
      Months(iMonth).Pot = 0
      Months(iMonth).Amount = 0
      Months(iMonth).Deposit = 0
    Next

    ' The loop includes slot 4, so the period total is cleared along with the four quarters.
    For iQuarter = 0 To 4
      Quarters(iQuarter) = New RpQuarterType
      Quarters(iQuarter).Index = iQuarter
      Quarters(iQuarter).Name = cGen.QuarterAsString(iQuarter)
      Quarters(iQuarter).Pot = 0
      Quarters(iQuarter).Amount = 0
      Quarters(iQuarter).Deposit = 0
    Next

    'load deds since Pets do not have tax ids and should be excluded
    AppState.Session.Co.Cmd.CommandText = "SELECT PayDate, SUM(aPyDed.Pot) AS TotalPot" _
                              & " FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed" _
                              & " WHERE aCoDed.IdHook = " & IdRef _
                              & " AND aPy.Status = " & 1 _
                              & " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#" _
                              & " GROUP BY PayDate ORDER BY PayDate"

    sqlDbReader = AppState.Session.Co.Cmd.ExecuteReader()
    While (sqlDbReader.Read())
      dPayDate = CType(sqlDbReader.Item("PayDate"), Date)
      MonthApply = Month(dPayDate)
      Quarter = cGen.Quarter(dPayDate)

      udtPayDate = New RpPayDateType
      udtPayDate.PayDate = dPayDate
      udtPayDate.Month = MonthApply
      udtPayDate.Quarter = Quarter
      udtPayDate.Pot = CType(sqlDbReader.Item("TotalPot"), Decimal)
      PayDates.Add(udtPayDate)

      ' Each pay date's wages go into its month, its quarter and slot 4. For example, a date in a
      ' third-quarter month adds to that month, to that quarter's slot and to the period total.
      Months(MonthApply).Pot += udtPayDate.Pot
      Quarters(Quarter).Pot += udtPayDate.Pot
      Quarters(4).Pot += udtPayDate.Pot
    End While
    sqlDbReader.Close()


    AppState.Session.Co.Cmd.CommandText = "SELECT PayDate, SUM(aPyDed.Amount) AS TotalAmount" _
                               & " FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed" _
                               & " WHERE aCoDed.IdHook = " & IdRef _
                               & " AND aPy.Status = " & 1 _
                               & " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) & "#" _
                               & " GROUP BY PayDate ORDER BY PayDate"
    sqlDbReader = AppState.Session.Co.Cmd.ExecuteReader()
    While (sqlDbReader.Read())
      dPayDate = CType(sqlDbReader.Item("PayDate"), Date)
      MonthApply = Month(dPayDate)
      Quarter = cGen.Quarter(dPayDate)
      ' Tax amounts are matched to the dates found by the Pot query. An amount row whose date had
      ' no Pot row finds no match and is left out of all totals.
      For i = 0 To PayDates.Count - 1
        udtPayDate = PayDates(i)
        If (udtPayDate.PayDate = dPayDate) Then
          udtPayDate.Amount += CType(sqlDbReader.Item("TotalAmount"), Decimal)
          PayDates(i) = udtPayDate
          ' udtPayDate.Amount holds exactly this row's sum here, because the new struct started at
          ' zero and GROUP BY returns each date only once.
          Months(MonthApply).Amount += udtPayDate.Amount
          Quarters(Quarter).Amount += udtPayDate.Amount
          Quarters(4).Amount += udtPayDate.Amount
          Exit For
        End If
      Next
    End While
    sqlDbReader.Close()

    AppState.Session.Co.Cmd.CommandText = "SELECT aCoDpo.Id FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id=aCoDpoLine.IdCoDpo) INNER JOIN aCoDed ON aCoDpoLine.Id=aCoDed.IdCoDpoLine WHERE aCoDed.Id = " & IdRef
    ' This ID links the hook's deduction to its deposit schedule; the deposit query below filters
    ' aPmt by it.
    iDpoID = CType(AppState.Session.Co.Cmd.ExecuteScalar, Integer)

    ' Deposits are grouped by MonthApply (1 to 12, to index Months) over the months of
    ' DateStart2..DateEnd2, like the pay date sums.
    AppState.Session.Co.Cmd.CommandText = "SELECT MonthApply, SUM(ApplyAmount) as TotalDeposit" _
                              & " FROM aPmt" _
                              & " WHERE IdCoDpo = " & iDpoID _
                              & " AND Status = " & 1 _
                              & " AND MonthApply BETWEEN ? AND ?" _
                              & " GROUP BY MonthApply" _
                              & " ORDER BY MonthApply"
    ' The command text uses positional ? placeholders, so these two parameters must be added in
    ' this order: start month first, then end month.
    AppState.Session.Co.Cmd.Parameters.Add("@MonthStart", OleDbType.Integer).Value = Month(DateStart2)
    AppState.Session.Co.Cmd.Parameters.Add("@MonthEnd", OleDbType.Integer).Value = Month(DateEnd2)
    sqlDbReader = AppState.Session.Co.Cmd.ExecuteReader()
    While (sqlDbReader.Read())
      MonthApply = CType(sqlDbReader.Item("MonthApply"), Integer)
      Quarter = cGen.Quarter(MonthApply)
      Months(MonthApply).Deposit += CType(sqlDbReader.Item("TotalDeposit"), Decimal)
      Quarters(Quarter).Deposit += CType(sqlDbReader.Item("TotalDeposit"), Decimal)
      Quarters(4).Deposit += CType(sqlDbReader.Item("TotalDeposit"), Decimal)
    End While
    sqlDbReader.Close()
    ' Cmd is shared across the session, so its parameters are cleared to keep them from binding to
    ' the next command that reuses it.
    AppState.Session.Co.Cmd.Parameters.Clear()

  End Sub

#End Region


#Region " Report Data "

  ''' <summary>
  ''' Rebuilds and shows the display from the current totals, like the setup dialog path; it does
  ''' not reload data.
  ''' </summary>
  Friend Sub Rebuild()

    BuildXmlDocument()
    ShowDisplayWindow(True)

  End Sub


  Public Sub BuildXmlDocument()

    Dim bPrintMonths As Boolean
    Dim bPrintByQuarter As Boolean

    Dim iCurrentLine As Single
    Dim iPageNo As Integer
    Dim bMakeNewPage As Boolean
    Dim iQTrFr As Integer
    Dim iQtrTo As Integer
    Dim bFirstItem As Boolean
    Dim iQuarter As Integer

    Dim bIncludeFEIN As Boolean

    Dim PayDate As RpPayDateType

    Dim xmlPage, xmlRow As XmlElement

    Dim sFeinLine As String

    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    AddReportPeriod()

    'build heading lines
    sFeinLine = ""
    ' Page 1 reserves two extra body lines when the FEIN line is included, and CreateReportFile
    ' checks the Include attribute set below.
    bIncludeFEIN = ReadSetting(cEnum.RpIdentifier.PayLocalWithholdingTax, "**", IdRef, 6, "Include FEIN", "0")

    If bIncludeFEIN Then
      sFeinLine = "FEIN: " & AppState.Session.Co.GetSetting("Federal", "EIN", "") & vbTab & "   "
    End If

    xmlRow = Document.CreateElement("IdLine")
    xmlRow.InnerText = sFeinLine
    xmlRow.SetAttribute("Include", bIncludeFEIN)
    Document.DocumentElement.AppendChild(xmlRow)


    ' Pay-date detail rows print only for option 0, month summary rows for options 0 and 1, and
    ' quarter rows for every option.
    Select Case CType(ReadSetting(cEnum.RpIdentifier.PayLocalWithholdingTax, "**", IdRef, 6, "Data Option", "1"), Integer)
      Case 0
        bPrintMonths = True  'Monthly Details only
        bPrintByQuarter = True
      Case 1
        bPrintMonths = False  'Quarters only
        bPrintByQuarter = True
      Case 2
        bPrintMonths = False
        bPrintByQuarter = False  'Annual only
    End Select

    iQTrFr = cGen.Quarter(DateStart2)
    iQtrTo = cGen.Quarter(DateEnd2)

    bFirstItem = True
    iPageNo = 0
    bMakeNewPage = True

    ' Sorting uses RpPayDateType.CompareTo, so detail rows within each month come out in date
    ' order.
    PayDates.Sort()

    ' iQuarter runs over month numbers, not quarters, covering whole quarters from the start
    ' date's quarter to the end date's quarter. Each pass may print that month's pay-date rows,
    ' then the month summary row, then a quarter row after months 3, 6, 9 and 12.
    For iQuarter = cGen.FirstMonthOfQuarter(iQTrFr) To cGen.LastMonthOfQuarter(iQtrTo)

      For Each PayDate In PayDates

        If (PayDate.Month = iQuarter) Then

          If (bPrintMonths) Then

            ' Pages are created lazily: a page starts only when a row needs one, and it is
            ' appended to Document only once it fills or at the very end.
            If bMakeNewPage Then
              iPageNo += 1
              xmlPage = Document.CreateElement("Page")
              xmlPage.SetAttribute("Number", iPageNo)
              bMakeNewPage = False
              ' The first row position leaves room for the heading, 1.3 heading heights below
              ' StartPosition.
              iCurrentLine = Layout.StartPosition + Layout.HeadingHeight * 1.3
              If iPageNo = 1 Then
                If bIncludeFEIN Then iCurrentLine = iCurrentLine + Layout.BodyHeight * 2
              End If
            End If

            xmlRow = Document.CreateElement("Row")
            xmlRow.InnerText = Format(PayDate.PayDate, AppState.Session.Co.DateFormat)
            ' Space marks the first detail row of each month; bFirstItem is reset to True after
            ' every month, and that row also advances by half an extra body line.
            xmlRow.SetAttribute("Space", CStr(bFirstItem))
            xmlRow.SetAttribute("Gap", False)
            xmlRow.SetAttribute("Indent", True)
            xmlRow.SetAttribute("Pot", Format(PayDate.Pot, "0.00"))
            xmlRow.SetAttribute("Amount", Format(PayDate.Amount, "0.00"))
            xmlRow.SetAttribute("Deposit", "")
            xmlPage.AppendChild(xmlRow)

            If bFirstItem = True Then iCurrentLine = iCurrentLine + Layout.BodyHeight * 0.5
            bFirstItem = False

            iCurrentLine = iCurrentLine + Layout.BodyHeight

            ' A page closes when the next row would cross BreakPosition, and the following row
            ' then opens a new page.
            If (iCurrentLine + Layout.BodyHeight) > Layout.BreakPosition Then
              Document.DocumentElement.AppendChild(xmlPage)
              bMakeNewPage = True
            End If
          End If


        End If

      Next


      bFirstItem = True

      If bPrintByQuarter Then

        If bMakeNewPage Then
          iPageNo += 1
          xmlPage = Document.CreateElement("Page")
          xmlPage.SetAttribute("Number", iPageNo)
          bMakeNewPage = False
          iCurrentLine = Layout.StartPosition + Layout.HeadingHeight * 1.3
          If iPageNo = 1 Then
            If bIncludeFEIN Then iCurrentLine = iCurrentLine + Layout.BodyHeight * 2
          End If
        End If

        xmlRow = Document.CreateElement("Row")
        xmlRow.InnerText = Months(iQuarter).Name
        xmlRow.SetAttribute("Space", False)
        xmlRow.SetAttribute("Gap", False)
        xmlRow.SetAttribute("Indent", False)
        xmlRow.SetAttribute("Pot", Format(Months(iQuarter).Pot, "0.00"))
        xmlRow.SetAttribute("Amount", Format(Months(iQuarter).Amount, "0.00"))
        xmlRow.SetAttribute("Deposit", Format(Months(iQuarter).Deposit, "0.00"))

        xmlPage.AppendChild(xmlRow)
        iCurrentLine = iCurrentLine + Layout.BodyHeight

        If (iCurrentLine + Layout.BodyHeight) > Layout.BreakPosition Then
          Document.DocumentElement.AppendChild(xmlPage)
          bMakeNewPage = True
        End If

      End If


      Select Case iQuarter
        Case 3, 6, 9, 12

          If bMakeNewPage Then
            iPageNo += 1
            xmlPage = Document.CreateElement("Page")
            xmlPage.SetAttribute("Number", iPageNo)
            bMakeNewPage = False
            iCurrentLine = Layout.StartPosition + Layout.HeadingHeight * 1.3
            If iPageNo = 1 Then
              If bIncludeFEIN Then iCurrentLine = iCurrentLine + Layout.BodyHeight * 2
            End If
          End If

          xmlRow = Document.CreateElement("Row")
          ' Month 3 maps to slot 0 and month 12 to slot 3, matching how LoadTotals filled
          ' Quarters.
          xmlRow.InnerText = Quarters(CInt(iQuarter / 3 - 1)).Name
          xmlRow.SetAttribute("Space", False)
          ' Gap is set only when month rows print, and the extra body-height advance two lines
          ' down keeps the line count in step with it.
          xmlRow.SetAttribute("Gap", bPrintByQuarter)
          xmlRow.SetAttribute("Indent", False)
          xmlRow.SetAttribute("Pot", Format(Quarters(CInt(iQuarter / 3 - 1)).Pot, "0.00"))
          xmlRow.SetAttribute("Amount", Format(Quarters(CInt(iQuarter / 3 - 1)).Amount, "0.00"))
          xmlRow.SetAttribute("Deposit", Format(Quarters(CInt(iQuarter / 3 - 1)).Deposit, "0.00"))
          xmlPage.AppendChild(xmlRow)

          iCurrentLine = iCurrentLine + Layout.BodyHeight
          If bPrintByQuarter = True Then iCurrentLine = iCurrentLine + Layout.BodyHeight

          If (iCurrentLine + Layout.BodyHeight) > Layout.BreakPosition Then
            Document.DocumentElement.AppendChild(xmlPage)
            bMakeNewPage = True
          End If

      End Select
    Next

    ' The slot-4 total row is added only when the period covers more than one quarter.
    If (iQTrFr <> iQtrTo) Then
      If bMakeNewPage Then
        iPageNo += 1
        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", iPageNo)
        bMakeNewPage = False
        iCurrentLine = Layout.StartPosition + Layout.HeadingHeight * 1.3
        If iPageNo = 1 Then
          If bIncludeFEIN Then iCurrentLine = iCurrentLine + Layout.BodyHeight * 2
        End If
      End If
      xmlRow = Document.CreateElement("Row")
      xmlRow.InnerText = Quarters(4).Name
      xmlRow.SetAttribute("Space", False)
      xmlRow.SetAttribute("Gap", False)
      xmlRow.SetAttribute("Indent", False)
      xmlRow.SetAttribute("Pot", Format(Quarters(4).Pot, "0.00"))
      xmlRow.SetAttribute("Amount", Format(Quarters(4).Amount, "0.00"))
      xmlRow.SetAttribute("Deposit", Format(Quarters(4).Deposit, "0.00"))
      xmlPage.AppendChild(xmlRow)
    End If

    ' Appends the last, partly filled page; a page already appended on its break is not appended
    ' twice.
    If bMakeNewPage = False Then
      Document.DocumentElement.AppendChild(xmlPage)

    End If
    LastPage2 = iPageNo

  End Sub

#End Region


#Region "   Load Screen "


  ' . File i/o General Settings
  Friend Sub OpenFileForm() Handles bf_Display.ClickFile

    bf_File = New frmRxToFile(Identifier2)
    bf_File.txtReport.Text = ReportTitle
    bf_File.MdiParent = AppState.Session.fPrimary
    bf_File.Show()

  End Sub

#End Region


  ''' <summary>
  ''' Every field, the last one included, is followed by the delimiter, and each field is wrapped in
  ''' a double quote when OptionQuotes is set.
  ''' </summary>
  Friend Sub CreateReportFile() Handles bf_File.ClickCreateFile

    Dim clsFile As New cRpFile(Identifier2)

    Dim sList As System.IO.StreamWriter = Nothing

    Dim sFileHdrD As String
    Dim sFileHdrQ As String

    Select Case clsFile.OptionQuotes
      Case True
        sFileHdrQ = Chr(34)
      Case False
        sFileHdrQ = ""
    End Select

    Select Case clsFile.Delimiter
      Case cEnum.RpDelimiter.Tab : sFileHdrD = vbTab
      Case cEnum.RpDelimiter.Comma : sFileHdrD = ","
      Case cEnum.RpDelimiter.Semicolon : sFileHdrD = ";"
      Case cEnum.RpDelimiter.Space : sFileHdrD = " "
      Case Else : sFileHdrD = ""
    End Select

    Dim nRow As XmlNode

    Try
      sList = New System.IO.StreamWriter(clsFile.FileSpec)

      'heading line
      If clsFile.OptionHeading Then

        nRow = Document.SelectSingleNode("//IdLine")
        ' Include holds the Boolean written by BuildXmlDocument, stored as text and converted back
        ' to Boolean here.
        If nRow.Attributes("Include").Value Then
          sList.Write(sFileHdrQ) : sList.Write(nRow.InnerText) : sList.Write(sFileHdrQ)
          sList.Write(sFileHdrD)
          sList.WriteLine("")
        End If

        sList.Write(sFileHdrQ) : sList.Write("Period") : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)

        sList.Write(sFileHdrQ) : sList.Write("Subject Wages") : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)
        sList.Write(sFileHdrQ) : sList.Write("Tax Withheld") : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)

        sList.Write(sFileHdrQ) : sList.Write("Deposits") : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)

        sList.WriteLine("")

      End If
      'data lines
      For Each nRow In Document.SelectNodes("//Page/Row")
        sList.Write(sFileHdrQ) : sList.Write(nRow.InnerText) : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)
        sList.Write(sFileHdrQ) : sList.Write((nRow.Attributes("Pot").Value)) : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)
        sList.Write(sFileHdrQ) : sList.Write((nRow.Attributes("Amount").Value)) : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)
        sList.Write(sFileHdrQ) : sList.Write((nRow.Attributes("Deposit").Value)) : sList.Write(sFileHdrQ)
        sList.Write(sFileHdrD)


        sList.WriteLine("")
      Next
      sList.Close()
      MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    Catch DirNotFound As System.IO.DirectoryNotFoundException
      MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch UnauthorizedAccess As UnauthorizedAccessException
      MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch ex As Exception
      ' Errors other than a bad path or denied access are shown with their full exception text.
      MessageBox.Show(ex.ToString)
    Finally
      If sList IsNot Nothing Then sList.Close()
    End Try

  End Sub


End Class
End Namespace
