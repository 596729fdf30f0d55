' Builds five company list reports (deductions, deposit types with their line items, income types,
' leave types and Form 1099 taxes) as XML that the inherited ReportPrinterBase members display or
' print. Each class follows the same path: the constructor sets the report identifier, title and a
' permission flag, and RunReport or PrintReport then either resets the report when the permission
' is absent or calls the class's Build method. Build prepares the report XML, reads record Ids in
' ListPosition order from the company database and writes one element per record into numbered
' Page elements under a ReportData element. Paging is simulated by advancing a Position counter by
' a fixed multiple of Layout.BodyHeight per record. A page is closed once the next record would
' pass Layout.BreakPosition, and the final page count is stored in LastPage2.
Imports System.Drawing.Printing
Imports System.Xml

Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
   ''' <summary>
   ''' Lists every row of aCoDed as a Deduction element, reserving eleven body lines of page height
   ''' per record.
   ''' </summary>
   Class DeductionListReport : Inherits ReportPrinterBase

      Private Shared ReportName As String = "Company Tax & Deduction List"
      ''' <summary>
      ''' The constructor's CanChangeLayout flag and HasAccess both read this one permission, so the
      ''' build gate and the access check cannot disagree.
      ''' </summary>
      Private Shared RequiredPermission As UserPermission = UserPermission.RepCompanyLists

      Public Sub New()

         MyBase.New()

         Identifier2 = RpIdentifier.CompanyDedList
         ReportTitle = ReportName
         ' CanChangeLayout also gates RunReport and PrintReport: when it is false they call
         ' ResetReport instead of building any pages.
         CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
         IsPageNumbered = False

         ApplyPrinterSettings(False, False, "**", 0)

      End Sub
      Public Shared Function GetTitle() As String
         Return ReportName
      End Function
      ''' <summary>
      ''' This is Shared, so a caller can check access and show the title before constructing the
      ''' report.
      ''' </summary>
      Public Shared Function HasAccess() As Boolean
         Return AppState.Session.Permissions.Checked(RequiredPermission)
      End Function

      ''' <summary>
      ''' Pages are built only with the permission, but the display window is shown in both cases.
      ''' </summary>
      Friend Sub RunReport()

         If Not CanChangeLayout Then
            ResetReport()
         Else
            BuildDeductionPages()
         End If

         ShowDisplayWindow(True)

      End Sub
      ''' <summary>
      ''' Dates and the given printer settings are applied before the pages are built, so the build
      ''' runs with them in place; the parameterless PrintReport then prints whatever the document
      ''' holds.
      ''' </summary>
      Friend Overloads Sub PrintReport(PrinterSettings As PrinterSettings)

         If Not CanChangeLayout Then
            ResetReport()
         Else
            SetDatesAndPrinter(Now, Now, "2009", PrinterSettings)
            BuildDeductionPages()
         End If

         PrintReport()

      End Sub

      ''' <summary>
      ''' Fills Document with company and period elements plus one ReportData element holding Page
      ''' elements, and sets LastPage2 to the number of pages created.
      ''' </summary>
      Friend Sub BuildDeductionPages()

         Dim dr As OleDb.OleDbDataReader

         Dim PageNbr As Integer
         Dim i As Integer
         Dim TestFirstPage As Boolean

         Dim qdCoDed As Deduction
         Dim alIds As New ArrayList

         Dim xeDeduction As XmlElement
         Dim xePage As XmlElement = Nothing

         Dim xeReportData As XmlElement

         Dim Position As Single

         ' These setup calls run before anything is added; the last steps append ReportData to
         ' Document.DocumentElement and read Layout values, so both must be ready by then.
         BuildReportXml()
         WriteLayoutXml()

         AddCompanyElement(False, False)
         AddReportPeriod()

         xeReportData = Document.CreateElement("ReportData")

         '==================================================

         alIds.Clear()
         ' All Ids are collected and the reader closed before any record is loaded, so the loop
         ' below runs with no open reader on the shared session command.
         AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoDed ORDER BY ListPosition"
         dr = AppState.Session.Co.Cmd.ExecuteReader
         While dr.Read
            alIds.Add(dr("Id"))
         End While
         dr.Close()

         '==================================================

         PageNbr = 0
         TestFirstPage = True

         ' With no rows the loop body never runs, no Page is created and ReportData stays empty.
         For i = 0 To alIds.Count - 1

            'The first record is always placed on a new page.
            'If a record fits on the current page then it will
            'be placed there as well. We will test before each
            'record is printed to see if it will fit on the current
            'page being built.

            If TestFirstPage Then
               PageNbr += 1
               xePage = Document.CreateElement("Page")
               xePage.SetAttribute("Number", PageNbr)
               TestFirstPage = False
               ' Each new page restarts the running height at the layout's start position.
               Position = Layout.StartPosition
            End If

            qdCoDed = New Deduction(CInt(alIds.Item(i)))

            xeDeduction = Document.CreateElement("Deduction")
            xeDeduction.SetAttribute("Id", qdCoDed.Id)
            xeDeduction.InnerText = qdCoDed.Title   'Best fit for brief description reports
            xeDeduction.SetAttribute("Abbreviation", qdCoDed.Abbreviation)
            ' The anchor is written as number and hook Id, so an Anchor of 2 with IdHook 15 gives
            ' "2/15".
            xeDeduction.SetAttribute("Anchor", CStr(CInt(qdCoDed.Anchor)) & "/" & qdCoDed.IdHook)
            xeDeduction.SetAttribute("Paired", qdCoDed.IsPaired)
            xeDeduction.SetAttribute("HookId", qdCoDed.IdHook)
            xeDeduction.SetAttribute("Status", cGen.StatusAsString(qdCoDed.Status))
            xeDeduction.SetAttribute("DpoId", qdCoDed.IdCoDpoLine)
            xeDeduction.SetAttribute("Calc", cGen.DedCalculationAsString(qdCoDed.Calculation))
            xeDeduction.SetAttribute("RecordType", CInt(qdCoDed.RecordType))
            xeDeduction.SetAttribute("ReportCode", CInt(qdCoDed.ReportCode))
            ' "0.00" always shows two decimals, so a basis of 12.5 is written as "12.50".
            xeDeduction.SetAttribute("Basis", Format(qdCoDed.Basis, "0.00"))

            Dim strTemp As String
            ' A negative wage base is written as "None"; zero still prints as "0.00".
            If qdCoDed.Wagebase < 0 Then
               strTemp = "None"
            Else
               strTemp = Format(qdCoDed.Wagebase, "0.00")
            End If
            xeDeduction.SetAttribute("Wagebase", strTemp)

            ' The state code gets "/Set" appended when StateSetup is true, so "NY" becomes
            ' "NY/Set"; the flag is also written separately as Yes/No below.
            strTemp = qdCoDed.TaxState
            If qdCoDed.StateSetup Then
               strTemp &= "/Set"
            End If
            xeDeduction.SetAttribute("State", strTemp)

            If qdCoDed.StateSetup Then
               strTemp = "Yes"
            Else
               strTemp = "No"
            End If
            xeDeduction.SetAttribute("StateSetup", strTemp)

            ' Attributes Rate1 to Rate4 take Rate0 to Rate3. The format keeps two to six decimals:
            ' 0.0765 gives "0.0765" and 2 gives "2.00".
            xeDeduction.SetAttribute("Rate1", Format(qdCoDed.Rate0, "0.00####"))
            xeDeduction.SetAttribute("Rate2", Format(qdCoDed.Rate1, "0.00####"))
            xeDeduction.SetAttribute("Rate3", Format(qdCoDed.Rate2, "0.00####"))
            xeDeduction.SetAttribute("Rate4", Format(qdCoDed.Rate3, "0.00####"))
            xeDeduction.SetAttribute("Pattern", qdCoDed.Pattern)
            xeDeduction.SetAttribute("PatternType", CInt(qdCoDed.PatternType))
            If qdCoDed.TaxDed = TaxDeductionKind.vTax Then
               strTemp = "Tax"
            Else
               strTemp = "Ded"
            End If
            xeDeduction.SetAttribute("TaxDed", strTemp)
            If qdCoDed.Payer = DedPayer.vEmployee Then
               strTemp = "Em"
            Else
               strTemp = "Co"
            End If
            xeDeduction.SetAttribute("Payer", strTemp)
            ' Only the two named priorities get their own labels; any other value is written as
            ' "Never".
            If qdCoDed.Priority = DedPriority.vAlways Then
               strTemp = "Always"
            ElseIf qdCoDed.Priority = DedPriority.vByState Then
               strTemp = "By State"
            Else
               strTemp = "Never"
            End If
            xeDeduction.SetAttribute("Priority", strTemp)

            xeDeduction.SetAttribute("SAnchor", qdCoDed.SAnchor)
            xeDeduction.SetAttribute("SId", qdCoDed.SourceId)
            xeDeduction.SetAttribute("W2Code", qdCoDed.W2Code)

            xeDeduction.SetAttribute("Mod", CInt(qdCoDed.ModCodeC))
            xeDeduction.SetAttribute("IsLoc", qdCoDed.IsLocalTax)
            xeDeduction.SetAttribute("Flags", qdCoDed.Flags)

            xePage.AppendChild(xeDeduction)

            ' Worked example with StartPosition 100, BodyHeight 10 and BreakPosition 400: the
            ' first record moves Position to 210 and 210 + 110 = 320 fits; the second moves it to
            ' 320 and 320 + 110 = 430 does not, so the page closes with two records.
            Position += Layout.BodyHeight * 11

            ' The check looks one record ahead. A page is closed as soon as another record of the
            ' same height would not fit, and the next iteration opens a fresh one.
            If (Position + (Layout.BodyHeight * 11)) > Layout.BreakPosition Then
               xeReportData.AppendChild(xePage)
               TestFirstPage = True
            End If

            '==================================================

         Next

         ' A page still open after the loop was never appended above. When the last record closed
         ' its page, TestFirstPage is already True and nothing is appended twice.
         If Not TestFirstPage Then xeReportData.AppendChild(xePage)

         Document.DocumentElement.AppendChild(xeReportData)

         ' This stays 0 when the table has no rows.
         LastPage2 = PageNbr

      End Sub

   End Class
   ''' <summary>
   ''' Lists deposit types from aCoDpo, each with the line items in its LineAL, and lets one
   ''' deposit's line items run on across pages.
   ''' </summary>
   Class DepositTypeListReport : Inherits ReportPrinterBase

      Private Shared ReportName As String = "Company Deposit Type List"
      Private Shared RequiredPermission As UserPermission = UserPermission.RepCompanyLists

      Public Sub New()

         MyBase.New()

         Identifier2 = RpIdentifier.CompanyDpoList
         ReportTitle = ReportName
         CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
         IsPageNumbered = False

         ApplyPrinterSettings(False, False, "**", 0)

      End Sub
      Public Shared Function GetTitle() As String
         Return ReportName
      End Function
      Public Shared Function HasAccess() As Boolean
         Return AppState.Session.Permissions.Checked(RequiredPermission)
      End Function

      Friend Sub RunReport()

         If Not CanChangeLayout Then
            ResetReport()
         Else
            BuildDepositTypePages()
         End If

         ShowDisplayWindow(True)

      End Sub
      ''' <summary>
      ''' Same printing order as the other reports: dates and printer settings are set first, then
      ''' the build, then the print.
      ''' </summary>
      Friend Overloads Sub PrintReport(PrinterSettings As PrinterSettings)

         If Not CanChangeLayout Then
            ResetReport()
         Else
            SetDatesAndPrinter(Now, Now, "2009", PrinterSettings)
            BuildDepositTypePages()
         End If

         PrintReport()

      End Sub
      ''' <summary>
      ''' Pages are built deposit by deposit. A header costs ten body lines and each line item
      ''' three, and a page may break between a deposit's line items.
      ''' </summary>
      Friend Sub BuildDepositTypePages()

         Dim dr As OleDb.OleDbDataReader

         Dim i As Integer

         Dim lines As Integer
         Dim lwm As Integer

         Dim PageNbr As Integer
         Dim TestFirstPage As Boolean

         Dim xePage As XmlElement = Nothing
         Dim xeDeposit As XmlElement = Nothing
         Dim xeLineItem As XmlElement = Nothing

         Dim xeReportData As XmlElement
         Dim xeDepositAddressData As XmlElement = Nothing
         Dim xeNode As XmlElement = Nothing

         Dim alQueryDpo As New ArrayList

         Dim qDpo As DpoRecord = Nothing
         Dim qLi As DpoLineRecord = Nothing

         Dim Position As Single

         BuildReportXml()
         WriteLayoutXml()

         AddCompanyElement(False, False)
         AddReportPeriod()

         xeReportData = Document.CreateElement("ReportData")

         '========================================================================================================

         alQueryDpo.Clear()
         ' Unlike the other reports, each DpoRecord is constructed while the reader is still open,
         ' and the list holds whole records rather than Ids.
         AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoDpo ORDER BY ListPosition"
         dr = AppState.Session.Co.Cmd.ExecuteReader
         While dr.Read
            qDpo = New DpoRecord(dr("Id"))
            alQueryDpo.Add(qDpo)
         End While
         dr.Close()

         '========================================================================================================

         PageNbr = 0
         TestFirstPage = True

         ' The outer index walks the deposits and lwm walks the current deposit's line items.
         For lines = 0 To alQueryDpo.Count - 1

            lwm = 0
            qDpo = alQueryDpo.Item(lines)

            ' A deposit with no line items skips this loop, so it adds no Deposit element, but the
            ' one-line gap below is still added to Position.
            Do While lwm <= qDpo.LineAL.Count() - 1

               qLi = qDpo.LineAL(lwm)

               If TestFirstPage Then

                  PageNbr += 1
                  xePage = Document.CreateElement("Page")
                  xePage.SetAttribute("Number", PageNbr)
                  TestFirstPage = False
                  Position = Layout.StartPosition
                  ' When a page breaks in the middle of a deposit, the new page gets an empty
                  ' Deposit element with no attributes. The remaining line items attach to it, and
                  ' the header is written only once, when lwm is 0.
                  If lwm > 0 Then
                     xeDeposit = Document.CreateElement("Deposit")
                     xePage.AppendChild(xeDeposit)
                  End If

               End If

               ' The deposit header and address are written only with the first line item.
               If lwm = 0 Then

                  xeDeposit = Document.CreateElement("Deposit")

                  xeDeposit.SetAttribute("Primary_Id", qDpo.Id)
                  xeDeposit.InnerText = qDpo.Title   'Best fit for brief description reports
                  xeDeposit.SetAttribute("Primary_Anchor", CInt(qDpo.Anchor))
                  xeDeposit.SetAttribute("Primary_Status", cGen.StatusAsString(qDpo.Status))
                  ' The record type shown for the deposit is taken from its first line item, not
                  ' from the deposit record.
                  xeDeposit.SetAttribute("Primary_RecordType", CInt(qLi.RecordType))
                  Dim strTemp As String
                  If qDpo.ProgramMode = ProgramMode.vForm1099 Then
                     strTemp = "Form 1099"
                  Else
                     strTemp = "Payroll"
                  End If
                  xeDeposit.SetAttribute("Primary_Mode", strTemp)
                  If qDpo.TaxDed = TaxDeductionKind.vTax Then
                     strTemp = "Tax"
                  Else
                     strTemp = "Ded"
                  End If
                  xeDeposit.SetAttribute("Primary_TaxDed", strTemp)
                  xeDeposit.SetAttribute("Primary_TaxState", qDpo.TaxState)
                  ' This attribute is always written as "0".
                  xeDeposit.SetAttribute("Primary_EnableSecondary", "0")
                  xeDeposit.SetAttribute("Primary_ChkAcct", qDpo.IdCkAct)
                  xeDeposit.SetAttribute("Primary_MemoOption", qDpo.CheckMemoOption)
                  xeDeposit.SetAttribute("Primary_Memo", qDpo.CheckMemo)
                  xeDeposit.SetAttribute("Primary_MemoUIState", qDpo.CheckMemoUI)
                  xeDeposit.SetAttribute("Primary_MemoWHState", qDpo.CheckMemoWH)

                  strTemp = qDpo.DDBankACH
                  xeDeposit.SetAttribute("Primary_DDACH", qDpo.DDBankACH)

                  strTemp = qDpo.DDAccount
                  xeDeposit.SetAttribute("Primary_DDAccount", qDpo.DDAccount)

                  ' Active state and transaction code share one attribute, so an active deposit
                  ' with code 5 gives "True 5".
                  If qDpo.DDIsActive Then
                     strTemp = "True "
                  Else
                     strTemp = "False "
                  End If
                  strTemp &= CStr(qDpo.DDTransactionCode)
                  xeDeposit.SetAttribute("Primary_DDCode", strTemp)

                  xeDeposit.SetAttribute("Primary_MsgOption", qDpo.MsgOption)
                  xeDeposit.SetAttribute("Primary_MsgFile", qDpo.MsgFile)

                  xeDeposit.SetAttribute("Primary_Payee", qDpo.Payee)

                  xeDepositAddressData = Document.CreateElement("Address")

                  ' Writes one child per address line, named Address0, Address1 and so on up to
                  ' the array's upper bound; the email address follows as its own child.
                  For i = 0 To qDpo.Address.Lines.GetUpperBound(0)
                     strTemp = qDpo.Address.Lines(i)
                     xeNode = Document.CreateElement("Address" & CStr(i))
                     xeNode.SetAttribute("Value", strTemp)
                     xeDepositAddressData.AppendChild(xeNode)
                  Next

                  strTemp = qDpo.EmailAddress
                  xeNode = Document.CreateElement("EmailAddress")
                  xeNode.SetAttribute("Value", strTemp)
                  xeDepositAddressData.AppendChild(xeNode)

                  xeDeposit.AppendChild(xeDepositAddressData)

                  xePage.AppendChild(xeDeposit)

                  ' The header reserves ten body lines on top of the line items below.
                  Position += Layout.BodyHeight * 10

               End If

               xeLineItem = Document.CreateElement("LineItem")
               xeLineItem.SetAttribute("LineItem_Title", qLi.Title)
               xeLineItem.SetAttribute("LineItem_Id", qLi.Id)
               xeLineItem.SetAttribute("LineItem_Anchor", CInt(qLi.Anchor))
               Dim smGridData As String
               smGridData = cGen.StatusAsString(qLi.Status)
               xeLineItem.SetAttribute("LineItem_Status", smGridData)
               xeLineItem.SetAttribute("LineItem_RecordType", CInt(qLi.RecordType))
               If qLi.ApplyToLiability Then
                  smGridData = "Yes"
               Else
                  smGridData = "No"
               End If
               xeLineItem.SetAttribute("LineItem_ApplyFlag", smGridData)
               If qLi.IsRefund Then
                  smGridData = "Yes"
               Else
                  smGridData = "No"
               End If
               xeLineItem.SetAttribute("LineItem_IsRefundFlag", smGridData)
               If qLi.ReportIfZero Then
                  smGridData = "Yes"
               Else
                  smGridData = "No"
               End If
               xeLineItem.SetAttribute("LineItem_IfZeroFlag", smGridData)

               ' Each line item adds three body lines, and the break check below looks ahead by
               ' one more line item.
               Position += Layout.BodyHeight * 3

               xeDeposit.AppendChild(xeLineItem)

               If (Position + (Layout.BodyHeight * 3)) > Layout.BreakPosition Then
                  xeReportData.AppendChild(xePage)
                  TestFirstPage = True
               End If

               lwm += 1

            Loop

            ' A one-line gap separates consecutive deposits.
            Position += Layout.BodyHeight

            ' The page is closed when a new header of ten lines would not fit, so a header is not
            ' left at the foot of a page.
            If (Position + (Layout.BodyHeight * 10)) > Layout.BreakPosition Then
               xeReportData.AppendChild(xePage)
               TestFirstPage = True
            End If

         Next

         ' An unfinished last page is appended here; a page already closed inside the loop is not
         ' appended here.
         If Not TestFirstPage Then xeReportData.AppendChild(xePage)

         Document.DocumentElement.AppendChild(xeReportData)

         ' The page count is 0 when aCoDpo has no rows.
         LastPage2 = PageNbr

      End Sub

   End Class
   ''' <summary>
   ''' Lists income types from aCoInc, eight body lines per record, through the display path only.
   ''' </summary>
   Class IncomeListReport : Inherits ReportPrinterBase

      Private Shared ReportName As String = "Company Income List"
      Private Shared RequiredPermission As UserPermission = UserPermission.RepCompanyLists

      Public Sub New()

         MyBase.New()

         Identifier2 = RpIdentifier.CompanyIncList
         ReportTitle = ReportName
         CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
         IsPageNumbered = False

         ApplyPrinterSettings(False, False, "**", 0)

      End Sub
      Public Shared Function GetTitle() As String
         Return ReportName
      End Function
      Public Shared Function HasAccess() As Boolean
         Return AppState.Session.Permissions.Checked(RequiredPermission)
      End Function

      Friend Sub RunReport()

         If Not CanChangeLayout Then
            ResetReport()
         Else
            BuildIncomePages()
         End If

         ShowDisplayWindow(True)

      End Sub

      ''' <summary>
      ''' This uses the same one-record-ahead paging as the deduction list, with a per-record height
      ''' of eight body lines.
      ''' </summary>
      Friend Sub BuildIncomePages()

         Dim dr As OleDb.OleDbDataReader

         Dim PageNbr As Integer
         Dim i As Integer
         Dim TestFirstPage As Boolean

         Dim qCoInc As clsCoInc
         Dim alIds As New ArrayList

         Dim xePage As XmlElement = Nothing
         Dim xeIncome As XmlElement

         Dim xeReportData As XmlElement

         Dim Position As Single

         BuildReportXml()
         WriteLayoutXml()

         AddCompanyElement(False, False)
         AddReportPeriod()

         xeReportData = Document.CreateElement("ReportData")

         '==================================================

         alIds.Clear()
         ' Ids are gathered and the reader closed before any clsCoInc is loaded.
         AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoInc ORDER BY ListPosition"
         dr = AppState.Session.Co.Cmd.ExecuteReader
         While dr.Read
            alIds.Add(dr("Id"))
         End While
         dr.Close()

         '==================================================

         PageNbr = 0
         TestFirstPage = True

         For i = 0 To alIds.Count - 1

            'The first record is always placed on a new page.
            'If a record fits on the current page then it will
            'be placed there as well. We will test before each
            'record is printed to see if it will fit on the current
            'page being built.

            If TestFirstPage Then
               PageNbr += 1
               xePage = Document.CreateElement("Page")
               xePage.SetAttribute("Number", PageNbr)
               TestFirstPage = False
               Position = Layout.StartPosition
            End If

            qCoInc = New clsCoInc(alIds.Item(i))

            xeIncome = Document.CreateElement("Income")
            xeIncome.SetAttribute("Id", qCoInc.Id)
            xeIncome.InnerText = qCoInc.Title   'Best fit for brief description reports
            xeIncome.SetAttribute("Abbreviation", qCoInc.Abbreviation)
            xeIncome.SetAttribute("Anchor", CInt(qCoInc.Anchor))
            ' Status is written as its numeric value here, while the other lists write it as text
            ' through StatusAsString.
            xeIncome.SetAttribute("Status", CInt(qCoInc.Status))
            ' The rate keeps two to six decimals, for example "0.05" or "1.234567".
            xeIncome.SetAttribute("Rate", Format(qCoInc.Rate, "0.00####"))
            xeIncome.SetAttribute("Basis", Format(qCoInc.Basis, "0.00"))
            xeIncome.SetAttribute("Calculation", cGen.IncCalculationAsString(qCoInc.Calculation))
            xeIncome.SetAttribute("Pattern", qCoInc.Pattern)
            xeIncome.SetAttribute("RecordType", CInt(qCoInc.RecordType))
            xeIncome.SetAttribute("ReportCode", CInt(qCoInc.ReportCode))
            xeIncome.SetAttribute("W2Code", qCoInc.W2Code)
            xeIncome.SetAttribute("LeaveID", qCoInc.IdCoLv)
            xeIncome.SetAttribute("Flags", qCoInc.Flags)

            xePage.AppendChild(xeIncome)

            ' Worked example with BodyHeight 10, StartPosition 100 and BreakPosition 400: records
            ' bring Position to 180, 260 and 340, and 340 + 80 > 400 closes the page after three
            ' records.
            Position += Layout.BodyHeight * 8

            If (Position + (Layout.BodyHeight * 8)) > Layout.BreakPosition Then
               xeReportData.AppendChild(xePage)
               TestFirstPage = True
            End If

         Next

         ' This appends the last page only when the loop did not already close it.
         If Not TestFirstPage Then xeReportData.AppendChild(xePage)

         Document.DocumentElement.AppendChild(xeReportData)

         LastPage2 = PageNbr
         ' The page count is raised to 1 when there are no rows, unlike the other lists, which
         ' leave it at 0.
         If LastPage2 = 0 Then LastPage2 = 1

      End Sub

   End Class
   ''' <summary>
   ''' Lists leave types from aCoLv at four body lines per record, using the same paging as the
   ''' deduction list.
   ''' </summary>
   Class LeaveTypeListReport : Inherits ReportPrinterBase

      Private Shared ReportName As String = "Company Leave Type List"
      Private Shared RequiredPermission As UserPermission = UserPermission.RepCompanyLists

      Public Sub New()

         MyBase.New()

         Identifier2 = RpIdentifier.CompanyLvList
         ReportTitle = ReportName
         CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
         IsPageNumbered = False

         ApplyPrinterSettings(False, False, "**", 0)

      End Sub
      Public Shared Function GetTitle() As String
         Return ReportName
      End Function
      Public Shared Function HasAccess() As Boolean
         Return AppState.Session.Permissions.Checked(RequiredPermission)
      End Function

      Friend Sub RunReport()

         If Not CanChangeLayout Then
            ResetReport()
         Else
            BuildLeaveTypePages()
         End If

         ShowDisplayWindow(True)

      End Sub
      ''' <summary>
      ''' Ids are read first, then each record is loaded and written as a Leave element inside the
      ''' current Page.
      ''' </summary>
      Friend Sub BuildLeaveTypePages()

         Dim dr As OleDb.OleDbDataReader

         Dim l As Integer

         Dim PageNbr As Integer
         Dim TestFirstPage As Boolean

         Dim qCoLv As CompensatoryLeave
         Dim alIds As New ArrayList

         Dim xeLeave As XmlElement
         Dim xePage As XmlElement = Nothing

         Dim xeReportData As XmlElement

         Dim Position As Single

         BuildReportXml()
         WriteLayoutXml()

         AddCompanyElement(False, False)
         AddReportPeriod()

         xeReportData = Document.CreateElement("ReportData")

         '==================================================

         alIds.Clear()
         ' The reader is closed before any CompensatoryLeave is constructed.
         AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoLv ORDER BY ListPosition"
         dr = AppState.Session.Co.Cmd.ExecuteReader
         While dr.Read
            alIds.Add(dr("Id"))
         End While
         dr.Close()

         '==================================================

         PageNbr = 0
         TestFirstPage = True

         For l = 0 To alIds.Count - 1

            'The first record is always placed on a new page.
            'If a record fits on the current page then it will
            'be placed there as well. We will test before each
            'record is printed to see if it will fit on the current
            'page being built.

            qCoLv = New CompensatoryLeave(alIds.Item(l))

            ' Here the record is loaded before the page check; the check uses no record data, so
            ' the order does not change the output.
            If TestFirstPage Then
               PageNbr += 1
               xePage = Document.CreateElement("Page")
               xePage.SetAttribute("Number", PageNbr)
               TestFirstPage = False
               Position = Layout.StartPosition
            End If

            xeLeave = Document.CreateElement("Leave")
            xeLeave.SetAttribute("Id", qCoLv.Id)
            xeLeave.InnerText = qCoLv.Title   'Best fit for brief description reports
            xeLeave.SetAttribute("Abbreviation", qCoLv.Abbreviation)
            xeLeave.SetAttribute("Status", cGen.StatusAsString(qCoLv.Status))
            xeLeave.SetAttribute("Anchor", CInt(qCoLv.Anchor))
            ' The attribute named OldAnchor is filled from SAnchor.
            xeLeave.SetAttribute("OldAnchor", qCoLv.SAnchor)
            xeLeave.SetAttribute("RecordType", CInt(qCoLv.RecordType))
            xeLeave.SetAttribute("Accrual", cGen.LvEarnCalculationAsString((qCoLv.EarnCalculation)))
            xeLeave.SetAttribute("OvertimeFlag", qCoLv.OvertimeFlag.ToString)
            xeLeave.SetAttribute("AutoUpdate", cGen.LvUseCalculationAsString(qCoLv.UseCalculation))

            xePage.AppendChild(xeLeave)

            ' Worked example with BodyHeight 10, StartPosition 100 and BreakPosition 400: each
            ' record adds 40, and a page closes once Position + 40 would exceed 400, which is
            ' after seven records (Position 380).
            Position += Layout.BodyHeight * 4

            If (Position + (Layout.BodyHeight * 4)) > Layout.BreakPosition Then
               xeReportData.AppendChild(xePage)
               TestFirstPage = True
            End If

         Next

         ' This appends the final unfinished page if one is open.
         If Not TestFirstPage Then xeReportData.AppendChild(xePage)

         Document.DocumentElement.AppendChild(xeReportData)

         ' The page count is 0 when aCoLv has no rows.
         LastPage2 = PageNbr

      End Sub

   End Class
   ''' <summary>
   ''' Lists Form 1099 tax and deduction rows from aCoTax at seven body lines per record.
   ''' </summary>
   Class Form1099ListReport : Inherits ReportPrinterBase

      Private Shared ReportName As String = "Company Form 1099 Tax & Deduction List"
      Private Shared RequiredPermission As UserPermission = UserPermission.RepCompanyLists

      Public Sub New()

         MyBase.New()

         Identifier2 = RpIdentifier.CompanyTaxList
         ReportTitle = ReportName
         CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
         IsPageNumbered = False

         ApplyPrinterSettings(False, False, "**", 0)

      End Sub
      Public Shared Function GetTitle() As String
         Return ReportName
      End Function
      Public Shared Function HasAccess() As Boolean
         Return AppState.Session.Permissions.Checked(RequiredPermission)
      End Function

      Friend Sub RunReport()

         If Not CanChangeLayout Then
            ResetReport()
         Else
            BuildForm1099Pages()
         End If

         ShowDisplayWindow(True)

      End Sub
      ''' <summary>
      ''' Ids are read from aCoTax, then each clsCoTax is written as a Tax element with its form
      ''' flags expanded into labels.
      ''' </summary>
      Friend Sub BuildForm1099Pages()

         Dim dr As OleDb.OleDbDataReader

         Dim l As Integer

         Dim PageNbr As Integer
         Dim TestFirstPage As Boolean

         Dim qCoTax As clsCoTax
         Dim alIds As New ArrayList

         Dim xePage As XmlElement = Nothing
         Dim xeTax As XmlElement

         Dim xeReportData As XmlElement

         Dim Position As Single

         BuildReportXml()
         WriteLayoutXml()

         AddCompanyElement(False, False)
         AddReportPeriod()

         xeReportData = Document.CreateElement("ReportData")

         '==================================================

         alIds.Clear()
         ' All Ids are gathered and the reader closed before any record is loaded.
         AppState.Session.Co.Cmd.CommandText = "SELECT Id FROM aCoTax ORDER BY ListPosition"
         dr = AppState.Session.Co.Cmd.ExecuteReader
         While dr.Read
            alIds.Add(dr("Id"))
         End While
         dr.Close()

         '==================================================

         PageNbr = 0
         TestFirstPage = True

         For l = 0 To alIds.Count - 1

            'The first record is always placed on a new page.
            'If a record fits on the current page then it will
            'be placed there as well. We will test before each
            'record is printed to see if it will fit on the current
            'page being built.

            If TestFirstPage Then
               PageNbr += 1
               xePage = Document.CreateElement("Page")
               xePage.SetAttribute("Number", PageNbr)
               TestFirstPage = False
               Position = Layout.StartPosition
            End If

            qCoTax = New clsCoTax(CInt(alIds.Item(l)))

            xeTax = Document.CreateElement("Tax")
            xeTax.SetAttribute("Id", qCoTax.Id)
            xeTax.InnerText = qCoTax.Title   'Best fit for brief description reports
            xeTax.SetAttribute("Abbreviation", qCoTax.Abbreviation)
            xeTax.SetAttribute("Anchor", CInt(qCoTax.Anchor))
            xeTax.SetAttribute("Status", cGen.StatusAsString(qCoTax.Status))
            xeTax.SetAttribute("Calc", cGen.TaxCalculationAsString(qCoTax.Calculation))
            xeTax.SetAttribute("Box", cGen.Form1099BoxAsString(qCoTax.Box))
            xeTax.SetAttribute("RecordType", CInt(qCoTax.RecordType))
            xeTax.SetAttribute("ReportCode", qCoTax.ReportCode)
            xeTax.SetAttribute("Rate", Format(qCoTax.Rate, "0.00####"))
            xeTax.SetAttribute("Basis", Format(qCoTax.Basis, "0.00"))
            Dim Cutoff As String
            ' A negative cutoff is written as "None", as with the deduction wage base.
            If qCoTax.Cutoff < 0 Then
               Cutoff = "None"
            Else
               Cutoff = Format(qCoTax.Cutoff, "0.00")
            End If
            xeTax.SetAttribute("Cutoff", Cutoff)
            ' The Cutoff variable is reused as scratch text for the form label. Each set bit of
            ' FormType adds one label followed by a space, so FormType 5 gives "MISC INT " and 0
            ' gives an empty string.
            Cutoff = ""
            If (qCoTax.FormType And 1) = 1 Then Cutoff &= "MISC "
            If (qCoTax.FormType And 2) = 2 Then Cutoff &= "DIV "
            If (qCoTax.FormType And 4) = 4 Then Cutoff &= "INT "
            If (qCoTax.FormType And 8) = 8 Then Cutoff &= "R "
            xeTax.SetAttribute("Form", Cutoff)
            xeTax.SetAttribute("State", qCoTax.TaxState)
            ' Cutoff is reused once more for the Tax/Ded label.
            If qCoTax.TaxDed = TaxDeductionKind.vTax Then
               Cutoff = "Tax"
            Else
               Cutoff = "Ded"
            End If
            xeTax.SetAttribute("TaxDed", Cutoff)
            xeTax.SetAttribute("DepId", qCoTax.IdCoDpoLine)
            xeTax.SetAttribute("SAnchor", qCoTax.SAnchor)
            xeTax.SetAttribute("SId", qCoTax.SId)

            xePage.AppendChild(xeTax)

            ' Worked example with BodyHeight 10, StartPosition 100 and BreakPosition 400: each
            ' record adds 70, and the page closes after the fourth record, since 380 + 70 > 400.
            Position += Layout.BodyHeight * 7

            If (Position + (Layout.BodyHeight * 7)) > Layout.BreakPosition Then
               xeReportData.AppendChild(xePage)
               TestFirstPage = True
            End If

         Next

         ' The final unfinished page is appended here; one already closed in the loop is not
         ' appended here.
         If Not TestFirstPage Then xeReportData.AppendChild(xePage)

         Document.DocumentElement.AppendChild(xeReportData)

         ' The page count is 0 when aCoTax has no rows.
         LastPage2 = PageNbr

      End Sub

   End Class
End Namespace
