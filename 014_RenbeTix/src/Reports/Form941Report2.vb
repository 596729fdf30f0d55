' Builds the XML for the quarterly Form 941 return, with its optional Schedule B and voucher
' pages, from payroll totals and deposit records, then hands it to the base report routines to
' display, print, save or e-file. CalculateTotals fills the shared mrForm941Data structure and the
' rate fields from the payroll addup and two deposit queries. BuildXmlDocument then copies the
' liabilities into their Final arrays and writes the settings, page and data nodes. Within that
' build, CreateForm941Node computes each return line, and CreateScheduleBNode adds the daily
' liabilities when the deposit schedule calls for them. CalculateTotals must run before
' BuildXmlDocument, because only it allocates the arrays and sets the rates the build reads.
' ProcessReport and PrintForDates run both steps in that order when the session has the layout
' permission, and PrintCopies instead forces the voucher and Schedule B flags and prints from page
' 4.
#Region " Imports "

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Xml

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Namespace Reports

    Friend Class Form941Report2 : Inherits ReturnXmlBuilder
    Private mid As Boolean ' allow output to file; nothing reads it yet

#Region " Declarations "

        ''' <summary>
        ''' Holds every figure of the return. CalculateTotals rebuilds it from scratch, and
        ''' BuildXmlDocument and its helpers read it. BuildXmlDocument sets TotalWages and the Final
        ''' members, and AdjustTips changes only the Final members.
        ''' </summary>
        Private mrForm941Data As Form941DataType
        ''' <summary>
        ''' Employee plus employer Social Security rate, in percent as read from the deduction rows;
        ''' CreateForm941Node divides it by 100. With 6.2 on each side it is 12.4.
        ''' </summary>
        Private mdSSRateTotal As Decimal
        ''' <summary>
        ''' Employee plus employer Medicare rate in percent, divided by 100 in the same way when the
        ''' Medicare tax is computed.
        ''' </summary>
        Private mdMedicareRateTotal As Decimal
        ''' <summary>
        ''' Employee-side rates alone; these two fields are used only for the sick-pay adjustment.
        ''' </summary>
        Private mdSSRate As Decimal
        Private mdMedicareRate As Decimal

        Private Shared msReportTitle As String = "Form 941 Employers Quarterly Federal Tax Return"
        ''' <summary>
        ''' Checked both by HasPermission and by the constructor, where it decides CanChangeLayout
        ''' and so whether the report is recalculated at all.
        ''' </summary>
        Private Shared meUserPermission As cEnum.UserPermission = cEnum.UserPermission.TaxReports
        Private Shared msReportCode As String = "RpTX_Form941"

#End Region

#Region " New "

        Friend Sub New()
            MyBase.New()
            Identifier2 = RpIdentifier.RpTX_Form941
            ReportTitle = msReportTitle
            HelpTopic = msReportCode
            IsForm = True
            mid = True
            ' CanChangeLayout later decides whether ProcessReport and PrintForDates compute totals
            ' and build the document, or only call ResetReport.
            CanChangeLayout = AppState.Session.Permissions.Checked(meUserPermission)
            AllowableDates2 = RpAllowableDates.Period
            DefaultDates2 = RpDefaultDates.CurrentQuarter

            IsFiltered = True
            IsSorted = True
            IsGrouped = True
            IsBusy = True

            ApplyPrinterSettings(True, False, "**", 0)
        End Sub

#End Region

#Region " Report Information "

        Friend Shared Function GetReportTitle() As String
            Return msReportTitle
        End Function

        ''' <summary>
        ''' Same permission test the constructor uses for CanChangeLayout, usable before any
        ''' instance exists.
        ''' </summary>
        Friend Shared Function HasPermission() As Boolean
            Return AppState.Session.Permissions.Checked(meUserPermission)
        End Function

        Friend Shared Function GetReportCode() As String
            Return msReportCode
        End Function

#End Region

#Region " Run Report "

        ''' <summary>
        ''' Shows the setup dialog only after the date prompt returns OK; unlike SetupClick it does
        ''' not rebuild the document afterward, so changed settings take effect at the next build.
        ''' </summary>
        Public Sub ShowSetup()
            If PromptDates("") = DialogResult.OK Then
                Dim i_Setup As New RenbeTix.frmRxTX_US_941_Setup(MaxRows)
                i_Setup.ShowDialog()
                i_Setup.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Setup button handler. After OK the document is rebuilt from the totals already in
        ''' mrForm941Data, without rerunning CalculateTotals, and redisplayed. Settings-driven lines
        ''' such as sick pay, tips, COBRA and the voucher therefore change, while the payroll and
        ''' deposit figures stay as last calculated.
        ''' </summary>
        Private Sub SetupClick() Handles bf_Display.ClickSetup
            Dim i_Setup As New RenbeTix.frmRxTX_US_941_Setup(MaxRows)
            If i_Setup.ShowDialog() = DialogResult.OK Then
                BuildXmlDocument()
                ShowDisplayWindow(False)
            End If
            i_Setup.Dispose()
        End Sub

        ''' <summary>
        ''' Interactive entry point. With the layout permission it prompts for dates, then
        ''' calculates, builds and shows the document. Without that permission, ResetReport takes
        ''' the place of the calculation.
        ''' </summary>
        Friend Sub ProcessReport()
            If CanChangeLayout = False Then
                ResetReport()
                ShowDisplayWindow(True)
            Else
                If PromptDates("") = DialogResult.OK Then
                    CalculateTotals()
                    BuildXmlDocument()
                    ShowDisplayWindow(True)
                Else
                    ' A cancelled date prompt pops the form stack instead of displaying anything.
                    AppState.Session.FormStack.Pop()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Batch counterpart of ProcessReport: the dates and printer come from the caller instead
        ''' of a prompt, and rd_ToMail chooses SaveReport over PrintReport. Output happens in both
        ''' permission branches, including when only ResetReport ran.
        ''' </summary>
        Friend Sub PrintForDates(ByVal rb_BeginDate As Date, _
                                 ByVal rb_EndDate As Date, _
                                 ByVal ra_Suppress As String, _
                                 ByVal ra_Settings As PrinterSettings, _
                                 ByVal rd_ToMail As Boolean)
            If CanChangeLayout = False Then
                ResetReport()
            Else
                SetDatesAndPrinter(rb_BeginDate, rb_EndDate, ra_Suppress, ra_Settings)
                CalculateTotals()
                BuildXmlDocument()
            End If
            If rd_ToMail Then
                SaveReport()
            Else
                PrintReport()
            End If
        End Sub

#End Region

#Region " Print Report - Overload 1 "

        ''' <summary>
        ''' Rebuilds the layout through AddVoucherSection with the voucher and Schedule B flags
        ''' forced on, stores the numeric arguments in the base paging fields, then prints rd_Copies
        ''' copies starting at page 4, which CreatePageNodes types as Voucher.
        ''' </summary>
        Friend Sub PrintCopies(ByVal rd_Select As Integer, _
                               ByVal rd_MarginLeft As Single, _
                               ByVal rd_MarginTop As Single, _
                               ByVal rd_FromPage As Integer, _
                               ByVal rd_Copies As Integer)
            AddVoucherSection()

            min = True

            ' Set the variables that define pages to print.

            CurrentPage = rd_Select
            ' The arguments go straight into these base fields, without conversion or checks, in
            ' the order the call passes them.
            OffsetX2 = rd_MarginLeft
            LineSpacing = rd_MarginTop
            ZoomPercent = rd_FromPage

            ' Run the report.

            StartPage = 4
            ' CShort throws an OverflowException for a copy count above 32767.
            Document2.PrinterSettings.Copies = CShort(rd_Copies)
            Document2.Print()

        End Sub

#End Region

#Region " Create Document "

        ''' <summary>
        ''' Rebuilds and shows the document from the current mrForm941Data without recalculating.
        ''' CalculateTotals or the Form941Data setter must have filled it first, because the
        ''' Final-array copy in BuildXmlDocument reads its arrays.
        ''' </summary>
        Friend Sub Finish()
            BuildXmlDocument()
            ShowDisplayWindow(True)
        End Sub

        ''' <summary>
        ''' Recomputes every payroll and deposit figure for DateStart2 to DateEnd2 and the MaxRows
        ''' quarter. It replaces mrForm941Data wholesale, so no value from a previous run survives.
        ''' </summary>
        Friend Sub CalculateTotals()

            Cursor.Current = Cursors.WaitCursor

            ' Init the data object, local variables, get the NumberOfEmployees.
            '------------------------------------------------------------------

            mrForm941Data = New Form941DataType
            ' Arrays are sized month 0 to 2 by day 0 to 31. Every loop in this class uses days 1
            ' to 31, so the day-0 slot stays unused. Daily is later replaced by the addup's own
            ' Daily941 array.
            mrForm941Data.Daily = New Decimal(2, 31) {}
            mrForm941Data.DailyFinal = New Decimal(2, 31) {}
            mrForm941Data.Monthly = New Decimal(2) {}
            mrForm941Data.MonthlyFinal = New Decimal(2) {}

            ' Runs its own queries on the session command before the deposit queries below set new
            ' command text.
            mrForm941Data.NumberOfEmployees = GetNumberOfEmployees()

            ' Obtain data from pay or deduction objects.
            '-------------------------------------------

            Dim i_SumPayTaxDed As AddupCalculator.PyAddupType
            Dim i_ItemCount As Integer
            Dim i_FICA_SS_Rate As Decimal
            Dim i_FICA_Med_Rate As Decimal
            Dim i_Empr_SS_Rate As Decimal
            Dim i_Empr_Med_Rate As Decimal

            ' One call supplies the period's deduction rows, the tip and sick-pay totals, and the
            ' Daily941 liability grid used below.
            i_SumPayTaxDed = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, True, False)

            ' Each deduction row lands in at most one case, and rows with other anchors are
            ' ignored. An empty DedData has upper bound -1, so the loop is skipped and all totals
            ' and rates stay zero.
            For i_ItemCount = 0 To i_SumPayTaxDed.DedData.GetUpperBound(0)

                Select Case i_SumPayTaxDed.DedData(i_ItemCount).Anchor

                    ' All three anchors add their Amount to income tax withheld. Only regular and
                    ' FLITnoFICA rows add their Pot to the wage holder; overtime Pot is left out.
                    Case DedAnchor.RegularTax, DedAnchor.OverTime, DedAnchor.FLITnoFICA
                        If i_SumPayTaxDed.DedData(i_ItemCount).Anchor <> DedAnchor.OverTime Then
                            mrForm941Data.HolderForTotalWages = _
                               Decimal.Add(mrForm941Data.HolderForTotalWages, i_SumPayTaxDed.DedData(i_ItemCount).Pot)
                        End If
                        mrForm941Data.TotalIncomeTaxWithheld = _
                        Decimal.Add(mrForm941Data.TotalIncomeTaxWithheld, i_SumPayTaxDed.DedData(i_ItemCount).Amount)

                    Case DedAnchor.FICA_SS
                        mrForm941Data.HolderForSSWagesAndTips = _
                           Decimal.Add(mrForm941Data.HolderForSSWagesAndTips, i_SumPayTaxDed.DedData(i_ItemCount).Pot)
                        ' Rates are assigned, not summed. When several rows share an anchor, the
                        ' last row's rate wins; the same rule holds for the other three rate
                        ' cases.
                        i_FICA_SS_Rate = i_SumPayTaxDed.DedData(i_ItemCount).Rate

                    Case DedAnchor.MTMB2SS
                        i_Empr_SS_Rate = i_SumPayTaxDed.DedData(i_ItemCount).Rate

                    Case DedAnchor.FICA_Med
                        mrForm941Data.TaxableMedicareWagesTips = _
                           Decimal.Add(mrForm941Data.TaxableMedicareWagesTips, i_SumPayTaxDed.DedData(i_ItemCount).Pot)
                        i_FICA_Med_Rate = i_SumPayTaxDed.DedData(i_ItemCount).Rate

                    Case DedAnchor.MTMB2Med
                        i_Empr_Med_Rate = i_SumPayTaxDed.DedData(i_ItemCount).Rate

                    Case DedAnchor.AdvanceEIC_Single, DedAnchor.AdvanceEIC_Married, DedAnchor.AdvanceEIC_Both
                        mrForm941Data.AdvanceEarnedIncomeCreditPymts = _
                           Decimal.Add(mrForm941Data.AdvanceEarnedIncomeCreditPymts, i_SumPayTaxDed.DedData(i_ItemCount).Amount)

                End Select

            Next i_ItemCount

            ' With 6.2 employee and 6.2 employer the SS total is 12.4, and 1.45 plus 1.45 gives
            ' 2.9 for Medicare. If no employer row was found, the total is just the employee rate.
            mdSSRateTotal = _
                Decimal.Add(i_FICA_SS_Rate, i_Empr_SS_Rate)
            mdMedicareRateTotal = _
                Decimal.Add(i_FICA_Med_Rate, i_Empr_Med_Rate)
            mdSSRate = i_FICA_SS_Rate
            mdMedicareRate = i_FICA_Med_Rate

            ' Tips and both sick-pay totals come from addup totals rather than from individual
            ' deduction rows.
            mrForm941Data.TaxableSocialSecurityTips = i_SumPayTaxDed.TotalTips
            mrForm941Data.HolderForSickPayAmount = i_SumPayTaxDed.TotalSickPay
            mrForm941Data.HolderForSSCSickPayAmount = i_SumPayTaxDed.TotalSSCSickPay

            ' Daily now refers to the addup's grid, and the loops below sum that same grid into
            ' Monthly and Quarter. Days holding 100 and 250 in month 0 give Monthly(0) = 350, and
            ' all three months add into Quarter.
            mrForm941Data.Daily = i_SumPayTaxDed.Daily941

            Dim i_MonthIndex, i_DayIndex As Integer

            For i_MonthIndex = 0 To 2
                For i_DayIndex = 1 To 31
                    mrForm941Data.Monthly(i_MonthIndex) = _
                       Decimal.Add(mrForm941Data.Monthly(i_MonthIndex), i_SumPayTaxDed.Daily941(i_MonthIndex, i_DayIndex))
                    mrForm941Data.Quarter = _
                       Decimal.Add(mrForm941Data.Quarter, i_SumPayTaxDed.Daily941(i_MonthIndex, i_DayIndex))
                Next
            Next

            ' Get mrForm941Data.TotalDepositsOverpaymentForQtr, the deposits applied to the quarter.
            '---------------------------------------------------------------------------------------

            Dim i_CmdTotalDeposits As OleDbCommand = AppState.Session.Co.Cmd
            ' Sums the applied amounts of Status 1 payments on Anchor 1 deposits whose
            ' QuarterApply matches MaxRows; MaxRows is concatenated into the SQL text.
            i_CmdTotalDeposits.CommandText = _
                "SELECT SUM(aPmt.ApplyAmount) AS Total " & _
                "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                "WHERE aPmt.Status = 1 AND " & _
                      "aCoDpo.Anchor = 1 AND " & _
                      "aPmt.QuarterApply = " & MaxRows
            ' A SUM over no matching rows returns DBNull, which is recorded as zero. Otherwise the
            ' scalar query runs a second time to read the value.
            If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) = True Then
                mrForm941Data.TotalDepositsOverpaymentForQtr = 0.0
            Else
                mrForm941Data.TotalDepositsOverpaymentForQtr = AppState.Session.Co.Cmd.ExecuteScalar
            End If

            Dim i_CmdCOBRADeposits As OleDbCommand = AppState.Session.Co.Cmd
            ' Same filter as the deposit query, narrowed to deposit lines with Anchor 5. It gives
            ' the COBRADeposits share that is taken out of the deposit total.
            i_CmdCOBRADeposits.CommandText = _
                "SELECT Sum(aPmtLine.Amount) AS Total " & _
                "FROM (aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo) " & _
                      "INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) " & _
                      "ON aPmt.Id = aPmtLine.IdPmt " & _
                "WHERE aPmt.Status = 1 AND " & _
                      "aCoDpo.Anchor = 1 AND " & _
                      "aPmt.QuarterApply = " & MaxRows & " AND " & _
                      "aCoDpoLine.Anchor = 5"

            If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) = True Then
                mrForm941Data.COBRADeposits = 0.0
            Else
                mrForm941Data.COBRADeposits = AppState.Session.Co.Cmd.ExecuteScalar
            End If
            ' Deposits are net of COBRA and floored at zero: 900 in deposits with 1000 of COBRA
            ' gives 0 rather than -100.
            mrForm941Data.TotalDepositsOverpaymentForQtr = _
                Decimal.Subtract(mrForm941Data.TotalDepositsOverpaymentForQtr, _
                                 mrForm941Data.COBRADeposits)
            If mrForm941Data.TotalDepositsOverpaymentForQtr < 0 Then
                mrForm941Data.TotalDepositsOverpaymentForQtr = 0.0
            End If

        End Sub

        ''' <summary>
        ''' Turns mrForm941Data into the report XML. Order matters here: IncludeScheduleB,
        ''' ExternalData/DocumentCount and ReportData are created before CreateForm941Node runs,
        ''' because it and CreateScheduleBNode find them by XPath to append to them or overwrite
        ''' them.
        ''' </summary>
        Friend Sub BuildXmlDocument()

            Cursor.Current = Cursors.WaitCursor

            ' Page count starts at 2. It grows by one for the voucher here and by one more when
            ' CreateForm941Node adds Schedule B, giving 4 with both.
            LastPage2 = 2

            ' Calc: Total Wages
            '------------------

            mrForm941Data.TotalWages = mrForm941Data.HolderForTotalWages
            ' Sick pay joins the wage total unless the Include Sick Pay setting is off; the
            ' setting defaults to on. TotalWages restarts from the holder on each build, so
            ' repeated builds never add sick pay twice.
            If CBool(ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Include Sick Pay", True)) = True Then
                mrForm941Data.TotalWages = _
                    Decimal.Add(mrForm941Data.TotalWages, _
                                mrForm941Data.HolderForSickPayAmount)
            End If

            Dim i_MonthIndex, i_DayIndex As Integer

            ' The Final arrays are fresh copies of the calculated liabilities. AdjustTips edits
            ' only these copies, so each rebuild starts again from unadjusted values and a tips
            ' adjustment is never applied twice.
            For i_MonthIndex = 0 To 2
                mrForm941Data.MonthlyFinal(i_MonthIndex) = _
                mrForm941Data.Monthly(i_MonthIndex)
                For i_DayIndex = 1 To 31
                    mrForm941Data.DailyFinal(i_MonthIndex, i_DayIndex) = _
                       mrForm941Data.Daily(i_MonthIndex, i_DayIndex)
                Next
            Next

            mrForm941Data.QuarterFinal = mrForm941Data.Quarter
            BuildReportXml()
            AddOutputTypes(True, True, True)

            Dim i_TagNode As XmlElement

            ' Written as False for now. CreateScheduleBNode sets it to True through XPath when
            ' Schedule B is produced, so this element has to exist before that happens.
            i_TagNode = Document.CreateElement("IncludeScheduleB")
            i_TagNode.InnerText = False
            Document.DocumentElement.AppendChild(i_TagNode)

            Dim IncludeVoucherBool As Boolean
            ' The voucher defaults to off and adds the third page when on. The FillIn and Balance
            ' attributes copy two more settings as read, both defaulting to False.
            If CBool(ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Include Voucher", False)) = True Then
                IncludeVoucherBool = True
                LastPage2 = LastPage2 + 1
            Else
                IncludeVoucherBool = False
            End If
            i_TagNode = Document.CreateElement("IncludeVoucher")
            i_TagNode.InnerText = IncludeVoucherBool
            i_TagNode.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Fill-in Voucher", False))
            i_TagNode.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Balance on Voucher", False))
            Document.DocumentElement.AppendChild(i_TagNode)

            WriteLayoutXml()

            ' All four page nodes are written regardless of the voucher and Schedule B flags;
            ' LastPage2 is what differs between builds.
            CreatePageNodes()

            Dim i_GroupNode As XmlElement
            i_GroupNode = Document.CreateElement("ExternalData")
            i_TagNode = Document.CreateElement("DocumentCount")
            ' Two documents by default; CreateForm941Node raises this to 3 when Schedule B is
            ' appended.
            i_TagNode.InnerText = "2"
            i_GroupNode.AppendChild(i_TagNode)
            Document.DocumentElement.AppendChild(i_GroupNode)

            ' ReportData is the container that both IRS941 and IRS941ScheduleB are appended to
            ' through //ReportData.
            i_GroupNode = Document.CreateElement("ReportData")
            i_TagNode = Document.CreateElement("ContentLocation")
            i_TagNode.InnerText = "EMPTY"
            i_GroupNode.AppendChild(i_TagNode)
            Document.DocumentElement.AppendChild(i_GroupNode)

            AppendReturnHeader()

            CreateForm941Node()

        End Sub

        ''' <summary>
        ''' Appends Page elements numbered 1 to 4, typed Page1, Page2, ScheduleB and Voucher. Both
        ''' BuildXmlDocument and AddVoucherSection call it, and the StartPage of 4 in PrintCopies
        ''' points at the Voucher page it creates.
        ''' </summary>
        Private Sub CreatePageNodes()

            ' Create page node entries for this report.
            '------------------------------------------

            Dim i_PageNode As XmlElement
            Dim i_TagNode As XmlElement

            ' Create page node for page 1 of Report.
            i_PageNode = Document.CreateElement("Page")
            i_PageNode.SetAttribute("Number", "1")
            i_TagNode = Document.CreateElement("PageType")
            i_TagNode.InnerText = "Page1"
            i_PageNode.AppendChild(i_TagNode)
            Document.DocumentElement.AppendChild(i_PageNode)

            ' Create page node for page 2 of Report.
            i_PageNode = Document.CreateElement("Page")
            i_PageNode.SetAttribute("Number", "2")
            i_TagNode = Document.CreateElement("PageType")
            i_TagNode.InnerText = "Page2"
            i_PageNode.AppendChild(i_TagNode)
            Document.DocumentElement.AppendChild(i_PageNode)

            ' Create page node for page 3 of Report.
            i_PageNode = Document.CreateElement("Page")
            i_PageNode.SetAttribute("Number", "3")
            i_TagNode = Document.CreateElement("PageType")
            i_TagNode.InnerText = "ScheduleB"
            i_PageNode.AppendChild(i_TagNode)
            Document.DocumentElement.AppendChild(i_PageNode)

            ' Create page node for page 4 of Report.
            i_PageNode = Document.CreateElement("Page")
            i_PageNode.SetAttribute("Number", "4")
            i_TagNode = Document.CreateElement("PageType")
            i_TagNode.InnerText = "Voucher"
            i_PageNode.AppendChild(i_TagNode)
            Document.DocumentElement.AppendChild(i_PageNode)

        End Sub

        ''' <summary>
        ''' Print-path variant of the settings block in BuildXmlDocument. IncludeVoucher and
        ''' IncludeScheduleB are both True and LastPage2 is fixed at 4, whatever the settings or
        ''' deposit schedule say. It writes no IRS941 data nodes of its own.
        ''' </summary>
        Friend Sub AddVoucherSection()

            LastPage2 = 4

            Dim i_TagNode As XmlElement

            BuildReportXml()

            i_TagNode = Document.CreateElement("IncludeVoucher")
            i_TagNode.InnerText = True
            i_TagNode.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Fill-in Voucher", False))
            i_TagNode.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Balance on Voucher", False))
            Document.DocumentElement.AppendChild(i_TagNode)

            i_TagNode = Document.CreateElement("IncludeScheduleB")
            i_TagNode.InnerText = True
            Document.DocumentElement.AppendChild(i_TagNode)

            WriteLayoutXml()

            CreatePageNodes()

        End Sub

        ''' <summary>
        ''' Computes each return line from mrForm941Data, the rate fields and the stored settings,
        ''' and writes the lines in order under an IRS941 element attached to ReportData. Amounts
        ''' use the format +0.00;-0.00, so 1240 becomes +1240.00, -76.5 becomes -76.50 and zero
        ''' becomes +0.00.
        ''' </summary>
        Private Sub CreateForm941Node()

            Dim FieldName As String
            Dim ScheduleBIsPresent As Boolean

            Dim TmpNode, Form941Node, SrcNode As XmlElement
            Form941Node = Document.CreateElement("IRS941")
            Form941Node.SetAttribute("documentId", "2RetDID")

            ' Write the calculation results into the document.
            '-------------------------------------------------

            ' NumberOfEmployees is integer
            FieldName = "NumberOfEmployees"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = mrForm941Data.NumberOfEmployees.ToString
            Form941Node.AppendChild(TmpNode)

            ' Other values are in dollars.  They must be formatted to sign and cents.
            ' TotalWages
            FieldName = "TotalWages"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(mrForm941Data.TotalWages, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            ' IncomeTaxWithheldFromWages
            FieldName = "TotalIncomeTaxWithheld"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(mrForm941Data.TotalIncomeTaxWithheld, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            Dim i_TotalTaxesDue As Decimal

            ' With Not Subject to SS set, the checkbox element is written and every Social
            ' Security and Medicare line is skipped, leaving the tax total at zero.
            If CBool(ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Not Subject to SS", False)) = True Then
                TmpNode = Document.CreateElement("WagesNotSubjToSSMedicareTaxes")
                TmpNode.InnerText = "X"
                Form941Node.AppendChild(TmpNode)
                i_TotalTaxesDue = 0.0
            Else

                Dim i_SSWages_Subtotal As Decimal
                ' The holder includes tips, so they are taken back out to get taxable wages: a
                ' 10500 holder with 500 in tips gives 10000. A result below zero is clamped to
                ' zero.
                i_SSWages_Subtotal = _
                   Decimal.Subtract(mrForm941Data.HolderForSSWagesAndTips, mrForm941Data.TaxableSocialSecurityTips)
                If i_SSWages_Subtotal < 0 Then
                    i_SSWages_Subtotal = 0.0
                End If

                FieldName = "TaxableSocialSecurityWages"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(i_SSWages_Subtotal, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

                Dim i_TaxOnSocialSecurityWages As Decimal
                ' Tax = wages × total rate / 100, rounded by cGen.Round in Normal mode, so
                ' 10000.00 at 12.4 gives 1240.00. The tips and Medicare lines below follow the
                ' same pattern.
                i_TaxOnSocialSecurityWages = _
                   cGen.Round(Decimal.Multiply(i_SSWages_Subtotal, _
                                               Decimal.Divide(mdSSRateTotal, 100)), cEnum.Round.Normal)
                FieldName = "TaxOnSocialSecurityWages"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(i_TaxOnSocialSecurityWages, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

                FieldName = "TaxableSocialSecurityTips"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(mrForm941Data.TaxableSocialSecurityTips, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

                Dim i_TaxOnSocialSecurityTips As Decimal
                i_TaxOnSocialSecurityTips = _
                   cGen.Round(Decimal.Multiply(mrForm941Data.TaxableSocialSecurityTips, _
                                               Decimal.Divide(mdSSRateTotal, 100)), cEnum.Round.Normal)
                FieldName = "TaxOnSocialSecurityTips"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(i_TaxOnSocialSecurityTips, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

                FieldName = "TaxableMedicareWagesTips"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(mrForm941Data.TaxableMedicareWagesTips, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

                Dim i_TaxOnMedicareWagesTips As Decimal
                i_TaxOnMedicareWagesTips = _
                   cGen.Round(Decimal.Multiply(mrForm941Data.TaxableMedicareWagesTips, _
                                               Decimal.Divide(mdMedicareRateTotal, 100)), cEnum.Round.Normal)
                FieldName = "TaxOnMedicareWagesTips"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(i_TaxOnMedicareWagesTips, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

                ' Sum of the three separately rounded taxes, so it can differ by cents from taxing
                ' the combined base once.
                i_TotalTaxesDue = _
                    Decimal.Add(Decimal.Add(i_TaxOnSocialSecurityWages, _
                                                i_TaxOnSocialSecurityTips), _
                                                    i_TaxOnMedicareWagesTips)

                FieldName = "TotalSocialSecurityMedTaxes"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(i_TotalTaxesDue, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

            End If

            Dim i_TotalTaxesBeforeAdjustmentsAmt As Decimal
            ' Income tax withheld plus the Social Security and Medicare taxes; it is only the
            ' income tax when the Not Subject to SS branch was taken.
            i_TotalTaxesBeforeAdjustmentsAmt = _
               Decimal.Add(mrForm941Data.TotalIncomeTaxWithheld, _
                           i_TotalTaxesDue)
            FieldName = "TotalTaxesBeforeAdjustmentsAmt"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(i_TotalTaxesBeforeAdjustmentsAmt, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            Dim sick_pay_adjustment As Decimal
            Dim net_tax_dollars, total_taxes_with_adjustments As Decimal
            Dim paid_after_coupons, amount_due, quarter_overpayment As Decimal

            Dim tmp As String

            ' Calculate the Sick Pay Adjustment to taxes on reported taxable wages.
            '----------------------------------------------------------------------

            If mrForm941Data.HolderForSSCSickPayAmount = Nothing AndAlso mrForm941Data.HolderForSickPayAmount = Nothing Then
                sick_pay_adjustment = 0
            Else

                sick_pay_adjustment = _
                   cGen.Round(Decimal.Multiply(mrForm941Data.HolderForSSCSickPayAmount, _
                                               Decimal.Divide(mdSSRate, 100)), cEnum.Round.Normal)

                sick_pay_adjustment = _
                   Decimal.Add(sick_pay_adjustment, _
                               cGen.Round(Decimal.Multiply(mrForm941Data.HolderForSickPayAmount, _
                                                           Decimal.Divide(mdMedicareRate, 100)), cEnum.Round.Normal))

            End If

            ' Stored negated, so 76.50 becomes -76.50, and that is the sign written to the
            ' SickPayAdjustment line.
            sick_pay_adjustment = Decimal.Negate(sick_pay_adjustment)

            Dim tips_field As Decimal
            ' Read through ReadSetting, not ReadDefaultSetting, and text that is not numeric
            ' counts as zero. The sign of the value chooses the AdjustTips branch.
            tmp = ReadSetting("Adjust Tips", "0")
            If IsNumeric(tmp) = True Then
                tips_field = CType(tmp, Decimal)
            Else
                tips_field = 0
            End If

            ' Calculate adjustments.
            '-------------------------
            total_taxes_with_adjustments = mrForm941Data.Quarter
            total_taxes_with_adjustments = Decimal.Subtract(total_taxes_with_adjustments, i_TotalTaxesBeforeAdjustmentsAmt)
            total_taxes_with_adjustments = Decimal.Subtract(total_taxes_with_adjustments, mrForm941Data.AdvanceEarnedIncomeCreditPymts)
            total_taxes_with_adjustments = Decimal.Subtract(total_taxes_with_adjustments, sick_pay_adjustment)
            total_taxes_with_adjustments = Decimal.Subtract(total_taxes_with_adjustments, tips_field)

            net_tax_dollars = total_taxes_with_adjustments
            FieldName = "FractionsOfCentsAdjustment"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(net_tax_dollars, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            ' The sick pay and tips lines are written only when nonzero, while the fractions line
            ' is written on every build.
            If sick_pay_adjustment <> 0 Then
                FieldName = "SickPayAdjustment"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(sick_pay_adjustment, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)
            End If

            ' Put tips adjustment.
            '---------------------

            If tips_field <> 0 Then

                Dim tips_adjustment_date As Date
                tips_adjustment_date = CDate(ReadSetting("Adjust Tips Date", #1/1/1753#))

                ' 1/1/1753 marks a date that was not set; use the start date of the report instead.
                If tips_adjustment_date = #1/1/1753# Then tips_adjustment_date = DateStart2

                ' Applied to the Final liabilities before they are written, so the monthly group
                ' and Schedule B below both reflect it. Quarter and the fractions line above use
                ' the unadjusted values.
                AdjustTips(tips_field, tips_adjustment_date)

                FieldName = "TipsGroupTermLifeInsAdjAmount"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = Microsoft.VisualBasic.Format(tips_field, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)

            End If

            Dim TotalAdjustmentsAmount As Decimal
            ' The fractions line already absorbed sick pay and tips, so this sum equals Quarter
            ' minus the pre-adjustment taxes and advance EIC: 10.03 - 10.00 + 0 = 0.03 in the
            ' example above.
            TotalAdjustmentsAmount = Decimal.Add(Decimal.Add(net_tax_dollars, sick_pay_adjustment), tips_field)
            FieldName = "TotalAdjustmentsAmount"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(TotalAdjustmentsAmount, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            Dim TotalTax As Decimal
            ' TotalTax therefore works out to Quarter minus advance EIC: 4980.00 + 0.03 = 4980.03.
            TotalTax = Decimal.Add(i_TotalTaxesBeforeAdjustmentsAmt, TotalAdjustmentsAmount)
            FieldName = "TotalTax"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(TotalTax, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            FieldName = "AdvanceEarnedIncomeCreditPymts"
            TmpNode = Document.CreateElement(FieldName)
            ' Advance EIC is shown negated, and NetTaxes adds the positive amount back, so
            ' NetTaxes equals Quarter: 4980.03 + 20.00 = 5000.03.
            TmpNode.InnerText = Microsoft.VisualBasic.Format( _
                                Decimal.Negate(mrForm941Data.AdvanceEarnedIncomeCreditPymts), _
                                               "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            Dim NetTaxes As Decimal
            NetTaxes = Decimal.Add(TotalTax, mrForm941Data.AdvanceEarnedIncomeCreditPymts)
            FieldName = "NetTaxes"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(NetTaxes, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            FieldName = "TotalDepositsOverpaymentForQtr"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = _
                Microsoft.VisualBasic.Format(mrForm941Data.TotalDepositsOverpaymentForQtr, _
                                                "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            Dim PaymentCreditTotal, PaidAfterCoupons, cobra_amt As Decimal
            ' The COBRA figure starts from the deposit-line total, and a positive COBRA Amount
            ' setting replaces it. A setting that is zero, negative or not numeric leaves the
            ' queried value.
            cobra_amt = mrForm941Data.COBRADeposits
            tmp = ReadSetting("COBRA Amount", "0")
            If IsNumeric(tmp) = True Then
                If CType(tmp, Decimal) > 0 Then
                    cobra_amt = CType(tmp, Decimal)
                End If
            End If
            ' Nothing is zero for Decimal, so the CobraAssistance group appears only for a nonzero
            ' amount; otherwise PaidAfterCoupons stays zero. NumberOfRecipients is the raw COBRA
            ' Count setting text, which MagMediaClick compares with "0".
            If cobra_amt <> Nothing Then
                PaidAfterCoupons = cobra_amt
                TmpNode = Document.CreateElement("CobraAssistance")
                FieldName = "CobraPremiumPayments"
                Dim i_CobraPremiumPayments As XmlElement
                i_CobraPremiumPayments = Document.CreateElement(FieldName)
                i_CobraPremiumPayments.InnerText = _
                    Microsoft.VisualBasic.Format(PaidAfterCoupons, "+0.00;-0.00")
                TmpNode.AppendChild(i_CobraPremiumPayments)

                Dim i_NumberOfRecipients As XmlElement
                i_NumberOfRecipients = Document.CreateElement("NumberOfRecipients")
                i_NumberOfRecipients.InnerText = ReadSetting("COBRA Count", "0")
                TmpNode.AppendChild(i_NumberOfRecipients)

                Form941Node.AppendChild(TmpNode)
            End If

            ' Payments and credits are the net deposits plus the COBRA amount.
            PaymentCreditTotal = _
               Decimal.Add(mrForm941Data.TotalDepositsOverpaymentForQtr, _
                           PaidAfterCoupons)
            FieldName = "PaymentCreditTotal"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = Microsoft.VisualBasic.Format(PaymentCreditTotal, "+0.00;-0.00")
            Form941Node.AppendChild(TmpNode)

            ' Balance = NetTaxes - deposits - COBRA. At zero or above it is written as BalanceDue;
            ' below zero, its absolute value goes into an Overpayment group. For example, 5000 net
            ' with 5200 in deposits and no COBRA gives -200, written as Amount +200.00.
            quarter_overpayment = _
               Decimal.Subtract(Decimal.Subtract(NetTaxes, mrForm941Data.TotalDepositsOverpaymentForQtr), PaidAfterCoupons)

            If quarter_overpayment >= 0 Then
                amount_due = quarter_overpayment
                paid_after_coupons = 0

                FieldName = "BalanceDue"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = _
                    Microsoft.VisualBasic.Format(amount_due, "+0.00;-0.00")
                Form941Node.AppendChild(TmpNode)
            Else ' neg
                amount_due = 0
                paid_after_coupons = Decimal.Negate(quarter_overpayment)
                Dim OverpayNode As XmlElement
                OverpayNode = Document.CreateElement("Overpayment")
                FieldName = "Amount"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = _
                   Microsoft.VisualBasic.Format(paid_after_coupons, "+0.00;-0.00")
                OverpayNode.AppendChild(TmpNode)
                ' Only the exact text Apply to Next Return marks CreditElect. Any other value,
                ' including the default Refund, marks Refund.
                If ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Overpayment Option", "Refund") = "Apply to Next Return" Then
                    TmpNode = Document.CreateElement("CreditElect")
                    TmpNode.InnerText = "X"
                    OverpayNode.AppendChild(TmpNode)
                Else
                    TmpNode = Document.CreateElement("Refund")
                    TmpNode.InnerText = "X"
                    OverpayNode.AppendChild(TmpNode)
                End If
                Form941Node.AppendChild(OverpayNode)
            End If

            ' The deposit state falls back to the company address state when no setting is stored.
            tmp = ReadDefaultSetting("Deposit State", AppState.Session.Co.Address.State)
            FieldName = "DepositStateCode"
            TmpNode = Document.CreateElement(FieldName)
            TmpNode.InnerText = tmp
            Form941Node.AppendChild(TmpNode)

            ScheduleBIsPresent = False
            ' Only applies when NetTaxes is above 2500. A Semiweekly setting then marks the
            ' semiweekly box and triggers Schedule B, and any other value writes the monthly group
            ' with the three Final month liabilities and the Final quarter total. At 2500 or less,
            ' neither is written.
            If ReadDefaultSetting("Deposit Schedule", "Monthly") = "Semiweekly" Then
                If NetTaxes > 2500 Then
                    FieldName = "SemiweeklyScheduleDepositor"
                    TmpNode = Document.CreateElement(FieldName)
                    TmpNode.InnerText = "X"
                    Form941Node.AppendChild(TmpNode)
                    ScheduleBIsPresent = True
                End If
            Else
                If NetTaxes > 2500 Then
                    TmpNode = Document.CreateElement("MonthlyDepositorGroup")
                    Form941Node.AppendChild(TmpNode)
                    SrcNode = Document.CreateElement("MonthlyScheduleDepositor")
                    SrcNode.InnerText = "X"
                    TmpNode.AppendChild(SrcNode)
                    SrcNode = Document.CreateElement("Month1Liability")
                    SrcNode.InnerText = _
                       Microsoft.VisualBasic.Format(mrForm941Data.MonthlyFinal(0), "+0.00;-0.00")
                    TmpNode.AppendChild(SrcNode)
                    SrcNode = Document.CreateElement("Month2Liability")
                    SrcNode.InnerText = _
                       Microsoft.VisualBasic.Format(mrForm941Data.MonthlyFinal(1), "+0.00;-0.00")
                    TmpNode.AppendChild(SrcNode)
                    SrcNode = Document.CreateElement("Month3Liability")
                    SrcNode.InnerText = _
                       Microsoft.VisualBasic.Format(mrForm941Data.MonthlyFinal(2), "+0.00;-0.00")
                    TmpNode.AppendChild(SrcNode)
                    SrcNode = Document.CreateElement("TotalQuarterLiability")
                    SrcNode.InnerText = _
                       Microsoft.VisualBasic.Format(mrForm941Data.QuarterFinal, "+0.00;-0.00")
                    TmpNode.AppendChild(SrcNode)
                End If
            End If

            ' The final return group is added only when Business Closed is set. Its date falls
            ' back to 1/1/1753 when none is stored and is written as yyyy-MM-dd.
            If CBool(ReadDefaultSetting("Business Closed", False)) = True Then
                Dim FinalReturnGroupNode As XmlElement
                FinalReturnGroupNode = Document.CreateElement("FinalReturnGroup")
                SrcNode = Document.CreateElement("FinalReturn")
                SrcNode.InnerText = "X"
                FinalReturnGroupNode.AppendChild(SrcNode)
                Dim i_FinalDate As Date
                i_FinalDate = CDate(ReadDefaultSetting("Final Date", #1/1/1753#))
                SrcNode = Document.CreateElement("DateFinalWagesPaid")
                SrcNode.InnerText = Microsoft.VisualBasic.Format(i_FinalDate, "yyyy-MM-dd")
                FinalReturnGroupNode.AppendChild(SrcNode)
                Form941Node.AppendChild(FinalReturnGroupNode)
            End If

            If CBool(ReadDefaultSetting("Seasonal", False)) = True Then
                FieldName = "SeasonalEmployer"
                TmpNode = Document.CreateElement(FieldName)
                TmpNode.InnerText = "X"
                Form941Node.AppendChild(TmpNode)
            End If

            ' Appended to the first ReportData element, which BuildXmlDocument created before
            ' calling this method.
            Document.SelectSingleNode("//ReportData").AppendChild(Form941Node)

            ' Schedule B, the third document and one more page are added together, and only on the
            ' semiweekly path above.
            If ScheduleBIsPresent = True Then
                CreateScheduleBNode()
                Document.SelectSingleNode("//ExternalData/DocumentCount").InnerText = "3"
                LastPage2 = LastPage2 + 1
            End If

        End Sub

        ''' <summary>
        ''' Writes the IRS941ScheduleB element from the Final arrays, which include any tips
        ''' adjustment, and flips IncludeScheduleB to True. Each month gets a MonthNLiabilities
        ''' element only if some day is nonzero, followed in every case by TotalMonthNLiability; the
        ''' quarter total comes last.
        ''' </summary>
        Private Sub CreateScheduleBNode()

            Dim internal_counter, monthly_counter As Integer
            Dim DepositsArePresent As Boolean
            Dim MonthNode, SrcNode, Form941Node As XmlElement

            ' Run the DailyFinal liabilities words.
            '--------------------------------------

            Form941Node = Document.CreateElement("IRS941ScheduleB")
            Form941Node.SetAttribute("documentId", "3RetDID")

            For monthly_counter = 0 To 2

                DepositsArePresent = False
                ' Any nonzero day, negative ones included, counts as present; the scan stops at
                ' the first one.
                For internal_counter = 1 To 31
                    If mrForm941Data.DailyFinal(monthly_counter, internal_counter) <> 0 Then
                        DepositsArePresent = True
                        Exit For
                    End If
                Next

                If DepositsArePresent = True Then

                    ' Element names use the 1-based month, so index 0 gives Month1Liabilities.
                    MonthNode = Document.CreateElement("Month" & (monthly_counter + 1) & "Liabilities")

                    For internal_counter = 1 To 31

                        ' Nothing equals zero here, so zero days are skipped. A month with
                        ' liabilities on days 3 and 17 yields two LiabilityAmount elements with
                        ' liabilityDay 3 and 17.
                        If mrForm941Data.DailyFinal(monthly_counter, internal_counter) <> Nothing Then
                            SrcNode = Document.CreateElement("LiabilityAmount")
                            SrcNode.SetAttribute("liabilityDay", _
                                                 internal_counter)
                            SrcNode.InnerText = _
                               Microsoft.VisualBasic.Format(mrForm941Data.DailyFinal(monthly_counter, _
                                                                                     internal_counter), _
                                                            "+0.00;-0.00")
                            MonthNode.AppendChild(SrcNode)
                        End If

                    Next

                    Form941Node.AppendChild(MonthNode)

                End If

                SrcNode = Document.CreateElement("TotalMonth" & (monthly_counter + 1) & "Liability")
                SrcNode.InnerText = _
                   Microsoft.VisualBasic.Format(mrForm941Data.MonthlyFinal(monthly_counter), _
                                                "+0.00;-0.00")
                Form941Node.AppendChild(SrcNode)

            Next

            SrcNode = Document.CreateElement("TotalQuarterLiability")
            SrcNode.InnerText = Microsoft.VisualBasic.Format(mrForm941Data.QuarterFinal, _
                                     "+0.00;-0.00")
            Form941Node.AppendChild(SrcNode)

            Document.SelectSingleNode("//ReportData").AppendChild(Form941Node)

            ' Overwrites the False written in BuildXmlDocument; the Boolean True is converted to
            ' its string text.
            Document.SelectSingleNode("//IncludeScheduleB").InnerText = True

        End Sub

        ''' <summary>
        ''' Counts employees with at least one Status 1 pay dated inside the MaxRows quarter,
        ''' keeping only those whose MonthlyEmployment value passes cGen.BitCheck for the quarter's
        ''' last month. It issues one extra scalar query per employee on the same session command.
        ''' </summary>
        Private Function GetNumberOfEmployees() _
                         As Integer

            ' Count the number of employees who have a pay in the reporting
            ' quarter and who work the last month of the quarter.
            '---------------------------------------------------------------

            Dim i_lastMonthOfQuarter As Integer
            Dim i_Cmd As OleDbCommand

            i_lastMonthOfQuarter = cGen.LastMonthOfQuarter(MaxRows)

            i_Cmd = AppState.Session.Co.Cmd
            ' The quarter's first and last dates are inlined between # delimiters as date
            ' literals. DISTINCT makes an employee with several pays count once.
            i_Cmd.CommandText = _
                "SELECT DISTINCT IdEm FROM aPy WHERE Status = 1" & _
                      " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(cGen.FirstDateOfQuarter(MaxRows)) & "# AND #" & _
            cGen.SqlDate(cGen.LastDateOfQuarter(MaxRows)) & "#"

            ' The adapter fills its table from the session command holding the text above. The
            ' loop then reuses that command for the per-employee lookups, which works because the
            ' table is fully read first.
            Dim i_Adp As New OleDbDataAdapter
            Dim i_Dtb As DataTable
            i_Adp.SelectCommand = AppState.Session.Co.Cmd
            i_Dtb = New DataTable()
            i_Adp.Fill(i_Dtb)
            Dim i_Drw As DataRow
            Dim i_TotalEmployees As Integer = 0
            Dim i_Em_MonthlyEmployment As String
            For Each i_Drw In i_Dtb.Rows
                AppState.Session.Co.Cmd.CommandText = "SELECT MonthlyEmployment FROM aEm WHERE Id = " & CType(i_Drw.Item("IdEm"), String)
                i_Em_MonthlyEmployment = AppState.Session.Co.Cmd.ExecuteScalar
                If cGen.BitCheck(i_Em_MonthlyEmployment, i_lastMonthOfQuarter) = True Then
                    i_TotalEmployees += 1
                End If
            Next

            Return i_TotalEmployees

        End Function

        ''' <summary>
        ''' Applies a tips adjustment to the Final liability arrays at the adjustment date. rb_ID
        ''' gives the day, and cGen.MonthInQuarter gives the month index into the 0-to-2 arrays. A
        ''' positive amount is added to that day, its month and the quarter; the only caller never
        ''' passes zero.
        ''' </summary>
        Private Sub AdjustTips(ByVal ra_Amount As Decimal, ByVal rb_ID As Date)

            ' Make the tips adjustment.
            '--------------------------

            Dim rc_Amt As Decimal
            Dim rdEndMonth, rdEndDay As Integer

            rdEndMonth = cGen.MonthInQuarter(rb_ID.Month)

            If ra_Amount > 0 Then   ' Register the amount in daily, monthly, and quarter.

                mrForm941Data.DailyFinal(rdEndMonth, rb_ID.Day) = Decimal.Add(mrForm941Data.DailyFinal(rdEndMonth, rb_ID.Day), ra_Amount)
                mrForm941Data.MonthlyFinal(rdEndMonth) = Decimal.Add(mrForm941Data.MonthlyFinal(rdEndMonth), ra_Amount)
                mrForm941Data.QuarterFinal = Decimal.Add(mrForm941Data.QuarterFinal, ra_Amount)

            Else  ' A negative amount reduces the liabilities from the adjustment date forward.

                ' Example: -150 on day 10 of month index 0, with Final liabilities of 100 on day
                ' 10 and 200 on day 12. Day 10 is not above 150, so it is zeroed and 100 comes off
                ' the month and quarter, leaving 50. Day 12 is above 50, so it drops to 150 and
                ' the remainder is used up. Later positive days then subtract zero.
                rc_Amt = Decimal.Negate(ra_Amount)

                ' Start at the adjustment day in its month and at day 1 in the later months.
                For rdMth As Integer = rdEndMonth To 2
                    If rdMth = rdEndMonth Then
                        rdEndDay = rb_ID.Day
                    Else
                        rdEndDay = 1
                    End If

                    For rdDay As Integer = rdEndDay To 31
                        ' If the amount of the deposit reduction is less than the deposit ...
                        If mrForm941Data.DailyFinal(rdMth, rdDay) > 0 Then
                            ' When the day exceeds the remainder, only the remainder is removed
                            ' and nothing is left to spread.
                            If mrForm941Data.DailyFinal(rdMth, rdDay) > rc_Amt Then
                                mrForm941Data.DailyFinal(rdMth, rdDay) = Decimal.Subtract(mrForm941Data.DailyFinal(rdMth, rdDay), rc_Amt)
                                mrForm941Data.MonthlyFinal(rdMth) = Decimal.Subtract(mrForm941Data.MonthlyFinal(rdMth), rc_Amt)
                                mrForm941Data.QuarterFinal = Decimal.Subtract(mrForm941Data.QuarterFinal, rc_Amt)
                                rc_Amt = 0.0
                            Else ' rc_Amt >= mrForm941Data.DailyFinal(rdMth, rdDay)
                                ' Otherwise the day is zeroed, and the month, quarter and
                                ' remainder are reduced by that day's value from Daily, the
                                ' calculated grid that DailyFinal was copied from.
                                mrForm941Data.DailyFinal(rdMth, rdDay) = 0.0
                                mrForm941Data.MonthlyFinal(rdMth) = Decimal.Subtract(mrForm941Data.MonthlyFinal(rdMth), mrForm941Data.Daily(rdMth, rdDay))
                                mrForm941Data.QuarterFinal = Decimal.Subtract(mrForm941Data.QuarterFinal, mrForm941Data.Daily(rdMth, rdDay))
                                rc_Amt = Decimal.Subtract(rc_Amt, mrForm941Data.Daily(rdMth, rdDay))
                            End If
                        End If
                    Next
                Next

            End If

        End Sub

        ''' <summary>
        ''' Starts e-filing from the display window. A COBRA group whose recipient count reads 0
        ''' stops with a warning and pops the form stack. Otherwise the e-file session is
        ''' initialized, and for a valid customer the submit form opens as an MDI child over the
        ''' current Document.
        ''' </summary>
        Private Sub MagMediaClick() Handles bf_Display.ClickMagMedia

            Dim FileFormatSelected As Boolean = True

            If Not IsNothing(Document.SelectSingleNode("//CobraAssistance")) Then
                If Document.SelectSingleNode("//CobraAssistance/NumberOfRecipients").InnerText = "0" Then
                    Dim i_CobraRecipientsMessage As String
                    i_CobraRecipientsMessage = "There is an amount for COBRA premium assistance payments but the" & vbCrLf
                    i_CobraRecipientsMessage += "number of recipients is zero. You must have at least one recipient." & vbCrLf
                    i_CobraRecipientsMessage += "Click the setup button, select the COBRA Payments tab, and enter" & vbCrLf
                    i_CobraRecipientsMessage += "the number of individuals who received COBRA assistance payments."

                    MessageBox.Show(i_CobraRecipientsMessage, "No COBRA Recipients", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    AppState.Session.FormStack.Pop()
                    Exit Sub
                End If
            End If

            RenbeTix.EfileSession.Init()

            If RenbeTix.EfileSession.CurrentCustomerIsValid() = True Then

                ' A stored type of 0, the default, means no file format has been chosen yet. In
                ' that case the registration dialog must return OK before the submit form opens,
                ' and cancelling pops the form stack.
                If CInt(AppState.Session.Co.GetSetting("Efile 94x", "Type", 0)) = 0 Then
                    FileFormatSelected = False
                    Dim i_FileFormatForm As New OriginatorRegistrationForm
                    If i_FileFormatForm.ShowDialog = DialogResult.OK Then
                        FileFormatSelected = True
                    Else
                        AppState.Session.FormStack.Pop()
                    End If
                End If
                If FileFormatSelected = True Then
                    Dim i_EFilingForm941 As New RenbeTix.frmRxTX_US_94x_Submit(RpIdentifier.RpTX_Form941, MaxRows, Period, Document)
                    i_EFilingForm941.MdiParent = AppState.Session.fPrimary
                    i_EFilingForm941.Show()
                End If

            End If

        End Sub

#End Region

#Region " Form941 Data Structure "

        ''' <summary>
        ''' Exposes the structure by value. A caller's copy has its own scalar fields, but its
        ''' arrays are the same arrays held here, so editing their elements changes this report's
        ''' data.
        ''' </summary>
        Public Property Form941Data() _
                        As Form941DataType
            Get
                Return mrForm941Data
            End Get
            Set(ByVal Value As Form941DataType)
                mrForm941Data = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds one quarter's figures. The Holder fields are raw sums from CalculateTotals that
        ''' the build turns into reported lines, and the Final members are the copies that
        ''' AdjustTips may change.
        ''' </summary>
        Friend Structure Form941DataType

            Public NumberOfEmployees As Integer
            Public HolderForTotalWages As Decimal           '-- These are holders until wages can be added to an existing total.
            Public TotalWages As Decimal
            Public TotalIncomeTaxWithheld As Decimal

            Public HolderForSSWagesAndTips As Decimal
            Public TaxableSocialSecurityTips As Decimal

            Public TaxableMedicareWagesTips As Decimal

            Public HolderForSickPayAmount As Decimal
            Public HolderForSSCSickPayAmount As Decimal             '-- The sum of the limited amounts of sick pay (SSC).
            Public AdvanceEarnedIncomeCreditPymts As Decimal
            Public TotalDepositsOverpaymentForQtr As Decimal
            Public COBRADeposits As Decimal

            ''' <summary>
            ''' Daily and DailyFinal are indexed by month 0 to 2 and day 1 to 31; Monthly and
            ''' MonthlyFinal are indexed by month 0 to 2.
            ''' </summary>
            Public Daily(,) As Decimal
            Public DailyFinal(,) As Decimal
            Public Monthly() As Decimal
            Public MonthlyFinal() As Decimal
            ''' <summary>
            ''' Quarter is the sum of Daily over all three months. QuarterFinal starts equal to it
            ''' on each build and then follows any tips adjustment.
            ''' </summary>
            Public Quarter As Decimal
            Public QuarterFinal As Decimal

        End Structure

#End Region

    End Class

End Namespace
