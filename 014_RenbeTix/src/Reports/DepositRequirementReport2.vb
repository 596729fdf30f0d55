' Builds and outputs a payroll deposit report that adds net pay, taxes and deductions for the
' chosen pay dates into one required deposit total. BuildReportData is the core step. It reads
' totals from AddupCalculator and writes them into the base class's XML Document as Page elements
' that hold Item rows, starting a new page whenever the next line would pass the layout's break
' position. ShowReport and ProcessReport call BuildReportData only when the user's permission
' allows layout changes; otherwise they reset the report. DoCreateFile later reads the finished
' Page/Item XML back through RpXML and writes it out as a delimited text file.
Imports System.Xml
Imports RenbeTix.Support
Namespace Reports
Friend Class DepositRequirementReport2
  Inherits ReportPrinterBase
  ''' <summary>
  ''' Shared so that the static getters below can return the title, permission and id without
  ''' creating an instance.
  ''' </summary>
  Private Shared m_UserDesc As String = "Form 1099 Deposit Requirement Report"
  Private Shared m_User As cEnum.UserPermission = cEnum.UserPermission.RpPD1099_Deposit
  Private Shared m_Code As String = "RpPD1099_Deposit"
  Friend Sub New()
    Identifier2 = cEnum.RpIdentifier.RpPD1099_Deposit
    ReportTitle = m_UserDesc
    ' This flag decides the path taken in ShowReport and ProcessReport: only when it is True is
    ' report data rebuilt from payroll totals.
    CanChangeLayout = AppState.Session.Permissions.Checked(m_User)
    AllowableDates2 = cEnum.RpAllowableDates.PayDates
    DefaultDates2 = cEnum.RpDefaultDates.LastPayDate
    HelpTopic = m_Code
    HasData2 = True
    ApplyPrinterSettings(False, False, "**", 0)

  End Sub
#Region "ReturnDefaults"
  Public Shared Function GetReportTitle() As String
    Return m_UserDesc
  End Function
  Public Shared Function HasPermission() As Boolean
    Return AppState.Session.Permissions.Checked(m_User)
  End Function
  Public Shared Function GetReportId() As String
    Return m_Code
  End Function
#End Region
#Region "ShowReport"
  Public Sub ShowReport()
    If CanChangeLayout = False Then
      ResetReport()
      ShowDisplayWindow(True)
    ElseIf PromptDates("") = Windows.Forms.DialogResult.OK Then
      Me.BuildReportData()
      ShowDisplayWindow(True)
    Else
      AppState.Session.FormStack.Pop()
    End If
  End Sub
#End Region
#Region "ProcessReport"
  Public Sub ProcessReport(ByVal StartDate As Date, ByVal EndDate As Date, ByVal DateType As String, ByVal PrinterSettings As Printing.PrinterSettings, ByVal Preview As Boolean)
    If CanChangeLayout = False Then
      ResetReport()
    Else
      SetDatesAndPrinter(StartDate, EndDate, DateType, PrinterSettings)
      Me.BuildReportData()
    End If
    ' When Preview is True the report is saved; otherwise it goes to the printer.
    If Preview = True Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub
#End Region
#Region "BuildReportData"
  Public Sub BuildReportData()

    ' The base document and its layout, company and period elements must exist before any Page is
    ' built, because Document, Layout and the period dates are used below.
    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    AddReportPeriod()
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    'create the root element to store all the information for the report
    Dim XmlPayroll As XmlElement
    Dim XmlReportData As XmlElement = Document.CreateElement("ReportData")
    Dim CurrentPageNumber As Integer = 1
    'create the page element to store the information for this page
    XmlPayroll = Document.CreateElement("Page")
    XmlPayroll.SetAttribute("Number", CurrentPageNumber)
    'initialize the vertical position of the next entry to be written out
    Dim VertPos As Single = Layout.StartPosition
    'calculate pay check totals
    Dim PayView As AddupCalculator.PaAddupType = AddupCalculator.BuildPayTotals(DateStart2, DateEnd2, False)
    Dim CalcTotalDeposit As Decimal
    'add net pay to page
    If PayView.TotalNegativeNet = 0 Then
      XmlPayroll.AppendChild(AddLine("Net Pay", PayView.TotalNet, PayView.TotalNet, "SingleItem"))
      CalcTotalDeposit += PayView.TotalNet
      ' Subtotal-style lines advance two body heights, which leaves a blank line after the total.
      VertPos += (Layout.BodyHeight * 2)

    Else
      XmlPayroll.AppendChild(AddLine("Net Pay", PayView.TotalNet, "", "SubItem"))
      VertPos += Layout.BodyHeight
      XmlPayroll.AppendChild(AddLine("Negative Net Pay Amount", Math.Abs(PayView.TotalNegativeNet), "", "SubItem"))
      VertPos += Layout.BodyHeight
      XmlPayroll.AppendChild(AddLine("Total Net to Be Deposited", "", PayView.TotalNet + Math.Abs(PayView.TotalNegativeNet), "SubTotal"))
      VertPos += (Layout.BodyHeight * 2)
      CalcTotalDeposit += (PayView.TotalNet + Math.Abs(PayView.TotalNegativeNet))
    End If


    Dim ThisEntryHasData As Boolean = False
    Dim DeductionTotal As Decimal = 0
    Dim Counter As Integer = 0

    ' The progress maximum counts every TaxData entry, including the ones the filter below skips,
    ' so the bar reaches its end after the loop.
    AppState.MainForm.ProgressStart("Generating Report", PayView.TaxData.GetUpperBound(0) + 1)
    Dim x As Integer = 0

    ' The same array is scanned twice: first for taxes, then for deductions. Entries of the other
    ' kind, or with HasTaxDataInPay False, add nothing.
    For i As Integer = 0 To PayView.TaxData.GetUpperBound(0)
      x = x + 1
      AppState.MainForm.ProgressUpdate(x, "")
      If PayView.TaxData(i).TaxDed = TaxDeductionKind.Tax AndAlso PayView.TaxData(i).HasTaxDataInPay = True Then
        XmlPayroll.AppendChild(AddLine(RenbeTix.clsCoTax.GetTitle(i), PayView.TaxData(i).Amount, "", "SubItem"))
        DeductionTotal += PayView.TaxData(i).Amount
        VertPos += (Layout.BodyHeight)
        ' The test checks whether one more line would still fit. If it would not, the full page is
        ' appended to ReportData and a fresh numbered Page takes its place with VertPos reset.
        If VertPos + Layout.BodyHeight > Layout.BreakPosition Then
          'done with current page, write out all entries for page so far, and start a new page
          XmlReportData.AppendChild(XmlPayroll)
          CurrentPageNumber += 1
          VertPos = Layout.StartPosition
          XmlPayroll = Document.CreateElement("Page")
          XmlPayroll.SetAttribute("Number", CurrentPageNumber)
        End If
        ThisEntryHasData = True
        Counter += 1
      End If
    Next
    ' The Taxes subtotal and its addition to the deposit happen only if at least one tax line was
    ' written.
    If ThisEntryHasData Then
      XmlPayroll.AppendChild(AddLine("Taxes", "", DeductionTotal, "SubTotal"))
      VertPos += (Layout.BodyHeight * 2)
      CalcTotalDeposit += DeductionTotal
    End If
    AppState.MainForm.ProgressEnd()

    ' This page check runs between sections so that the deductions block starts on a new page when
    ' the taxes subtotal filled the current one.
    If VertPos + Layout.BodyHeight > Layout.BreakPosition Then
      'done with current page, write out all entries for page so far, and start a new page
      XmlReportData.AppendChild(XmlPayroll)
      CurrentPageNumber += 1
      VertPos = Layout.StartPosition
      XmlPayroll = Document.CreateElement("Page")
      XmlPayroll.SetAttribute("Number", CurrentPageNumber)
    End If

    ' These accumulators are reset so that the deductions subtotal does not include the tax
    ' amounts.
    ThisEntryHasData = False
    DeductionTotal = 0
    Counter = 0
    AppState.MainForm.ProgressStart("Generating Report", PayView.TaxData.GetUpperBound(0) + 1)
    x = 0
    For i As Integer = 0 To PayView.TaxData.GetUpperBound(0)
      x = x + 1
      AppState.MainForm.ProgressUpdate(x, "")
      If PayView.TaxData(i).TaxDed = TaxDeductionKind.Deduction AndAlso PayView.TaxData(i).HasTaxDataInPay = True Then
        XmlPayroll.AppendChild(AddLine(RenbeTix.clsCoTax.GetTitle(i), PayView.TaxData(i).Amount, "", "SubItem"))
        DeductionTotal += PayView.TaxData(i).Amount
        VertPos += (Layout.BodyHeight)
        ThisEntryHasData = True
        Counter += 1
        If VertPos + Layout.BodyHeight > Layout.BreakPosition Then
          'done with current page, write out all entries for page so far, and start a new page
          XmlReportData.AppendChild(XmlPayroll)
          CurrentPageNumber += 1
          VertPos = Layout.StartPosition
          XmlPayroll = Document.CreateElement("Page")
          XmlPayroll.SetAttribute("Number", CurrentPageNumber)
        End If
      End If
    Next
    If ThisEntryHasData Then
      XmlPayroll.AppendChild(AddLine("Deductions", "", DeductionTotal, "SubTotal"))
      VertPos += (Layout.BodyHeight * 2)
      CalcTotalDeposit += DeductionTotal
    End If
    AppState.MainForm.ProgressEnd()

    If VertPos + Layout.BodyHeight > Layout.BreakPosition Then
      'done with current page, write out all entries for page so far, and start a new page
      XmlReportData.AppendChild(XmlPayroll)
      CurrentPageNumber += 1
      VertPos = Layout.StartPosition
      XmlPayroll = Document.CreateElement("Page")
      XmlPayroll.SetAttribute("Number", CurrentPageNumber)
    End If

    ' The grand total always goes on the current page, and that last page is always appended, even
    ' when it holds only this line.
    XmlPayroll.AppendChild(AddLine("Total Deposit Requirement", "", CalcTotalDeposit, "GrandTotal"))
    XmlReportData.AppendChild(XmlPayroll)
    Document.DocumentElement.AppendChild(XmlReportData)

    ' LastPage2 records the total number of pages built.
    LastPage2 = CurrentPageNumber
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Sub
#End Region
#Region " Add Line "
  ''' <summary>
  ''' Amount and SubTotal are strings, so the Decimal arguments passed by callers are converted
  ''' implicitly. An empty string leaves that cell blank; any other value goes through CDec and is
  ''' written with two decimals, for example 1050 becomes "1050.00".
  ''' </summary>
  Private Function AddLine(ByVal Title As String, ByVal Amount As String, ByVal SubTotal As String, ByVal LineType As String) As XmlElement
    Dim XmlAdd As XmlElement = Document.CreateElement("Item")
    XmlAdd.SetAttribute("Type", LineType)
    Dim XmlTemp As XmlElement = Document.CreateElement("Name")
    XmlTemp.InnerText = Title
    XmlAdd.AppendChild(XmlTemp)
    XmlTemp = Document.CreateElement("Amount")
    If Amount <> "" Then
      XmlTemp.InnerText = Format(CDec(Amount), "0.00")
    Else
      XmlTemp.InnerText = ""
    End If
    XmlAdd.AppendChild(XmlTemp)
    XmlTemp = Document.CreateElement("Subtotal")
    If SubTotal <> "" Then
      XmlTemp.InnerText = Format(CDec(SubTotal), "0.00")
    Else
      XmlTemp.InnerText = ""
    End If
    XmlAdd.AppendChild(XmlTemp)
    Return XmlAdd
  End Function
#End Region
#Region "File Report"
  Protected WithEvents mf_File As RenbeTix.frmRxToFile
  Protected Overridable Sub DoFile() Handles bf_Display.ClickFile
    mf_File = New RenbeTix.frmRxToFile(Identifier2)
    mf_File.MdiParent = AppState.Session.fPrimary
    mf_File.Show()
  End Sub
  Protected Overridable Sub DoCreateFile() Handles mf_File.ClickCreateFile
    Dim oRpFile As RenbeTix.cRpFile = New RenbeTix.cRpFile(Identifier2)
    Dim strQuote As String
    ' With OptionQuotes, every field, headings included, is wrapped in double quotes.
    If oRpFile.OptionQuotes Then
      strQuote = Chr(34)
    Else
      strQuote = ""
    End If
    Dim strDelimiter As String
    Select Case oRpFile.Delimiter
      Case cEnum.RpDelimiter.Tab
        strDelimiter = Chr(9)
      Case cEnum.RpDelimiter.Comma
        strDelimiter = Chr(44)
      Case cEnum.RpDelimiter.SemiColon
        strDelimiter = Chr(59)
      Case cEnum.RpDelimiter.Space
        strDelimiter = Chr(32)
      ' An unrecognised delimiter setting makes the delimiter empty, so the fields on each row run
      ' together.
      Case Else
        strDelimiter = ""
    End Select
    Dim sw As New System.IO.StreamWriter(oRpFile.FileSpec)
    ' The Finally block closes the file even if writing fails. In that case the exception carries
    ' on past it, and the success message is not shown.
    Try
      If oRpFile.OptionHeading Then
        'write the field headers

        sw.Write(strQuote)
        sw.Write("Item")
        sw.Write(strQuote)
        sw.Write(strDelimiter)
        sw.Write(strQuote)
        sw.Write("Amount")
        sw.Write(strQuote)
        sw.Write(strDelimiter)
        sw.Write(strQuote)
        sw.Write("Subtotal")
        sw.Write(strQuote)
        ' A delimiter follows every field, including the last one, so each row ends with a
        ' trailing delimiter before the line break.
        sw.Write(strDelimiter)
        sw.WriteLine("")
      End If
      Dim NodeItem As Xml.XmlNode
      ' The "//Page" query returns every Page element in document order, so rows come out in the
      ' same order as the on-screen report.
      For Each NodePage As Xml.XmlNode In RpXML.SelectNodes("//Page")
        For Each NodeItem In NodePage.SelectNodes("Item")


          ' GrandTotal rows are written only when OptionTotals is set; all other item types are
          ' always written.
          If (NodeItem.Attributes("Type").Value <> "GrandTotal" Or oRpFile.OptionTotals = True) Then
            sw.Write(strQuote)
            sw.Write(NodeItem.SelectSingleNode("Name").InnerText)
            sw.Write(strQuote)
            sw.Write(strDelimiter)
            sw.Write(strQuote)
            sw.Write(NodeItem.SelectSingleNode("Amount").InnerText)
            sw.Write(strQuote)
            sw.Write(strDelimiter)
            sw.Write(strQuote)
            sw.Write(NodeItem.SelectSingleNode("Subtotal").InnerText)
            sw.Write(strQuote)
            sw.Write(strDelimiter)
            sw.WriteLine("")
          End If
        Next
      Next

    Finally
      sw.Close()
    End Try
    MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub
#End Region
End Class
End Namespace
