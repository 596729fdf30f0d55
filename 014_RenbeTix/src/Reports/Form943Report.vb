' Produces the annual Form 943 return as XML from payroll data. Calculate walks the four quarterly
' payroll addups into wage, withholding and tax totals and a month-by-day tax grid, and sums the
' federal deposits. BuildReport then applies any saved adjustment to a copy of that grid, derives
' fractions, totals, balance due or overpayment and the page count, and assembles the XML, ending
' with p_CreateForm943. That call writes the return element and, for semiweekly depositors with
' NetTaxes of at least 2500, the daily schedule from p_CreateForm943_SchedA. FormData and the
' liability arrays are shared instance state, so Calculate must run before BuildReport. Refresh
' and PrintReport run that pair only when CanChangeLayout is set and call ResetReport otherwise,
' while the setup click handler runs it after an OK.
Imports RenbeTix
Imports RenbeTix.Support
Imports System.Data.OleDb
Imports System.Xml
Imports System.Drawing.Printing

Namespace Reports
Class Form943Report
    Inherits ReturnXmlBuilder
   '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
   '*                                         *
   '*  Prog Id:  RpTX_US_943.vb               *
   '*                                         *
   '*  Created:  08-20-2008                   *
   '*                                         *
   '*  Created:  08-20-2008                   *
   '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^

   'decimals
   Friend Structure Form943DataType
      ''' <summary>
      ''' Calculate fills the wage, tax, withholding, AdvanceEIC and TotalDeposits fields,
      ''' BuildReport fills the adjustment, fractions, totals and balance fields, and
      ''' p_CreateForm943 reads every field when writing the return.
      ''' </summary>
      Dim NumberOfEmployees As Integer
      Dim SocialSecurityWages As Decimal
      Dim SocialSecurityTax As Decimal
      Dim MedicareWages As Decimal
      Dim MedicareTax As Decimal
      '           Federal Income Taxes
      Dim IncomeTaxWithheld As Decimal
      Dim TaxesBeforeAdjustments As Decimal
      Dim AdjustmentsToTaxes As Decimal
      Dim Fractions As Decimal
      Dim TotalTaxes As Decimal
      Dim AdvanceEIC As Decimal
      Dim NetTaxes As Decimal
      Dim TotalDeposits As Decimal
      Dim BalanceDue As Decimal
      Dim Overpayment As Decimal
   End Structure
   ''' <summary>
   ''' Shared by Calculate, BuildReport and p_CreateForm943; Calculate replaces it with a new value
   ''' on each run, so no total carries over between runs.
   ''' </summary>
   Dim FormData As Form943DataType
   ''' <summary>
   ''' Rows are months 0 to 11 and columns days 1 to 31, and column 0 is never written.
   ''' DailyLiabilities starts as a copy of DailyTaxes and only BuildReport's adjustment changes it,
   ''' so the negative-adjustment branch can still read the day's unadjusted amount from DailyTaxes.
   ''' </summary>
   Dim DailyTaxes(,) As Decimal         'month, day, total ss+medi+incomeTax for day
   Dim DailyLiabilities(,) As Decimal   'month, day, total taxes liability for day
   Dim MonthlyTaxes() As Decimal        'total ss+medi+incomeTax for month
   Dim MonthlyLiabilities() As Decimal  'total monthly liability
   ''' <summary>
   ''' AnnualTaxes is the sum of every day in the grid; BuildReport compares it with the rounded
   ''' line totals to get Fractions.
   ''' </summary>
   Dim AnnualTaxes As Decimal           'total ss+medi+incomeTax for year
   Dim AnnualLiability As Decimal       'total annual liability
   ''' <summary>
   ''' Collects each quarter's TotalSickPay in Calculate; it is read only when deciding the
   ''' Fractions attribute of the AdjustmentsToTaxes element.
   ''' </summary>
   Dim SickPayTotal As Decimal

   'strings
   Private Shared FormTitle As String = "Form 943 Employers Annual Federal Tax Return for Agricultural Employees"

   'enumerations
   Private Shared RequiredPermission As cEnum.UserPermission = cEnum.UserPermission.PrintTaxForm

   Private Shared ReportIdentifier As String = "RpTX_Form943"

   Friend Sub New()
      MyBase.New()
      Identifier2 = cEnum.RpIdentifier.US_943
      ReportTitle = FormTitle
      HelpTopic = ReportIdentifier
      IsForm = True
      ' Layout changes, and with them recalculation in Refresh and PrintReport, are allowed only
      ' when the session holds the PrintTaxForm permission.
      CanChangeLayout = HasReportPermission()
      ' The period runs from the first day of quarter index 0 to the last day of quarter index 3,
      ' matching the four quarters Calculate walks.
      DateStart2 = cGen.FirstDateOfQuarter(0)
      DateEnd2 = cGen.LastDateOfQuarter(3)
      ApplyPrinterSettings(True, False, "**", 0)
   End Sub

   Friend Shared Function GetFormTitle() As String
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      '
      ' Return:
      '     Returns the long name of the report.
      '
      '
      ' Parameters:
      '
      '   08/20/2008
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      GetFormTitle = FormTitle

   End Function

   ''' <summary>
   ''' Shared, so callers can test the permission without an instance; New uses the same check to
   ''' set CanChangeLayout.
   ''' </summary>
   Friend Shared Function HasReportPermission() As Boolean
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      '
      ' Return:
      '     Returns True if permission to print this report.
      '
      '
      ' Parameters:
      '
      '
      '   08/20/2008
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      HasReportPermission = AppState.Session.Permissions.Checked(RequiredPermission)

   End Function

   Friend Shared Function GetReportIdentifier() As String
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   08/20/2008
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      GetReportIdentifier = ReportIdentifier

   End Function

   Public Sub ShowSetup()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   08/20/2008
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      Dim Setup As New frmRxTX_US_943_Setup

      ' Unlike the ClickSetup handler, the dialog result is ignored here and nothing is
      ' recalculated or rebuilt.
      Setup.ShowDialog()
      Setup.Dispose()

   End Sub

   Private Sub bp_ClickSetup() Handles bf_Display.ClickSetup
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   02/07/2007
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      Dim Setup As New frmRxTX_US_943_Setup

      ' Any result other than OK leaves the current report as it is; the dialog is disposed in
      ' both cases.
      If Setup.ShowDialog = Windows.Forms.DialogResult.OK Then

         ' The report is recalculated before it is rebuilt, so the adjustment is applied to fresh
         ' liability arrays.
         Calculate()
         BuildReport()
         ShowDisplayWindow(False)

      End If
      Setup.Dispose()

   End Sub

   Friend Sub Refresh()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '     Creates an image of the report and passes
      '     it to the appropriate print or display
      '     routine. Assumes the .ini file has been read.
      '
      ' Parameters:
      '
      '   02/07/2007
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      If Not CanChangeLayout Then
         ' Without layout permission the report is reset and shown without calling Calculate or
         ' BuildReport.
         ResetReport()
         ShowDisplayWindow(True)
      Else
         ' Calculate must come first because BuildReport adjusts the liability arrays and reads
         ' the totals Calculate leaves behind.
         Calculate()
         BuildReport()
         ShowDisplayWindow(True)
      End If

   End Sub

   Friend Overloads Sub PrintReport(ByVal p_Printer As PrinterSettings, ByVal p_PrintDialog As Boolean)
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '     Creates an image of the report and passes
      '     it to the printer.
      '
      ' Parameters:
      '
      '   02/07/2007
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      If Not CanChangeLayout Then
         ResetReport()
      Else
         ' The dates passed are the ones set in New, so the printed return covers the same four
         ' quarters.
         SetDatesAndPrinter(DateStart2, DateEnd2, "2009", p_Printer)
         Calculate()
         BuildReport()
      End If

      ' p_PrintDialog chooses saving the built report instead of sending it to the parameterless
      ' PrintReport overload.
      If p_PrintDialog Then
         SaveReport()
      Else
         PrintReport()
      End If

   End Sub

   Friend Sub PrintPages(ByVal p_CurrentPage As Integer, _
                         ByVal p_OffsetX As Single, _
                         ByVal p_LineSpacing As Single, _
                         ByVal p_ZoomPercent As Integer, _
                         ByVal p_NumCopies As Integer)
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '     Creates an image of the report and passes
      '     it to the printer.
      '
      ' Parameters:
      '
      '   02/07/2007
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      PrepareOutput()

      min = True

      ' The page, offset, spacing and zoom values are stored on the instance before
      ' Document2.Print starts the job.
      CurrentPage = p_CurrentPage
      OffsetX2 = p_OffsetX
      LineSpacing = p_LineSpacing
      ZoomPercent = p_ZoomPercent
      StartPage = 4

      ' CShort narrows the copy count to Short, so a value above 32767 throws an overflow instead
      ' of printing.
      Document2.PrinterSettings.Copies = CShort(p_NumCopies)
      Document2.Print()

   End Sub

   ''' <summary>
   ''' Builds and shows the report from whatever FormData and liability arrays are already in place;
   ''' it does not call Calculate, so Calculate must have run earlier on this instance.
   ''' </summary>
   Friend Sub Finish()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   08/05/2008
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      BuildReport()
      ShowDisplayWindow(True)

   End Sub

   Friend Sub Calculate()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   08/20/2008
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      FormData = New Form943DataType

      ' ReDim without Preserve zeroes every cell, so each run starts from empty grids; (11, 31)
      ' gives rows 0 to 11 and columns 0 to 31.
      ReDim DailyTaxes(11, 31)
      ReDim DailyLiabilities(11, 31)
      ReDim MonthlyTaxes(11)
      ReDim MonthlyLiabilities(11)
      AnnualTaxes = 0
      AnnualLiability = 0

      FormData.NumberOfEmployees = gl_NumberOfEmployees()

      Dim mi_Month As Integer
      Dim mi_Day As Integer

      ' The rate locals live outside the quarter loop, so a quarter whose addup has no entry for
      ' an anchor keeps the rate found in an earlier quarter.
      Dim md_EmployeeSocSecRateTotal As Decimal
      Dim md_EmployerSocSecRateAmt As Decimal
      Dim md_EmployerSocSecRateTotal As Decimal

      Dim md_EmployeeMedicareRateTotal As Decimal
      Dim md_EmployerMedicareRateTotal As Decimal
      Dim md_MedicareRateAmt As Decimal

      Dim ml_Quarter As Integer
      Dim ml_QtrLoop As Integer

      ' Each pass builds a payroll addup for one quarter and adds its deductions to the yearly
      ' totals in FormData.
      For ml_QtrLoop = 0 To 3

         Dim ma_PayD As AddupCalculator.PyAddupType = AddupCalculator.BuildPayrollAddup(cGen.FirstDateOfQuarter(ml_QtrLoop), cGen.LastDateOfQuarter(ml_QtrLoop), True, False)

         'Cycle through the Dedinfo array and set the appropriate values for the given quarter
         For ml_SubScript = 0 To ma_PayD.DedData.GetUpperBound(0)
            ' Federal, MiscFederal and CA amounts add to income tax withheld; employee OASDI and
            ' Medicare entries give a rate and add their Pot to wages, employer entries give only
            ' a rate, and AepEic, mf_SUIER and ER_AEXP amounts add to AdvanceEIC. Other anchors
            ' are ignored.
            Select Case ma_PayD.DedData(ml_SubScript).Anchor
               Case cEnum.DedAnchor.Federal, _
                  cEnum.DedAnchor.MiscFederal, _
                  cEnum.DedAnchor.CA
                  FormData.IncomeTaxWithheld += ma_PayD.DedData(ml_SubScript).Amount
               Case cEnum.DedAnchor.OASDIEmployee
                  md_EmployeeSocSecRateTotal = ma_PayD.DedData(ml_SubScript).Rate
                  FormData.SocialSecurityWages += ma_PayD.DedData(ml_SubScript).Pot
               Case cEnum.DedAnchor.OASDIEmployer
                  md_EmployerSocSecRateTotal = ma_PayD.DedData(ml_SubScript).Rate
               Case cEnum.DedAnchor.MedicareEmployee
                  md_EmployeeMedicareRateTotal = ma_PayD.DedData(ml_SubScript).Rate
                  FormData.MedicareWages += ma_PayD.DedData(ml_SubScript).Pot
               Case cEnum.DedAnchor.MedicareEmployer
                  md_EmployerMedicareRateTotal = ma_PayD.DedData(ml_SubScript).Rate
               Case cEnum.DedAnchor.AepEic, _
                  cEnum.DedAnchor.mf_SUIER, _
                  cEnum.DedAnchor.ER_AEXP
                  FormData.AdvanceEIC += ma_PayD.DedData(ml_SubScript).Amount
            End Select

         Next ml_SubScript

         ' Employee and employer rates are added into one combined percentage, so rates of 6 and 6
         ' give 12, applied below as 12 / 100.
         md_EmployerSocSecRateAmt = md_EmployeeSocSecRateTotal + md_EmployerSocSecRateTotal
         md_MedicareRateAmt = md_EmployeeMedicareRateTotal + md_EmployerMedicareRateTotal

         SickPayTotal += ma_PayD.TotalSickPay

         ' The tax is recomputed each quarter from the running wage total, so the value kept after
         ' the fourth pass is the full year's wages times the last combined rate, rounded once:
         ' wages of 50000.00 at a combined 12 give 6000.00.
         FormData.SocialSecurityTax = cGen.Round(FormData.SocialSecurityWages * (md_EmployerSocSecRateAmt / 100), cEnum.Round.Nearest)
         FormData.MedicareTax = cGen.Round(FormData.MedicareWages * (md_MedicareRateAmt / 100), cEnum.Round.Nearest)
         FormData.TaxesBeforeAdjustments = FormData.SocialSecurityTax + FormData.MedicareTax + FormData.IncomeTaxWithheld

         'Put daily tax totals into month/day array
         For mi_Month = 0 To 2
            ' ml_Quarter holds the month row: quarter index times 3 plus the month within the
            ' quarter, so month 1 of quarter index 2 lands in row 7.
            ml_Quarter = (ml_QtrLoop * 3) + mi_Month
            For mi_Day = 1 To 31
               ' Daily941 is indexed by month within the quarter and by day; each value goes
               ' unchanged into its day cell and is also added to the month and year totals.
               DailyTaxes(ml_Quarter, mi_Day) = ma_PayD.Daily941(mi_Month, mi_Day)
               MonthlyTaxes(ml_Quarter) += ma_PayD.Daily941(mi_Month, mi_Day)
               AnnualTaxes += ma_PayD.Daily941(mi_Month, mi_Day)
            Next mi_Day
         Next mi_Month
      Next ml_QtrLoop

      ' Liabilities start as an exact copy of the taxes; BuildReport later shifts only the
      ' liability arrays by the saved adjustment.
      For ml_Quarter = 0 To 11
         MonthlyLiabilities(ml_Quarter) = MonthlyTaxes(ml_Quarter)
         For mi_Day = 1 To 31
            DailyLiabilities(ml_Quarter, mi_Day) = DailyTaxes(ml_Quarter, mi_Day)
         Next mi_Day
      Next ml_Quarter
      AnnualLiability = AnnualTaxes


      'Read in total deposits
      AppState.Session.Co.Cmd.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total " & _
                                "FROM aCoDpo INNER JOIN aPmt " & _
                                "ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                "WHERE aPmt.Status = " & cEnum.RecordStatus.CurrentActive & " " & _
                                  "AND aCoDpo.Anchor = " & cEnum.DedAnchor.Federal

      ' The query sums ApplyAmount over every active payment joined to a Federal-anchor deposit,
      ' with the enum values pasted into the SQL as numbers. SUM over no rows returns a null,
      ' which becomes zero here.
      If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
         FormData.TotalDeposits = 0
      Else
         FormData.TotalDeposits = AppState.Session.Co.Cmd.ExecuteScalar
      End If

   End Sub

   Friend Sub BuildReport()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   02/11/2009
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      Dim ml_AdjustmentForNegativeAmounts As Decimal

      ' The adjustment comes from the report's saved settings; the default of 0 skips every
      ' liability change below.
      FormData.AdjustmentsToTaxes = ReadSetting("Adjustment", "0")

      If FormData.AdjustmentsToTaxes <> 0 Then
         'Adjustment is entered on the return.
         'The date may be blank - then January 1 of the tax year is used.
         Dim Adjust As Date
         ' #1/1/1753# marks that no date was saved, and it is replaced by January 1 of
         ' AppState.Program.Year.
         Adjust = ReadSetting("Adjustment Date", #1/1/1753#)
         If Adjust = #1/1/1753# Then
            Adjust = CDate("1/1/" & AppState.Program.Year)
         End If
         ' A positive adjustment is added in full to the day, month and year of the adjustment
         ' date, with the month moved down by one to match the rows, so March 10 adds to row 2,
         ' column 10.
         If FormData.AdjustmentsToTaxes > 0 Then
            'Add Adjustment to the liability of the adjustment date
            DailyLiabilities(Adjust.Month - 1, Adjust.Day) += FormData.AdjustmentsToTaxes
            MonthlyLiabilities(Adjust.Month - 1) += FormData.AdjustmentsToTaxes
            AnnualLiability += FormData.AdjustmentsToTaxes
         Else
            'Subtract from first month with tax liabilities
            ml_AdjustmentForNegativeAmounts = -(FormData.AdjustmentsToTaxes)
            Dim mi_Month As Integer
            Dim mi_Day As Integer
            ' A negative adjustment is spread forward from its date: each day with a positive
            ' liability absorbs as much of the remainder as it can, spilling into later days and
            ' months through December. Example: -300 from March 10, with 200 on March 15 and 500
            ' on March 20, zeroes March 15, leaving 100, then lowers March 20 to 400; later days
            ' subtract the zero remainder and stay unchanged. Any part not absorbed by December 31
            ' is not applied to the arrays.
            For mi_Month = Adjust.Month - 1 To 11
               ' Only the adjustment month starts at the adjustment day; every later month is
               ' scanned from day 1.
               If mi_Month = Adjust.Month - 1 Then
                  For mi_Day = Adjust.Day To 31
                     If DailyLiabilities(mi_Month, mi_Day) > 0 Then
                        If DailyLiabilities(mi_Month, mi_Day) > ml_AdjustmentForNegativeAmounts Then
                           'reduce this month's liability
                           DailyLiabilities(mi_Month, mi_Day) -= ml_AdjustmentForNegativeAmounts
                           MonthlyLiabilities(mi_Month) -= ml_AdjustmentForNegativeAmounts
                           AnnualLiability -= ml_AdjustmentForNegativeAmounts
                           ml_AdjustmentForNegativeAmounts = 0
                        Else
                           'not enough liability to deduct - reduce to zero
                           DailyLiabilities(mi_Month, mi_Day) = 0
                           MonthlyLiabilities(mi_Month) -= DailyTaxes(mi_Month, mi_Day)
                           AnnualLiability -= DailyTaxes(mi_Month, mi_Day)
                           ml_AdjustmentForNegativeAmounts -= DailyTaxes(mi_Month, mi_Day)
                        End If
                     End If
                  Next mi_Day
               Else
                  ' The same absorption as above, applied to each later month from day 1 to 31.
                  For mi_Day = 1 To 31
                     If DailyLiabilities(mi_Month, mi_Day) > 0 Then
                        If DailyLiabilities(mi_Month, mi_Day) > ml_AdjustmentForNegativeAmounts Then
                           'reduce this month's liability
                           DailyLiabilities(mi_Month, mi_Day) -= ml_AdjustmentForNegativeAmounts
                           MonthlyLiabilities(mi_Month) -= ml_AdjustmentForNegativeAmounts
                           AnnualLiability -= ml_AdjustmentForNegativeAmounts
                           ml_AdjustmentForNegativeAmounts = 0
                        Else
                           'not enough liability to deduct - reduce to zero
                           DailyLiabilities(mi_Month, mi_Day) = 0
                           MonthlyLiabilities(mi_Month) -= DailyTaxes(mi_Month, mi_Day)
                           AnnualLiability -= DailyTaxes(mi_Month, mi_Day)
                           ml_AdjustmentForNegativeAmounts -= DailyTaxes(mi_Month, mi_Day)
                        End If
                     End If
                  Next mi_Day
               End If
            Next mi_Month
         End If
      End If

      ' The adjustment local is reused as scratch space. Fractions is the day-grid total less the
      ' rounded line totals and AdvanceEIC: AnnualTaxes 10000.03, TaxesBeforeAdjustments 10000.00
      ' and AdvanceEIC 0 give Fractions 0.03.
      ml_AdjustmentForNegativeAmounts = AnnualTaxes
      ml_AdjustmentForNegativeAmounts -= FormData.TaxesBeforeAdjustments
      ml_AdjustmentForNegativeAmounts -= FormData.AdvanceEIC
      FormData.Fractions = ml_AdjustmentForNegativeAmounts

      ' Because Fractions already subtracts TaxesBeforeAdjustments and AdvanceEIC, TotalTaxes
      ' equals AnnualTaxes plus the adjustment minus AdvanceEIC, and NetTaxes equals AnnualTaxes
      ' plus the adjustment; with no adjustment in the example both come to 10000.03.
      FormData.TotalTaxes = FormData.TaxesBeforeAdjustments _
                       + (FormData.AdjustmentsToTaxes _
                       + FormData.Fractions)
      FormData.NetTaxes = FormData.TotalTaxes + FormData.AdvanceEIC

      'BalanceDue and Overpayment
      ml_AdjustmentForNegativeAmounts = FormData.NetTaxes - FormData.TotalDeposits
      ' A zero difference counts as a balance due of 0. NetTaxes of 10000.03 against deposits of
      ' 9500.00 gives BalanceDue 500.03, and deposits of 10100.00 give Overpayment 99.97.
      If ml_AdjustmentForNegativeAmounts >= 0 Then
         FormData.BalanceDue = ml_AdjustmentForNegativeAmounts
         FormData.Overpayment = 0
      Else
         FormData.BalanceDue = 0
         FormData.Overpayment = -ml_AdjustmentForNegativeAmounts
      End If

      ' Pages start at 1, gain 2 for a semiweekly depositor with NetTaxes of at least 2500, and
      ' gain 1 more when a voucher is included, so the largest count is 4.
      LastPage2 = 1

      'Page 3 - Checklist for Semiweekly Schedule Depositors
      If ReadDefaultSetting("Deposit Schedule", "Monthly") = "Semiweekly" And _
         FormData.NetTaxes >= 2500 Then
         LastPage2 += 2
      End If
      BuildReportXml()

      AddOutputTypes(True, _
                     True, _
                     True)

      Dim ml_IncludeVoucher As Boolean

      ' The voucher options are read under the TX_MultiGa_30 identifier rather than this report's
      ' own; they feed both the page count and the IncludeVoucher element.
      If ReadDefaultSetting(cEnum.RpIdentifier.TX_MultiGa_30, _
                            "Include Voucher", _
                            False) Then
         ml_IncludeVoucher = True
         LastPage2 += 1
      Else
         ml_IncludeVoucher = False
      End If
      Dim Balance As XmlElement
      Balance = Document.CreateElement("IncludeVoucher")
      ' Assigning a Boolean to InnerText stores its string form, True or False.
      Balance.InnerText = ml_IncludeVoucher
      Balance.SetAttribute("FillIn", ReadDefaultSetting(cEnum.RpIdentifier.TX_MultiGa_30, "Fill-in Voucher", False))
      Balance.SetAttribute("Balance", ReadDefaultSetting(cEnum.RpIdentifier.TX_MultiGa_30, "Balance on Voucher", False))
      Document.DocumentElement.AppendChild(Balance)

      WriteLayoutXml()

      ' ReportData must be attached before p_CreateForm943 and p_CreateForm943_SchedA run, because
      ' both find it with SelectSingleNode("//ReportData") and append to the first match.
      Dim xmlReportData As XmlElement = Document.CreateElement("ReportData")
      Dim ContentLocation As XmlElement = Document.CreateElement("ContentLocation")
      ContentLocation.InnerText = "999999RetData20020617T093101"
      xmlReportData.AppendChild(ContentLocation)
      Document.DocumentElement.AppendChild(xmlReportData)

      AppendReturnHeader()

      p_CreateForm943()

   End Sub

   ''' <summary>
   ''' Has no body; PrintPages calls it before storing the page values.
   ''' </summary>
   Friend Sub PrepareOutput()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   02/11/2009
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
   End Sub

   Private Sub p_CreateForm943()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      '   NoFuture
      '   DifferentAddress
      '   NumberOfEmployees
      '   SocialSecurityWages
      '   SocialSecurityTax
      '   MedicareWages
      '   MedicareTax
      '   IncomeTaxWithheld
      '   TaxesBeforeAdjustments
      '   AdjustmentsToTaxes
      '   TotalTaxes
      '   AdvanceEIC
      '   NetTaxes
      '   TotalDeposits
      '   BalanceDue
      '   Overpayment

      ' Parameters:
      '
      '   02/17/2009
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      Dim mb_IncludeSchedule As Boolean
      Dim ml_SubScript As Integer
      ' Children are appended in a fixed order, and the finished element goes under ReportData
      ' before the optional schedule, so the schedule follows it.
      Dim IRS943 As XmlElement = Document.CreateElement("IRS943")
      IRS943.SetAttribute("documentId", "2RetDID")

      'StateCode
      Dim ms_State As String
      Dim StateCode As XmlElement = Document.CreateElement("StateCode")
      ' A state code equal to the company's own address state is written as empty, so only a
      ' different state appears.
      ms_State = ReadDefaultSetting("State Code", "")
      If ms_State = AppState.Session.Co.Address.State Then
         ms_State = ""
      End If
      StateCode.InnerText = ms_State
      IRS943.AppendChild(StateCode)

      'NoFuture
      Dim NoFuture As XmlElement = Document.CreateElement("NoFuture")
      ' Each flag is written as X when set and as an empty string otherwise.
      If ReadSetting("No Future", False) Then
         NoFuture.InnerText = "X"
      Else
         NoFuture.InnerText = ""
      End If
      IRS943.AppendChild(NoFuture)

      'DifferentAddress
      Dim DifferentAddress As XmlElement = Document.CreateElement("DifferentAddress")
      If ReadSetting("Different Address", False) Then
         DifferentAddress.InnerText = "X"
      Else
         DifferentAddress.InnerText = ""
      End If
      IRS943.AppendChild(DifferentAddress)

      'NumberOfEmployees
      Dim NumberOfEmployees As XmlElement = Document.CreateElement("NumberOfEmployees")
      NumberOfEmployees.InnerText = FormData.NumberOfEmployees.ToString
      IRS943.AppendChild(NumberOfEmployees)

      'SocialSecurityWages
      Dim SocSecWages As XmlElement = Document.CreateElement("SocialSecurityWages")
      ' Amounts use the 0.00 format with two decimals, so 1234.5 becomes 1234.50.
      SocSecWages.InnerText = Format(FormData.SocialSecurityWages, "0.00")
      IRS943.AppendChild(SocSecWages)

      'SocialSecurityTax
      Dim SocSecTaxes As XmlElement = Document.CreateElement("SocialSecurityTax")
      SocSecTaxes.InnerText = Format(FormData.SocialSecurityTax, "0.00")
      IRS943.AppendChild(SocSecTaxes)

      'MedicareWages
      Dim MedicareWages As XmlElement = Document.CreateElement("MedicareWages")
      MedicareWages.InnerText = Format(FormData.MedicareWages, "0.00")
      IRS943.AppendChild(MedicareWages)

      'MedicareTax
      Dim MedicareTax As XmlElement = Document.CreateElement("MedicareTax")
      MedicareTax.InnerText = Format(FormData.MedicareTax, "0.00")
      IRS943.AppendChild(MedicareTax)

      'IncomeTaxWithheld
      Dim IncomeTaxWithheld As XmlElement = Document.CreateElement("IncomeTaxWithheld")
      IncomeTaxWithheld.InnerText = Format(FormData.IncomeTaxWithheld, "0.00")
      IRS943.AppendChild(IncomeTaxWithheld)

      'TaxesBeforeAdjustments    
      Dim TaxesBeforeAdjustments As XmlElement = Document.CreateElement("TaxesBeforeAdjustments")
      TaxesBeforeAdjustments.InnerText = Format(FormData.TaxesBeforeAdjustments, "0.00")
      IRS943.AppendChild(TaxesBeforeAdjustments)

      'AdjustmentsToTaxes
      Dim Adjustments As XmlElement = Document.CreateElement("AdjustmentsToTaxes")
      ' Fractions is True only when a nonzero fractions amount makes up the whole adjustment: no
      ' saved adjustment and no sick pay in the year.
      If FormData.Fractions <> 0 And FormData.AdjustmentsToTaxes = 0 And SickPayTotal = 0 Then
         Adjustments.SetAttribute("Fractions", True)
      Else
         Adjustments.SetAttribute("Fractions", False)
      End If
      ' Adjustment and fractions are written as one figure with negatives in parentheses, so -0.03
      ' becomes (0.03) and 12.5 becomes 12.50.
      Adjustments.InnerText = Format(FormData.AdjustmentsToTaxes + FormData.Fractions, "0.00;(0.00)")
      IRS943.AppendChild(Adjustments)

      'TotalTaxes
      Dim TotalTaxes As XmlElement = Document.CreateElement("TotalTaxes")
      TotalTaxes.InnerText = Format(FormData.TotalTaxes, "0.00")
      IRS943.AppendChild(TotalTaxes)

      'AdvanceEIC
      Dim AdvanceEIC As XmlElement = Document.CreateElement("AdvanceEIC")
      AdvanceEIC.InnerText = Format(FormData.AdvanceEIC, "0.00")
      IRS943.AppendChild(AdvanceEIC)

      'NetTaxes
      Dim NetTaxes As XmlElement = Document.CreateElement("NetTaxes")
      NetTaxes.InnerText = Format(FormData.NetTaxes, "0.00")
      IRS943.AppendChild(NetTaxes)

      'TotalDeposits
      Dim TotalDeposits As XmlElement = Document.CreateElement("TotalDeposits")
      TotalDeposits.InnerText = Format(FormData.TotalDeposits, "0.00")
      IRS943.AppendChild(TotalDeposits)

      'BalanceDue
      Dim BalanceDue As XmlElement = Document.CreateElement("BalanceDue")
      BalanceDue.InnerText = Format(FormData.BalanceDue, "0.00")
      IRS943.AppendChild(BalanceDue)

      'Overpayment
      Dim Overpayment As XmlElement = Document.CreateElement("Overpayment")
      ' With no overpayment the option is None and the amount is blank; otherwise only the exact
      ' setting text Apply to Next Return gives Next, and any other value gives Refund.
      If FormData.Overpayment > 0 Then
         If ReadDefaultSetting("Overpayment Option", _
                               "Refund") = "Apply to Next Return" Then
            Overpayment.SetAttribute("Option", "Next")
         Else
            Overpayment.SetAttribute("Option", "Refund")
         End If
         Overpayment.InnerText = Format(FormData.Overpayment, "0.00")
      Else
         Overpayment.SetAttribute("Option", "None")
         Overpayment.InnerText = ""
      End If
      IRS943.AppendChild(Overpayment)

      'Filer Option
      Dim FilerOption As XmlElement = Document.CreateElement("FilerOption")
      ' The 2500 NetTaxes threshold, shared with the page count and the schedule choice below,
      ' decides whether a depositor type is reported; below it the filer option is None.
      If FormData.NetTaxes >= 2500 Then
         If ReadDefaultSetting("Deposit Schedule", "Monthly") = "Semiweekly" Then
            FilerOption.InnerText = "Semiweekly"
         Else
            FilerOption.InnerText = "Monthly"
         End If
      Else
         FilerOption.InnerText = "None"
      End If
      IRS943.AppendChild(FilerOption)

      'Schedule B
      mb_IncludeSchedule = False
      ' Monthly depositors get Month1Liability to Month12Liability and TotalLiability inside this
      ' element, semiweekly depositors get the separate daily schedule after it, and below 2500
      ' neither appears.
      If FormData.NetTaxes >= 2500 Then
         If ReadDefaultSetting("Deposit Schedule", "Monthly") = "Semiweekly" Then
            mb_IncludeSchedule = True
         Else
            For ml_SubScript = 0 To 11
               Dim amt As XmlElement = Document.CreateElement("Month" & _
                                                              CStr(ml_SubScript + 1) & _
                                                              "Liability")
               amt.InnerText = Format(MonthlyLiabilities(ml_SubScript), "0.00")
               IRS943.AppendChild(amt)
            Next ml_SubScript
            Dim Total As XmlElement = Document.CreateElement("TotalLiability")
            Total.InnerText = Format(AnnualLiability, "0.00")
            IRS943.AppendChild(Total)
         End If
      End If
      Document.SelectSingleNode("//ReportData").AppendChild(IRS943)

      If mb_IncludeSchedule Then
         p_CreateForm943_SchedA()
      End If

   End Sub


   Private Sub p_CreateForm943_SchedA()
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '
      ' Parameters:
      '
      '   02/17/2009
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      Dim mb_Taxes As Boolean
      Dim mi_Day As Integer
      Dim mi_Month As Integer

      Dim IRS943A As XmlElement = Document.CreateElement("IRS943A")
      IRS943A.SetAttribute("documentId", "3RetDID")
      Dim ScheduleA As XmlElement
      Dim Liability As XmlElement
      Dim Amount As XmlElement

      ' A month's day-list element is written only when some day is nonzero, while its month total
      ' is always written, giving twelve TotalMonth elements and one annual total.
      For mi_Month = 0 To 11
         mb_Taxes = False
         For mi_Day = 1 To 31
            ' The first nonzero day is enough to include the month, so the scan stops there.
            If DailyLiabilities(mi_Month, mi_Day) <> 0 Then
               mb_Taxes = True
               Exit For
            End If
         Next mi_Day

         If mb_Taxes Then
            ScheduleA = Document.CreateElement("Month" & CStr(mi_Month + 1) & "Liabilities")
            For mi_Day = 1 To 31
               If DailyLiabilities(mi_Month, mi_Day) <> 0 Then
                  Liability = Document.CreateElement("LiabilityAmount")
                  Liability.SetAttribute("liabilityDay", CStr(mi_Day))
                  ' The +0.00;-0.00 format gives every amount an explicit sign, so 400 becomes
                  ' +400.00 and -12.5 becomes -12.50; liabilityDay is the column index, which is
                  ' the day of the month.
                  Liability.InnerText = Format(DailyLiabilities(mi_Month, mi_Day), "+0.00;-0.00")
                  ScheduleA.AppendChild(Liability)

               End If
            Next mi_Day
            IRS943A.AppendChild(ScheduleA)
         End If

         Amount = Document.CreateElement("TotalMonth" & CStr(mi_Month + 1) & "Liability")
         Amount.InnerText = Format(MonthlyLiabilities(mi_Month), "+0.00;-0.00")
         IRS943A.AppendChild(Amount)

      Next mi_Month
      Amount = Document.CreateElement("TotalAnnualLiability")
      Amount.InnerText = Format(AnnualLiability, "+0.00;-0.00")
      IRS943A.AppendChild(Amount)
      Document.SelectSingleNode("//ReportData").AppendChild(IRS943A)

   End Sub

   Private Shared Function gl_NumberOfEmployees() As Integer
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      ' Description:
      '   Counts the employees paid in the year whose
      '   MonthlyEmployment flag has bit 3 set.
      '
      ' Parameters:
      '
      '   02/20/2009
      '^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^^
      Dim ms_EmployeeRecord As String
      Dim mi_Count As Integer
      ' Lists each employee with at least one active pay record whose PayDate falls between
      ' January 1 and December 31 of AppState.Program.Year, with the year pasted into #m/d/yyyy#
      ' literals.
      AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT IdEm " & _
                         "FROM aPy " & _
                         "WHERE Status = " & cEnum.RecordStatus.CurrentActive & _
                           " AND aPy.PayDate " & _
                            "BETWEEN #1/1/" & AppState.Program.Year & "# AND #12/31/" & AppState.Program.Year & "#"

      Dim da_Period As New OleDbDataAdapter()
      da_Period.SelectCommand = AppState.Session.Co.Cmd
      Dim dt_Employee As New DataTable()
      da_Period.Fill(dt_Employee)
      mi_Count = 0
      ' One extra query per listed employee reads MonthlyEmployment, so the number of queries
      ' grows with the number of paid employees.
      For Each dr_ColData As DataRow In dt_Employee.Rows

         AppState.Session.Co.Cmd.CommandText = "SELECT MonthlyEmployment " & _
                                   "FROM aEm " & _
                                   "WHERE Id = " & CLng(dr_ColData.Item("IdEm"))
         ms_EmployeeRecord = AppState.Session.Co.Cmd.ExecuteScalar()
         If cGen.BitCheck(ms_EmployeeRecord, 3) Then
            mi_Count += 1
         End If
      Next dr_ColData
      gl_NumberOfEmployees = mi_Count

   End Function

End Class
End Namespace
