' Builds a general ledger report as an XML tree of numbered pages, sections and debit/credit
' items. The data comes from payroll, tax deposit, deduction payment and Form 1099 totals. The
' report can then be shown, printed, saved or exported to a delimited text file. The constructor
' sets the date rules and whether the user may rebuild the report. RunReport or PrintReport then
' either resets the report or sets the dates and calls BuildReportData. BuildReportData adds one
' block for each section switched on in the general ledger export profile, formats every row
' through AppendItemNode and tracks a running vertical position to split rows across pages.
' DoCreateFile later reads those Section and Item elements back to write the file.
#Region "Imports statements"

Imports RenbeTix
Imports RenbeTix.Support.cEnum

#End Region

Namespace Reports
 ''' <summary>
 ''' Its shared members give the title, key and permission result without an instance; each instance
 ''' holds the XML built for one date range.
 ''' </summary>
 Class GeneralLedgerReport
  Inherits ReportPrinterBase
#Region "Variables and Constructors"

  ''' <summary>
  ''' Shared display name, returned by GetReportTitle and set as the ReportTitle of every instance.
  ''' </summary>
  Private Shared prmName As String = "General Ledger Report"

  ''' <summary>
  ''' Checked both by HasPermission and by the constructor when it sets CanChangeLayout.
  ''' </summary>
  Private Shared prmPermission As RenbeTix.Support.cEnum.UserPermission = UserPermission.PayrollOperator

  ''' <summary>
  ''' Used both as the help topic and as the key returned by GetReportKey.
  ''' </summary>
  Private Shared RpTitle As String = "RpPD_Ledger"

  ''' <summary>
  ''' Configures the base report before any data exists: the period is limited to a year and
  ''' defaults to the prior year.
  ''' </summary>
  Friend Sub New()

   Identifier2 = RpIdentifier.PayD_Ledger
   ReportTitle = prmName
   ' Without the permission, RunReport and PrintReport skip the date prompt and BuildReportData
   ' and call ResetReport instead.
   CanChangeLayout = AppState.Session.Permissions.Checked(prmPermission)
   AllowableDates2 = RpAllowableDates.Year
   DefaultDates2 = RpDefaultDates.PriorYear
   HelpTopic = RpTitle
   HasData2 = True

   Me.ApplyPrinterSettings(False, False, "**", 0)

  End Sub

  Public Shared Function GetReportTitle() As String

   Return prmName

  End Function

  Public Shared Function HasPermission() As Boolean

   Return AppState.Session.Permissions.Checked(prmPermission)

  End Function

  Public Shared Function GetReportKey() As String

   Return RpTitle

  End Function

#End Region
#Region "Standard report functions"

  ''' <summary>
  ''' Interactive entry point; the display window is shown only after the report has been reset or
  ''' freshly built.
  ''' </summary>
  Public Sub RunReport()

   If Not CanChangeLayout Then
    ResetReport()
    Me.ShowDisplayWindow(True)
   Else
    If Me.PromptDates("") = DialogResult.OK Then
     BuildReportData()
     Me.ShowDisplayWindow(True)
    Else
     ' Cancelling the date prompt builds nothing and pops the form stack instead of showing the
     ' window.
     AppState.Session.FormStack.Pop()
    End If
   End If

  End Sub

  ''' <summary>
  ''' Non-interactive counterpart of RunReport: the dates, strrdc and the printer settings come from
  ''' the caller and go to SetDatesAndPrinter, and blnprs chooses SaveReport over PrintReport.
  ''' </summary>
  Public Overloads Sub PrintReport(ByVal dtme1 As Date, ByVal dtme2 As Date, ByVal strrdc As String, ByVal prssettings As System.Drawing.Printing.PrinterSettings, ByVal blnprs As Boolean)

   If Not CanChangeLayout Then
    ResetReport()
   Else
    Me.SetDatesAndPrinter(dtme1, dtme2, strrdc, prssettings)
    BuildReportData()
   End If
   ' Either output call runs after the reset or the build, so it sees the data just prepared.
   If blnprs Then
    SaveReport()
   Else
    PrintReport()
   End If

  End Sub

#End Region
#Region "Unique creation functions"

  ''' <summary>
  ''' Builds the whole report for DateStart2 to DateEnd2. Blocks run in a fixed order: payroll, tax
  ''' deposits, deduction payments, Form 1099. Each block runs only when its profile setting is on.
  ''' lvDebits and lvCredits are running sums for the current block or deposit and feed its Totals
  ''' row.
  ''' </summary>
  Public Sub BuildReportData()

   Dim lvAddBuffer As Boolean
   Dim lvCredits As Decimal
   Dim lvDebits As Decimal

   Dim lvDpoNum As Integer
   Dim lvTest As Integer
   Dim lvPageNum As Integer
   Dim lvCoNum As Integer

   Dim lvCoData As ExportProfile

   Dim lvCmpAddupData As AddupCalculator.PaAddupType
   Dim lvPmtAddupData As AddupCalculator.PmtAddupType
   Dim lvPyAddupData As AddupCalculator.PyAddupType

   Dim lvPageNode As System.Xml.XmlElement
   Dim lvReportDataNode As System.Xml.XmlElement = Nothing
   lvPageNode = Nothing
   Dim lvSectionNode As System.Xml.XmlElement = Nothing
   Dim lvDisplayHeadingsNode As System.Xml.XmlElement = Nothing

   ' True means the current page is already full and attached to ReportData, so the next row must
   ' open a new Page and an untitled Section.
   lvAddBuffer = False
   BuildReportXml()
   WriteLayoutXml()
   Me.AddCompanyElement(False, False)
   AddReportPeriod()

   ' ReportData stays detached while pages are built and is attached to the document element only
   ' after the last page.
   lvReportDataNode = Document.CreateElement("ReportData")

   ' Starts as False and is switched to True at the end when more than one block was included.
   lvDisplayHeadingsNode = Document.CreateElement("DisplayHeadings")
   lvDisplayHeadingsNode.InnerText = "False"
   lvReportDataNode.AppendChild(lvDisplayHeadingsNode)

   lvPageNum = 1
   lvPageNode = Document.CreateElement("Page")
   lvPageNode.SetAttribute("Number", lvPageNum)
   ' Pagination is simulated, not measured: CurY starts one and a half heading heights below
   ' StartPosition and each row adds BodyHeight. With StartPosition 50, HeadingHeight 20,
   ' BodyHeight 15 and BreakPosition 120, CurY starts at 80, then reaches 95 and 110. Because 110
   ' plus 15 exceeds 120, the third row opens page 2 at CurY 50.
   Dim CurY As Single = Layout.StartPosition
   CurY += CSng(Layout.HeadingHeight + Layout.HeadingHeight / 2)

   ' Counts the blocks that were included; only whether it ends above 1 is used.
   lvCoNum = 0

   ' This profile supplies both the include switches and the account name of each row, looked up
   ' by category, family and index.
   lvCoData = New ExportProfile(ExIdentifier.GeneralLedger)


   '********************************************************************************
   'Seek and print payroll amounts...
   '********************************************************************************
   If lvCoData.ReadSetting("Include Payroll", "1") Then

    ' Payroll block: a single section whose debits and credits build up across all its rows.
    lvCoNum += 1
    lvDebits = 0D
    lvCredits = 0D

    '********************************************************************************
    ' Get and print data here.
    '********************************************************************************
    lvPyAddupData = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, True, True)
    ' The block title carries three leading spaces, which DoCreateFile also writes into the file.
    lvSectionNode = Document.CreateElement("Section")
    lvSectionNode.SetAttribute("Type", "   " & "Payroll Data")

    ' Index 0 is never read; an array whose upper bound is 0 gives no rows.
    For lvTest = 1 To lvPyAddupData.IncData.GetUpperBound(0)
     ' And does not short-circuit, so Amount is read even when HasIncData is False; a row prints
     ' only when the flag is set and the amount is nonzero.
     If lvPyAddupData.IncData(lvTest).HasIncData And lvPyAddupData.IncData(lvTest).Amount <> 0D Then
      ' A break deferred from an earlier row: the new section has an empty Type, so continuation
      ' pages get no repeated title.
      If lvAddBuffer Then
       lvPageNum += 1
       CurY = Layout.StartPosition
       lvPageNode = Document.CreateElement("Page")
       lvPageNode.SetAttribute("Number", lvPageNum)
       lvSectionNode = Document.CreateElement("Section")
       lvSectionNode.SetAttribute("Type", "")
       lvAddBuffer = False
      End If
      lvDebits += lvPyAddupData.IncData(lvTest).Amount
      lvSectionNode.AppendChild(AppendItemNode(clsCoInc.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.PAY, ExFamily.PAINC, lvTest), lvPyAddupData.IncData(lvTest).Amount, 0D, "Data"))
      CurY += Layout.BodyHeight
      ' When the next row would cross BreakPosition, the section and page are attached now while
      ' they are still current; the next row then opens a new page through lvAddBuffer.
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
     End If
    Next

    For lvTest = 1 To lvPyAddupData.DedData.GetUpperBound(0)
     If lvPyAddupData.DedData(lvTest).HasDedData And lvPyAddupData.DedData(lvTest).Amount <> 0D Then
      ' Only deductions paid by the company are debited. The credit loop below takes every
      ' deduction whatever the payer, each under its EMPPD account.
      If lvPyAddupData.DedData(lvTest).Payer = DedPayer.Company Then
       If lvAddBuffer Then
        lvPageNum += 1
        CurY = Layout.StartPosition
        lvPageNode = Document.CreateElement("Page")
        lvPageNode.SetAttribute("Number", lvPageNum)
        lvSectionNode = Document.CreateElement("Section")
        lvSectionNode.SetAttribute("Type", "")
        lvAddBuffer = False
       End If
       lvDebits += lvPyAddupData.DedData(lvTest).Amount
       lvSectionNode.AppendChild(AppendItemNode(Deduction.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.PAY, ExFamily.PADED, lvTest), lvPyAddupData.DedData(lvTest).Amount, 0D, "Data"))
       CurY += Layout.BodyHeight
       If CurY + Layout.BodyHeight > Layout.BreakPosition Then
        lvPageNode.AppendChild(lvSectionNode)
        lvReportDataNode.AppendChild(lvPageNode)
        lvAddBuffer = True
       End If
      End If
     End If
    Next

    ' Net pay is credited whatever its value; when it is zero, AppendItemNode leaves both amount
    ' cells empty.
    lvCredits += lvPyAddupData.TotalNet
    lvSectionNode.AppendChild(AppendItemNode("Net Pay", lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.PAY, ExFamily.DATE, 1), 0, lvPyAddupData.TotalNet, "Data"))
    CurY += Layout.BodyHeight
    If CurY + Layout.BodyHeight > Layout.BreakPosition Then
     lvPageNode.AppendChild(lvSectionNode)
     lvReportDataNode.AppendChild(lvPageNode)
     lvAddBuffer = True
    End If

    ' Company-paid deductions debited above appear again here and so balance themselves; an
    ' employee-paid deduction of 30.00 adds 30.00 to credits only.
    For lvTest = 1 To lvPyAddupData.DedData.GetUpperBound(0)
     If lvPyAddupData.DedData(lvTest).HasDedData And lvPyAddupData.DedData(lvTest).Amount <> 0D Then
      If lvAddBuffer Then
       lvPageNum += 1
       CurY = Layout.StartPosition
       lvPageNode = Document.CreateElement("Page")
       lvPageNode.SetAttribute("Number", lvPageNum)
       lvSectionNode = Document.CreateElement("Section")
       lvSectionNode.SetAttribute("Type", "")
       lvAddBuffer = False
      End If
      lvCredits += lvPyAddupData.DedData(lvTest).Amount
      lvSectionNode.AppendChild(AppendItemNode(Deduction.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.PAY, ExFamily.EMPPD, lvTest), 0D, lvPyAddupData.DedData(lvTest).Amount, "Data"))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
     End If
    Next

    ' Non-monetary income was already debited in the first income loop; crediting it to the
    ' PAINCEMP account balances it, so an 80.00 item adds 80.00 to each side.
    For lvTest = 1 To lvPyAddupData.IncData.GetUpperBound(0)
     If lvPyAddupData.IncData(lvTest).HasIncData And lvPyAddupData.IncData(lvTest).Amount <> 0D Then
      If lvPyAddupData.IncData(lvTest).IsNonMonetary Then
       If lvAddBuffer Then
        lvPageNum += 1
        CurY = Layout.StartPosition
        lvPageNode = Document.CreateElement("Page")
        lvPageNode.SetAttribute("Number", lvPageNum)
        lvSectionNode = Document.CreateElement("Section")
        lvSectionNode.SetAttribute("Type", "")
        lvAddBuffer = False
       End If
       lvCredits += lvPyAddupData.IncData(lvTest).Amount
       lvSectionNode.AppendChild(AppendItemNode(clsCoInc.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.PAY, ExFamily.PAINCEMP, lvTest), 0D, lvPyAddupData.IncData(lvTest).Amount, "Data"))
       CurY += Layout.BodyHeight
       If CurY + Layout.BodyHeight > Layout.BreakPosition Then
        lvPageNode.AppendChild(lvSectionNode)
        lvReportDataNode.AppendChild(lvPageNode)
        lvAddBuffer = True
       End If
      End If
     End If
    Next

    ' For example, income of 1000.00 and 200.00 plus a company-paid deduction of 50.00 give debits of
    ' 1250.00.
    lvSectionNode.AppendChild(AppendItemNode("Totals:", "", lvDebits, lvCredits, "Total"))
    '********************************************************************************
    CurY += Layout.BodyHeight
    ' The Totals row can itself trigger a break; no row follows in this block, so the next block's
    ' first row opens the new page.
    If CurY + Layout.BodyHeight > Layout.BreakPosition Then
     lvPageNode.AppendChild(lvSectionNode)
     lvReportDataNode.AppendChild(lvPageNode)
     lvAddBuffer = True
    End If
    ' XmlNode.AppendChild moves a node that is already in the tree, so re-appending a section
    ' attached at a break keeps one copy, now last on its page.
    lvPageNode.AppendChild(lvSectionNode)
    CurY += Layout.BodyHeight
   End If
   '********************************************************************************
   'Seek and print tax deposits...
   '********************************************************************************
   If lvCoData.ReadSetting(("Include Tax Deposits"), "0") Then

    ' Tax deposit block: one titled section per deposit, with debits and credits reset for each
    ' deposit.
    lvCoNum += 1

    ' The deduction payment block below builds its own payment addup for the same dates.
    lvPmtAddupData = AddupCalculator.BuildPaymentAddup(DateStart2, DateEnd2)
    For lvDpoNum = 1 To lvPmtAddupData.CoDpoData.GetUpperBound(0)
     ' Only deposits marked Tax belong here; deposits marked Ded go to the deduction payment
     ' block.
     If lvPmtAddupData.CoDpoData(lvDpoNum).HasDpoData And lvPmtAddupData.CoDpoData(lvDpoNum).TaxDed = TaxDeductionKind.Tax Then
      lvDebits = 0D
      lvCredits = 0D
      ' Here a pending break opens only a new Page; the titled Section created next becomes the
      ' first section on it.
      If lvAddBuffer Then
       lvPageNum += 1
       CurY = Layout.StartPosition
       lvPageNode = Document.CreateElement("Page")
       lvPageNode.SetAttribute("Number", lvPageNum)
       lvAddBuffer = False
      End If
      lvSectionNode = Document.CreateElement("Section")
      lvSectionNode.SetAttribute("Type", "   " & DpoRecord.GetTitleById(lvDpoNum))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
      ' Every nonzero line is debited under DPONONREFUND, whether or not it is a refund.
      For lvTest = 1 To lvPmtAddupData.CoDpoData(lvDpoNum).LineData.GetUpperBound(0)
       If lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).HasLineData And lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount <> 0D Then
        If lvAddBuffer Then
         lvPageNum += 1
         CurY = Layout.StartPosition
         lvPageNode = Document.CreateElement("Page")
         lvPageNode.SetAttribute("Number", lvPageNum)
         lvSectionNode = Document.CreateElement("Section")
         lvSectionNode.SetAttribute("Type", "")
         lvAddBuffer = False
        End If
        lvDebits += lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount
        lvSectionNode.AppendChild(AppendItemNode(DpoLineRecord.GetLineTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.DPO, ExFamily.DPONONREFUND, lvTest), lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount, 0D, "Data"))
        CurY += Layout.BodyHeight
        If CurY + Layout.BodyHeight > Layout.BreakPosition Then
         lvPageNode.AppendChild(lvSectionNode)
         lvReportDataNode.AppendChild(lvPageNode)
         lvAddBuffer = True
        End If
       End If
      Next
      ' The payment is credited to the CODPOPAYMENT account indexed by the deposit number, not by
      ' a line number.
      lvSectionNode.AppendChild(AppendItemNode("Deposit Amount", lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.DPO, ExFamily.CODPOPAYMENT, lvDpoNum), 0D, lvPmtAddupData.CoDpoData(lvDpoNum).PaymentAmount, "Data"))
      lvCredits += lvPmtAddupData.CoDpoData(lvDpoNum).PaymentAmount
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
      ' Refund lines are credited again under DPOREFUND. Take lines of 300.00 and 40.00, the 40.00
      ' a refund, and a payment of 300.00. Debits total 340.00, and credits are 300.00 plus 40.00,
      ' also 340.00.
      For lvTest = 1 To lvPmtAddupData.CoDpoData(lvDpoNum).LineData.GetUpperBound(0)
       If lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).HasLineData And lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount <> 0D Then
        If lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).IsRefund Then
         If lvAddBuffer Then
          lvPageNum += 1
          CurY = Layout.StartPosition
          lvPageNode = Document.CreateElement("Page")
          lvPageNode.SetAttribute("Number", lvPageNum)
          lvSectionNode = Document.CreateElement("Section")
          lvSectionNode.SetAttribute("Type", "")
          lvAddBuffer = False
         End If
         lvCredits += lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount
         lvSectionNode.AppendChild(AppendItemNode(DpoLineRecord.GetLineTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.DPO, ExFamily.DPOREFUND, lvTest), 0D, lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount, "Data"))
         CurY += Layout.BodyHeight
         If CurY + Layout.BodyHeight > Layout.BreakPosition Then
          lvPageNode.AppendChild(lvSectionNode)
          lvReportDataNode.AppendChild(lvPageNode)
          lvAddBuffer = True
         End If
        End If
       End If
      Next
      ' Per-deposit totals; this row's Type is "Totals", which DoCreateFile treats like every
      ' other non-Data row.
      lvSectionNode.AppendChild(AppendItemNode("Totals:", "", lvDebits, lvCredits, "Totals"))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
      CurY += Layout.BodyHeight
      ' Attaches the finished deposit section to the current page, moving it if a break already
      ' attached it.
      lvPageNode.AppendChild(lvSectionNode)
     End If
    Next

   End If

   ' Deduction payment block: same shape as the tax deposit block, but for deposits marked Ded and
   ' with DPD accounts.
   If lvCoData.ReadSetting(("Include Deduction Payments"), "0") Then

    lvCoNum += 1

    lvPmtAddupData = AddupCalculator.BuildPaymentAddup(DateStart2, DateEnd2)
    For lvDpoNum = 1 To lvPmtAddupData.CoDpoData.GetUpperBound(0)
     If lvPmtAddupData.CoDpoData(lvDpoNum).HasDpoData And lvPmtAddupData.CoDpoData(lvDpoNum).TaxDed = TaxDeductionKind.Ded Then
      lvDebits = 0D
      lvCredits = 0D
      If lvAddBuffer Then
       lvPageNum += 1
       CurY = Layout.StartPosition
       lvPageNode = Document.CreateElement("Page")
       lvPageNode.SetAttribute("Number", lvPageNum)
       lvSectionNode = Document.CreateElement("Section")
       lvSectionNode.SetAttribute("Type", "")
       lvAddBuffer = False
      End If
      ' Replaces any untitled section made by the pending break, so each deposit starts with its
      ' own titled section.
      lvSectionNode = Document.CreateElement("Section")
      lvSectionNode.SetAttribute("Type", "   " & DpoRecord.GetTitleById(lvDpoNum))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
      For lvTest = 1 To lvPmtAddupData.CoDpoData(lvDpoNum).LineData.GetUpperBound(0)
       If lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).HasLineData And lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount <> 0D Then
        If lvAddBuffer Then
         lvPageNum += 1
         CurY = Layout.StartPosition
         lvPageNode = Document.CreateElement("Page")
         lvPageNode.SetAttribute("Number", lvPageNum)
         lvSectionNode = Document.CreateElement("Section")
         lvSectionNode.SetAttribute("Type", "")
         lvAddBuffer = False
        End If
        lvDebits += lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount
        lvSectionNode.AppendChild(AppendItemNode(DpoLineRecord.GetLineTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.DPD, ExFamily.DPONONREFUND, lvTest), lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount, 0D, "Data"))
        CurY += Layout.BodyHeight
        If CurY + Layout.BodyHeight > Layout.BreakPosition Then
         lvPageNode.AppendChild(lvSectionNode)
         lvReportDataNode.AppendChild(lvPageNode)
         lvAddBuffer = True
        End If
       End If
      Next
      ' The deduction payment is credited to the DPD CODPOPAYMENT account, again indexed by
      ' deposit number.
      lvSectionNode.AppendChild(AppendItemNode("Payment Amount", lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.DPD, ExFamily.CODPOPAYMENT, lvDpoNum), 0D, lvPmtAddupData.CoDpoData(lvDpoNum).PaymentAmount, "Data"))
      lvCredits += lvPmtAddupData.CoDpoData(lvDpoNum).PaymentAmount
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
      For lvTest = 1 To lvPmtAddupData.CoDpoData(lvDpoNum).LineData.GetUpperBound(0)
       If lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).HasLineData And lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount <> 0D Then
        If lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).IsRefund Then
         If lvAddBuffer Then
          lvPageNum += 1
          CurY = Layout.StartPosition
          lvPageNode = Document.CreateElement("Page")
          lvPageNode.SetAttribute("Number", lvPageNum)
          lvSectionNode = Document.CreateElement("Section")
          lvSectionNode.SetAttribute("Type", "")
          lvAddBuffer = False
         End If
         lvCredits += lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount
         lvSectionNode.AppendChild(AppendItemNode(DpoLineRecord.GetLineTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.DPD, ExFamily.DPOREFUND, lvTest), 0D, lvPmtAddupData.CoDpoData(lvDpoNum).LineData(lvTest).Amount, "Data"))
         CurY += Layout.BodyHeight
         If CurY + Layout.BodyHeight > Layout.BreakPosition Then
          lvPageNode.AppendChild(lvSectionNode)
          lvReportDataNode.AppendChild(lvPageNode)
          lvAddBuffer = True
         End If
        End If
       End If
      Next
      lvSectionNode.AppendChild(AppendItemNode("Totals:", "", lvDebits, lvCredits, "Total"))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvSectionNode = Document.CreateElement("Section")
       lvSectionNode.SetAttribute("Type", "")
       lvAddBuffer = True
      End If
      CurY += Layout.BodyHeight
      lvPageNode.AppendChild(lvSectionNode)
     End If
    Next

   End If

   ' Form 1099 block: one section whose sums are reset once at its start.
   If lvCoData.ReadSetting(("Include Form 1099"), "0") Then
    'Payments to 1099.
    lvCoNum += 1
    lvDebits = 0D
    lvCredits = 0D

    ' Supplies the comparison amounts, withheld taxes and net pay for the period.
    lvCmpAddupData = AddupCalculator.BuildPayTotals(DateStart2, DateEnd2, False)

    If lvAddBuffer Then
     lvPageNum += 1
     CurY = Layout.StartPosition
     lvPageNode = Document.CreateElement("Page")
     lvPageNode.SetAttribute("Number", lvPageNum)
     lvAddBuffer = False
    End If
    lvSectionNode = Document.CreateElement("Section")
    lvSectionNode.SetAttribute("Type", "   Form 1099 Data")
    ' The title row advances CurY without a break check, so it can bring the first data row closer
    ' to a break.
    CurY += Layout.BodyHeight

    'First print all gross payments...
    For lvTest = 1 To lvCmpAddupData.CmpData.GetUpperBound(0)
     If lvCmpAddupData.CmpData(lvTest).HasCmpData And lvCmpAddupData.CmpData(lvTest).Amount <> 0D Then
      If lvAddBuffer Then
       lvPageNum += 1
       CurY = Layout.StartPosition
       lvPageNode = Document.CreateElement("Page")
       lvPageNode.SetAttribute("Number", lvPageNum)
       lvSectionNode = Document.CreateElement("Section")
       lvSectionNode.SetAttribute("Type", "")
       lvAddBuffer = False
      End If
      lvDebits += lvCmpAddupData.CmpData(lvTest).Amount
      lvSectionNode.AppendChild(AppendItemNode(ComparisonRecord.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.CMP, ExFamily.CMPAMOUNT, lvTest), lvCmpAddupData.CmpData(lvTest).Amount, 0D, "Data"))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
     End If
    Next

    ' Credits here are net pay, each withheld tax and each non-monetary amount, set against the
    ' gross amounts debited above.
    lvCredits += lvCmpAddupData.TotalNet
    lvSectionNode.AppendChild(AppendItemNode("Net Pay", lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.CMP, ExFamily.DATE, 1), 0, lvCmpAddupData.TotalNet, "Data"))
    CurY += Layout.BodyHeight
    If CurY + Layout.BodyHeight > Layout.BreakPosition Then
     lvPageNode.AppendChild(lvSectionNode)
     lvReportDataNode.AppendChild(lvPageNode)
     lvAddBuffer = True
    End If

    For lvTest = 1 To lvCmpAddupData.TaxData.GetUpperBound(0)
     If lvCmpAddupData.TaxData(lvTest).HasTaxData And lvCmpAddupData.TaxData(lvTest).Amount <> 0D Then
      If lvAddBuffer Then
       lvPageNum += 1
       CurY = Layout.StartPosition
       lvPageNode = Document.CreateElement("Page")
       lvPageNode.SetAttribute("Number", lvPageNum)
       lvSectionNode = Document.CreateElement("Section")
       lvSectionNode.SetAttribute("Type", "")
       lvAddBuffer = False
      End If
      lvCredits += lvCmpAddupData.TaxData(lvTest).Amount
      lvSectionNode.AppendChild(AppendItemNode(clsCoTax.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.CMP, ExFamily.CMPWITHHOLD, lvTest), 0D, lvCmpAddupData.TaxData(lvTest).Amount, "Data"))
      CurY += Layout.BodyHeight
      If CurY + Layout.BodyHeight > Layout.BreakPosition Then
       lvPageNode.AppendChild(lvSectionNode)
       lvReportDataNode.AppendChild(lvPageNode)
       lvAddBuffer = True
      End If
     End If
    Next

    ' Non-monetary amounts were debited with the gross payments; crediting them under PAINCEMP in
    ' the CMP category balances them.
    For lvTest = 1 To lvCmpAddupData.CmpData.GetUpperBound(0)
     If lvCmpAddupData.CmpData(lvTest).HasCmpData And lvCmpAddupData.CmpData(lvTest).Amount <> 0D Then
      If lvCmpAddupData.CmpData(lvTest).IsNonMonetary Then
       If lvAddBuffer Then
        lvPageNum += 1
        CurY = Layout.StartPosition
        lvPageNode = Document.CreateElement("Page")
        lvPageNode.SetAttribute("Number", lvPageNum)
        lvSectionNode = Document.CreateElement("Section")
        lvSectionNode.SetAttribute("Type", "")
        lvAddBuffer = False
       End If
       lvSectionNode.AppendChild(AppendItemNode(ComparisonRecord.GetTitle(lvTest), lvCoData.LoadAccountName(ExIdentifier.GeneralLedger, ExCategory.CMP, ExFamily.PAINCEMP, lvTest), 0D, lvCmpAddupData.CmpData(lvTest).Amount, "Data"))
       lvCredits += lvCmpAddupData.CmpData(lvTest).Amount
       CurY += Layout.BodyHeight
       If CurY + Layout.BodyHeight > Layout.BreakPosition Then
        lvPageNode.AppendChild(lvSectionNode)
        lvReportDataNode.AppendChild(lvPageNode)
        lvAddBuffer = True
       End If
      End If
     End If
    Next


    ' No break check follows this last Totals row; the section goes onto whatever page is current.
    lvSectionNode.AppendChild(AppendItemNode("Totals:", "", lvDebits, lvCredits, "Total"))
    lvPageNode.AppendChild(lvSectionNode)

   End If

   ' Attaches the last page; if a break already attached it, AppendChild only moves it to the same
   ' final position.
   lvReportDataNode.AppendChild(lvPageNode)

   ' ReportData must be in the document before the lookup below, because an XPath search from the
   ' document does not reach detached nodes.
   Document.DocumentElement.AppendChild(lvReportDataNode)

   ' Pages are numbered consecutively from 1, so the last number is also the page count.
   LastPage2 = lvPageNum
   ' Block titles are shown only when more than one block was included; for example, payroll plus
   ' tax deposits gives 2.
   If lvCoNum > 1 Then
    Document.SelectSingleNode("//ReportData/DisplayHeadings").InnerText = "True"
   End If

  End Sub

  ''' <summary>
  ''' Builds one detached Item element with Title, Account, Debit and Credit children, which the
  ''' caller attaches. The Type is "Data" for rows and "Total" or "Totals" for sums, and
  ''' DoCreateFile filters on it.
  ''' </summary>
  Private Function AppendItemNode(ByVal lvTitle As String, ByVal lvAccount As String, ByVal lvDebitAmt As Decimal, ByVal lvCreditAmt As Decimal, ByVal lvItemType As String) As System.Xml.XmlElement

   Dim lvTempNode As System.Xml.XmlElement

   lvTempNode = Document.CreateElement("Item")
   lvTempNode.SetAttribute("Type", lvItemType)
   Dim lvSubNode As System.Xml.XmlElement

   lvSubNode = Document.CreateElement("Title")
   lvSubNode.InnerText = lvTitle
   lvTempNode.AppendChild(lvSubNode)

   lvSubNode = Document.CreateElement("Account")
   lvSubNode.InnerText = lvAccount
   lvTempNode.AppendChild(lvSubNode)

   lvSubNode = Document.CreateElement("Debit")
   ' A zero amount becomes empty text rather than 0.00, so each row shows one side only; 1250.5
   ' becomes 1250.50.
   If lvDebitAmt <> 0D Then
    lvSubNode.InnerText = Format$(lvDebitAmt, "0.00")
   Else
    lvSubNode.InnerText = ""
   End If
   lvTempNode.AppendChild(lvSubNode)

   lvSubNode = Document.CreateElement("Credit")
   If lvCreditAmt <> 0D Then
    lvSubNode.InnerText = Format$(lvCreditAmt, "0.00")
   Else
    lvSubNode.InnerText = ""
   End If
   lvTempNode.AppendChild(lvSubNode)

   Return lvTempNode

  End Function

#End Region
#Region "Output features"

  ''' <summary>
  ''' Declared WithEvents so that DoCreateFile receives this dialog's ClickCreateFile; each DoFile
  ''' replaces it with a new dialog.
  ''' </summary>
  Protected WithEvents mf_File As RenbeTix.frmRxToFile

  Protected Overridable Sub DoFile() Handles bf_Display.ClickFile

   ' The dialog gets the same report identifier that DoCreateFile uses to load the file options.
   mf_File = New frmRxToFile(Identifier2)
   mf_File.MdiParent = AppState.Session.fPrimary
   mf_File.Show()

  End Sub

  ''' <summary>
  ''' Writes the built report as delimited text: an optional column heading row, then for each
  ''' Section an optional title line and one line per Item with title, account, debit and credit.
  ''' </summary>
  Protected Overridable Sub DoCreateFile() Handles mf_File.ClickCreateFile

   Dim lvRpFile As RenbeTix.cRpFile = New RenbeTix.cRpFile(Identifier2)
   Dim lvSw As System.IO.StreamWriter

   Dim lvQchar As String
   Dim lvDchar As String

   ' With OptionQuotes, every field, empty ones included, is wrapped in double quotes.
   If lvRpFile.OptionQuotes Then
    lvQchar = """"
   Else
    lvQchar = ""
   End If
   Select Case lvRpFile.Delimiter
    Case RpDelimiter.Tab
     lvDchar = vbTab
    Case RpDelimiter.Comma
     lvDchar = ","
    Case RpDelimiter.Semi
     lvDchar = ";"
    Case RpDelimiter.Space
     lvDchar = " "
    ' Any other delimiter value gives an empty separator, so the fields are written back to back.
    Case Else
     lvDchar = ""
   End Select

   ' A StreamWriter opened on a path creates the file, or overwrites it if it exists.
   lvSw = New System.IO.StreamWriter(lvRpFile.FileSpec)

   If lvRpFile.OptionHeading Then
    lvSw.Write(lvQchar)
    lvSw.Write("Description")
    lvSw.Write(lvQchar)
    lvSw.Write(lvDchar)
    lvSw.Write(lvQchar)
    lvSw.Write("Account")
    lvSw.Write(lvQchar)
    lvSw.Write(lvDchar)
    lvSw.Write(lvQchar)
    lvSw.Write("Debit")
    lvSw.Write(lvQchar)
    lvSw.Write(lvDchar)
    lvSw.Write(lvQchar)
    lvSw.Write("Credit")
    lvSw.Write(lvQchar)
    lvSw.WriteLine("")
   End If

   ' //Section selects sections from every page in document order, so continuation sections follow
   ' their block.
   For Each xmnSection As System.Xml.XmlNode In RpXML.SelectNodes("//Section")
    If lvRpFile.OptionHeading Then
     ' Continuation sections made at page breaks have an empty Type and print no title line; block
     ' titles keep their three leading spaces and end with a delimiter.
     If xmnSection.Attributes("Type").Value <> "" Then
      lvSw.Write(lvQchar)
      lvSw.Write(xmnSection.Attributes("Type").Value)
      lvSw.Write(lvQchar)
      lvSw.Write(lvDchar)
      lvSw.WriteLine("")
     End If
    End If

    For Each xmnItem As System.Xml.XmlNode In xmnSection.SelectNodes("Item")
     ' Data rows always print; Total and Totals rows print only when OptionTotals is set. With
     ' quotes and a comma delimiter, a net pay row of 1500.00 prints "Net Pay", its quoted
     ' account, an empty quoted debit and "1500.00".
     If xmnItem.Attributes("Type").Value = "Data" Or lvRpFile.OptionTotals Then
      lvSw.Write(lvQchar)
      lvSw.Write(xmnItem.SelectSingleNode("Title").InnerText)
      lvSw.Write(lvQchar)
      lvSw.Write(lvDchar)
      lvSw.Write(lvQchar)
      lvSw.Write(xmnItem.SelectSingleNode("Account").InnerText)
      lvSw.Write(lvQchar)
      lvSw.Write(lvDchar)
      lvSw.Write(lvQchar)
      lvSw.Write(xmnItem.SelectSingleNode("Debit").InnerText)
      lvSw.Write(lvQchar)
      lvSw.Write(lvDchar)
      lvSw.Write(lvQchar)
      lvSw.Write(xmnItem.SelectSingleNode("Credit").InnerText)
      lvSw.Write(lvQchar)
      lvSw.WriteLine("") 'Terminate line.
     End If
    Next
   Next

   ' Close flushes the written text to the file before the success message is shown.
   lvSw.Close()
   MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub

#End Region
 End Class
End Namespace
