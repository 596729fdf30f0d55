' Turns a payroll check or a company pay record into rows of pre-formatted text for a printed
' summary. For a check it builds job, income, deduction, payment and leave rows; for a pay record
' it builds job, component, tax and payment rows. Most builders walk a YTD collection and pair
' each item with the first current-period item that has the same id, then format both as strings,
' so callers get display text rather than numbers. Income, component, deduction and tax lists each
' get a Totals row that sums only the rows placed before it. Payment rows and company deduction
' rows also depend on company settings read through Reports.AppState.Session.Co.GetSetting.
Namespace RenbeTix
''' <summary>
''' Holds only row structures and Shared builders with no fields, so each call works only from its
''' argument and the company settings it reads.
''' </summary>
Public Class cRxCK_SummaryData

#Region " Summary Data Structures "


    ''' <summary>
    ''' One printed income row. Every value is already a formatted string, and any field a case does
    ''' not set stays Nothing rather than empty; for example, a YTD-only row has no Hours, Rate or
    ''' Amount.
    ''' </summary>
    Public Structure IncLine

        Public Title As String

        Public Hours As String
        Public Rate As String
        Public Amount As String
        Public AmountYTD As String

    End Structure

    ''' <summary>
    ''' One job-cost row: up to three job level titles, the income or component label, and the
    ''' hours, rate and amount for the current period only; there is no YTD column.
    ''' </summary>
    Public Structure JobLine

        Public J1Abbreviation As String
        Public J2Abbreviation As String
        Public J3Abbreviation As String
        Public IncomeAbbreviation As String

        Public Hours As String
        Public Rate As String
        Public Amount As String

    End Structure

    ''' <summary>
    ''' Deduction row with current and YTD amounts. Amount stays Nothing when the deduction has YTD
    ''' activity but no matching current-period item.
    ''' </summary>
    Public Structure DedLine

        Public Title As String

        Public Amount As String
        Public AmountYTD As String

    End Structure

    ''' <summary>
    ''' Tax row pairing the current and YTD amounts, both formatted with thousands separators.
    ''' </summary>
    Public Structure TaxLine

        Public Title As String

        Public Amount As String
        Public AmountYTD As String

    End Structure

    ''' <summary>
    ''' Component row for a pay record, shaped like IncLine and filled by GetCompanyCompLines.
    ''' </summary>
    Public Structure CmpLine

        Public Title As String

        Public Hours As String
        Public Rate As String
        Public Amount As String
        Public AmountYTD As String

    End Structure

    ''' <summary>
    ''' Payment row, which is a direct deposit, the check, or the closing total.
    ''' </summary>
    Public Structure PayLine

        Public Title As String
        Public Number As String
        Public Amount As String
        ''' <summary>
        ''' True only for the check row; deposit rows and total rows set it False.
        ''' </summary>
        Public IsCheck As Boolean

    End Structure

    ''' <summary>
    ''' Leave row for one earn-type leave kind. It mixes this period's earned and used amounts with
    ''' beginning, YTD and balance figures taken from a Reports.LeaveBalance.
    ''' </summary>
    Public Structure LvLine

        Public Title As String
        Public ShortTitle As String
        Public Abbreviation As String

        Public Beginning As String
        Public Earned As String
        Public EarnedYTD As String
        Public Used As String
        Public UsedYTD As String
        Public Balance As String
        ''' <summary>
        ''' Holds "N/A" when the balance reports -1, otherwise the amount with two decimals.
        ''' </summary>
        Public UseOrLose As String

    End Structure
#End Region

#Region " Payroll Summary "
    ''' <summary>
    ''' Writes one row per increment of every job entry, so a job with three nonzero increments
    ''' yields three rows that repeat the job titles. Row order follows JobEntries, then JbIncAL
    ''' within each job.
    ''' </summary>
    Friend Shared Function GetPayrollJobLines(ByVal thePrintvo As Reports.PayCheck) As List(Of JobLine)

        Dim ValueAL As New List(Of JobLine)

        thePrintvo.LoadJobs(True)

        For Each JobVo As Reports.PayrollJob In thePrintvo.JobEntries
            For Each TaskVo As Reports.PayrollJobIncrement In JobVo.JbIncAL

                ' Not applies to each comparison separately, so an increment is skipped only when
                ' both hours and amount are exactly zero.
                If Not TaskVo.Hours = 0 Or Not TaskVo.Amount = 0 Then
                    Dim ValueLine As New JobLine

                    ' Missing job titles become empty strings, so every row has three non-null
                    ' title fields; GetCompanyJobLines copies titles without this guard.
                    If IsNothing(JobVo.J1Title) Then
                        ValueLine.J1Abbreviation = ""
                    Else
                        ValueLine.J1Abbreviation = JobVo.J1Title
                    End If

                    If IsNothing(JobVo.J2Title) Then
                        ValueLine.J2Abbreviation = ""
                    Else
                        ValueLine.J2Abbreviation = JobVo.J2Title
                    End If

                    If IsNothing(JobVo.J3Title) Then
                        ValueLine.J3Abbreviation = ""
                    Else
                        ValueLine.J3Abbreviation = JobVo.J3Title
                    End If

                    ValueLine.IncomeAbbreviation = TaskVo.Abbreviation

                    ' Hours and rate print with at least two and at most six decimals: 7.5 becomes
                    ' "7.50" and 12.345678 stays "12.345678". A calculation not named in any Case
                    ' leaves Hours and Rate as Nothing.
                    With TaskVo
                        Select Case .Calculation
                            Case Support.cEnum.IncCalculation.HrsRate, _
                                Support.cEnum.IncCalculation.UnitRate, _
                                Support.cEnum.IncCalculation.TransRate, _
                                Support.cEnum.IncCalculation.TransNT
                                ValueLine.Hours = Format(.Hours, "0.00####")
                                ValueLine.Rate = Format(.Rate, "0.00####")
                            Case Support.cEnum.IncCalculation.CheckOnly, _
                                Support.cEnum.IncCalculation.CalcAddBack, _
                                Support.cEnum.IncCalculation.Deducting
                                ValueLine.Hours = ""
                                ValueLine.Rate = ""
                            Case Support.cEnum.IncCalculation.FlatAmount
                                ValueLine.Hours = Format(.Hours, "0.00####")
                                ValueLine.Rate = ""
                        End Select
                    End With

                    ' Job amounts use "0.00" with no thousands separator, unlike the income and
                    ' deduction rows, so 1234.5 prints as "1234.50".
                    ValueLine.Amount = Format(TaskVo.Amount, "0.00")

                    ValueAL.Add(ValueLine)

                End If
            Next
        Next

        Return ValueAL

    End Function
    ''' <summary>
    ''' Builds the income section in two passes over IncYTDAL: monetary items, then a Totals row,
    ''' then nonmonetary items. Each YTD item is matched to the first IncAL line with the same
    ''' IdCoInc. Hours are also collected into buckets by calculation type, so the Totals row can
    ''' show them side by side.
    ''' </summary>
    Friend Shared Function GetPayrollIncomeLines(ByVal thePrintVo As Reports.PayCheck) As List(Of IncLine)

        Dim ValueAL As New List(Of IncLine)
        Dim ValueLine As IncLine
        Dim LineFound As Boolean
        ' Bucket 1 collects HrsRate, TransNT and FlatAmount hours, bucket 2 collects UnitRate
        ' hours and bucket 3 collects TransRate hours. Each flag records whether its bucket was
        ' ever fed, so a bucket that sums to zero hours still prints once it has been used.
        Dim HaveVal1, HaveVal2, HaveVal3 As Boolean
        Dim Hrs1, Hrs2, Hrs3, Amount, AmountYTD As Decimal

        ' LineFound records whether a current line produced a row, so the check further down can
        ' add a YTD-only row for an item that had none.
        For Each IncVo As Reports.PayItem In thePrintVo.IncYTDAL
            LineFound = False

            If Not IncVo.NonMonetary Then

                For Each PrintLineVo As Reports.PayrollIncome In thePrintVo.IncAL
                    If PrintLineVo.IdCoInc = IncVo.IdCoInc Then
                        ' A row is written when either the YTD item or the current line has
                        ' nonzero amount or hours. Because of the Exit For below, only the first
                        ' matching IncAL line is ever used.
                        If Not IncVo.Amount = 0 _
                        Or Not PrintLineVo.Amount = 0 _
                        Or Not IncVo.Hours = 0 _
                        Or Not PrintLineVo.Hours = 0 Then

                            ValueLine = New IncLine
                            ValueLine.Title = IncVo.Title

                            With PrintLineVo
                                Select Case .Calculation
                                    Case Support.cEnum.IncCalculation.HrsRate, _
                                    Support.cEnum.IncCalculation.TransNT
                                        ' Hours or rate with a magnitude under 0.000001 are
                                        ' replaced by zero before formatting. A rate of -9999 is
                                        ' shown as the text "Job Rates" instead of a number.
                                        If Math.Abs(.Hours) < 0.000001D Then .Hours = 0
                                        ValueLine.Hours = Format(.Hours, "0.00####")
                                        If Math.Abs(.Rate) < 0.000001D Then .Rate = 0
                                        Dim JobRateText As String
                                        If .Rate = -9999 Then
                                            JobRateText = "Job Rates"
                                        Else
                                            JobRateText = Format(.Rate, "0.00####")
                                        End If
                                        ValueLine.Rate = JobRateText
                                        ' TransNT lines, HrsRate lines and, further down,
                                        ' FlatAmount lines all add into this same bucket.
                                        Hrs1 += PrintLineVo.Hours
                                        HaveVal1 = True
                                    Case Support.cEnum.IncCalculation.UnitRate
                                        If Math.Abs(.Hours) < 0.000001D Then .Hours = 0
                                        ValueLine.Hours = Format(.Hours, "0.00####")
                                        If Math.Abs(.Rate) < 0.000001D Then .Rate = 0
                                        Dim JobRateText As String
                                        If .Rate = -9999 Then
                                            JobRateText = "Job Rates"
                                        Else
                                            JobRateText = Format(.Rate, "0.00####")
                                        End If
                                        ValueLine.Rate = JobRateText
                                        Hrs2 += PrintLineVo.Hours
                                        HaveVal2 = True
                                    Case Support.cEnum.IncCalculation.TransRate
                                        If Math.Abs(.Hours) < 0.000001D Then .Hours = 0
                                        ValueLine.Hours = Format(.Hours, "0.00####")
                                        If Math.Abs(.Rate) < 0.000001D Then .Rate = 0
                                        Dim JobRateText As String
                                        If .Rate = -9999 Then
                                            JobRateText = "Job Rates"
                                        Else
                                            JobRateText = Format(.Rate, "0.00####")
                                        End If
                                        ValueLine.Rate = JobRateText
                                        Hrs3 += PrintLineVo.Hours
                                        HaveVal3 = True
                                    Case Support.cEnum.IncCalculation.FlatAmount
                                        If Math.Abs(.Hours) < 0.000001D Then .Hours = 0
                                        ValueLine.Hours = Format(.Hours, "0.00####")
                                        ValueLine.Rate = ""
                                        Hrs1 += PrintLineVo.Hours
                                        HaveVal1 = True
                                    Case Else
                                        ValueLine.Hours = ""
                                        ValueLine.Rate = ""
                                End Select
                            End With

                            ' Current and YTD amounts use "#,##0.00", so 1234.5 shows as
                            ' "1,234.50" where the culture groups thousands with commas. Both
                            ' values feed the running totals printed in the Totals row.
                            ValueLine.Amount = Format(PrintLineVo.Amount, "#,##0.00")
                            Amount = Amount + PrintLineVo.Amount

                            ValueLine.AmountYTD = Format(IncVo.Amount, "#,##0.00")
                            AmountYTD = AmountYTD + IncVo.Amount

                            ValueAL.Add(ValueLine)
                            LineFound = True
                            Exit For
                        End If
                    End If
                Next

                ' Check for Quarterly Anchor Amounts
                If Not LineFound Then
                    ' A YTD-only row leaves Hours, Rate and Amount as Nothing. It adds its YTD
                    ' amount to the YTD total but nothing to the current Amount total.
                    If Not IncVo.Amount = 0 _
                    Or Not IncVo.Hours = 0 Then
                        ValueLine = New IncLine
                        ValueLine.Title = IncVo.Title
                        ValueLine.AmountYTD = Format(IncVo.Amount, "#,##0.00")
                        AmountYTD = AmountYTD + IncVo.Amount
                        ValueAL.Add(ValueLine)
                    End If
                End If

            End If
        Next

        ' Later If statements overwrite earlier ones, so the widest combination wins. With buckets
        ' 1 and 3 used, Hrs1 = 40 and Hrs3 = 2.5, the text is "40.00/2.50"; with all three used it
        ' becomes Hrs1/Hrs2/Hrs3. Bucket 3 always prints with exactly two decimals, and when no
        ' bucket was used Hours is an empty string.
        With ValueLine
            ValueLine = New IncLine
            ValueLine.Title = "  Totals:"
            Dim HoursText As String = ""
            If HaveVal1 Then HoursText = Format(Hrs1, "0.00####")
            If HaveVal2 Then HoursText = Format(Hrs2, "0.00####")
            If HaveVal3 Then HoursText = Format(Hrs3, "0.00")
            If HaveVal1 And HaveVal2 Then HoursText = Format(Hrs1, "0.00####") + "/" + Format(Hrs2, "0.00####")
            If HaveVal1 And HaveVal3 Then HoursText = Format(Hrs1, "0.00####") + "/" + Format(Hrs3, "0.00")
            If HaveVal2 And HaveVal3 Then HoursText = Format(Hrs2, "0.00####") + "/" + Format(Hrs3, "0.00")
            If HaveVal1 And HaveVal2 And HaveVal3 Then HoursText = Format(Hrs1, "0.00####") + "/" + Format(Hrs2, "0.00####") + "/" + Format(Hrs3, "0.00")
            ValueLine.Hours = HoursText
            ValueLine.Amount = Format(Amount, "#,##0.00")
            ValueLine.AmountYTD = Format(AmountYTD, "#,##0.00")
            ValueAL.Add(ValueLine)
        End With

        ' Nonmonetary items are listed after the Totals row. Their hours and YTD amounts are still
        ' added to Hrs1 and AmountYTD, but the totals were already formatted, and their current
        ' amounts are not summed at all.
        For Each IncVo As Reports.PayItem In thePrintVo.IncYTDAL
            LineFound = False
            If IncVo.NonMonetary Then
                For Each PrintLineVo As Reports.PayrollIncome In thePrintVo.IncAL
                    If PrintLineVo.IdCoInc = IncVo.IdCoInc Then
                        If Not IncVo.Amount = 0 _
                        Or Not PrintLineVo.Amount = 0 _
                        Or Not IncVo.Hours = 0 _
                        Or Not PrintLineVo.Hours = 0 Then

                            ValueLine = New IncLine
                            ValueLine.Title = IncVo.Title

                            With PrintLineVo
                                Select Case .Calculation
                                    ' In this pass all four rate calculations share bucket 1, and
                                    ' no zeroing of tiny values is applied.
                                    Case Support.cEnum.IncCalculation.HrsRate, _
                                            Support.cEnum.IncCalculation.UnitRate, _
                                            Support.cEnum.IncCalculation.TransRate, _
                                            Support.cEnum.IncCalculation.TransNT
                                        ValueLine.Hours = Format(.Hours, "0.00####")
                                        Dim JobRateText As String
                                        If .Rate = -9999 Then
                                            JobRateText = "Job Rates"
                                        Else
                                            JobRateText = Format(.Rate, "0.00####")
                                        End If
                                        ValueLine.Rate = JobRateText
                                        Hrs1 += PrintLineVo.Hours
                                        HaveVal1 = True
                                    Case Support.cEnum.IncCalculation.FlatAmount
                                        ValueLine.Hours = Format(.Hours, "0.00####")
                                        ValueLine.Rate = ""
                                        Hrs1 += PrintLineVo.Hours
                                        HaveVal1 = True
                                    Case Else
                                        ValueLine.Hours = ""
                                        ValueLine.Rate = ""
                                End Select
                            End With

                            ValueLine.Amount = Format(PrintLineVo.Amount, "#,##0.00")
                            ValueLine.AmountYTD = Format(IncVo.Amount, "#,##0.00")
                            ValueAL.Add(ValueLine)
                            LineFound = True
                            Exit For

                        End If
                    End If
                Next

                ' Check for Quarterly Anchor Amounts
                If Not LineFound Then
                    If Not IncVo.Amount = 0 _
                    Or Not IncVo.Hours = 0 Then
                        ValueLine = New IncLine
                        ValueLine.Title = IncVo.Title
                        ValueLine.AmountYTD = Format(IncVo.Amount, "#,##0.00")
                        AmountYTD = AmountYTD + IncVo.Amount
                        ValueAL.Add(ValueLine)
                    End If
                End If
            End If
        Next

        Return ValueAL

    End Function
    ''' <summary>
    ''' Lists employee-paid deductions with current and YTD amounts and closes them with a Totals
    ''' row. When the Payroll Include CoDed setting is on, it then appends company-paid deductions
    ''' whose TaxDed is No; these are left out of the totals.
    ''' </summary>
    Friend Shared Function GetPayrollDeductionLines(ByVal thePrintVo As Reports.PayCheck) As List(Of DedLine)

        ' Declared outside the loops because the For Each statements below reuse it as their loop
        ' variable, so after a loop it still holds the last element examined.
        Dim DedPrintLineVo As Reports.Deduction2 = Nothing
        Dim ValueAL As New List(Of DedLine)
        Dim ValueLine As DedLine
        Dim Amount, AmountYTD As Decimal

        For Each DedYTDVo As Reports.CompanyDeduction In thePrintVo.DeductionYtdItems

            If DedYTDVo.Payer = Support.cEnum.DedPayer.Employee Then

                ValueLine = New DedLine
                ValueLine.Title = DedYTDVo.Title

                ValueLine.AmountYTD = Format(DedYTDVo.Amount, "#,##0.00")
                ' YTD is summed for every employee deduction, including ones not shown; a hidden
                ' row has zero YTD, so the total is unchanged.
                AmountYTD = AmountYTD + DedYTDVo.Amount

                For Each DedPrintLineVo In thePrintVo.DeductionItems
                    If DedPrintLineVo.IdCoDed = DedYTDVo.IdCoDed Then
                        ValueLine.Amount = Format(DedPrintLineVo.Amount, "#,##0.00")
                        Amount += DedPrintLineVo.Amount
                        Exit For
                    End If
                Next
                ' If the loop ended without a match, the variable holds the last element, or a
                ' value left from an earlier deduction when DeductionItems is empty. Clearing it
                ' ensures the test below only looks at a matching current item.
                If Not IsNothing(DedPrintLineVo) AndAlso Not DedPrintLineVo.IdCoDed = DedYTDVo.IdCoDed Then DedPrintLineVo = Nothing

                ' The row is shown when YTD is nonzero or the matching current amount is nonzero.
                ' A deduction with YTD but no current match keeps Amount as Nothing.
                If Not DedYTDVo.Amount = 0 _
                Or (Not IsNothing(DedPrintLineVo) _
                AndAlso Not DedPrintLineVo.Amount = 0) Then
                    ValueAL.Add(ValueLine)
                End If

            End If
        Next

        ' Totals Line
        ValueLine = New DedLine
        ValueLine.Title = "  Totals:"
        Dim AmountText As String = ""
        ValueLine.Amount = Format(Amount, "#,##0.00")
        ValueLine.AmountYTD = Format(AmountYTD, "#,##0.00")
        ValueAL.Add(ValueLine)

        ' A company row needs a current item with the same IdCoDed and a nonzero amount on either
        ' side. A company deduction with YTD activity but no current item gets no row, and company
        ' amounts are added to neither total.
        If Reports.AppState.Session.Co.GetSetting("Summary Options", "Payroll Include CoDed", "1") Then
            For Each DedYTDVo As Reports.CompanyDeduction In thePrintVo.DeductionYtdItems
                If DedYTDVo.Payer = Support.cEnum.DedPayer.Company _
                AndAlso DedYTDVo.TaxDed = Support.cEnum.TaxDeductionKind.No Then
                    For Each DedPrintLineVo In thePrintVo.DeductionItems
                        If DedPrintLineVo.IdCoDed = DedYTDVo.IdCoDed _
                        AndAlso (Not DedYTDVo.Amount = 0 _
                        Or Not DedPrintLineVo.Amount = 0) Then
                            ValueLine = New DedLine
                            ValueLine.Title = DedYTDVo.Title
                            ValueLine.Amount = Format(DedPrintLineVo.Amount, "#,##0.00")
                            ValueLine.AmountYTD = Format(DedYTDVo.Amount, "#,##0.00")
                            ValueAL.Add(ValueLine)
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        Return ValueAL

    End Function
    ''' <summary>
    ''' Writes one row per direct deposit, then a check row for whatever net pay the deposits do not
    ''' cover, then a Total row when more than one payment row was written. Company settings decide
    ''' whether the deposit account appears, in full or as its last four, and whether a zero check
    ''' is still listed.
    ''' </summary>
    Friend Shared Function GetPayrollPayLines(ByVal thePrintVo As Reports.PayCheck) As List(Of PayLine)

        Dim ValueAL As New List(Of PayLine)

        Dim IncludeAccountNumber As Boolean = Reports.AppState.Session.Co.GetSetting("Summary Options", "Payroll Include DD Account", "1")
        Dim IncludeLastFour As Boolean = Reports.AppState.Session.Co.GetSetting("Summary Options", "Payroll Include DD Last Four", "0")
        Dim IncludeZeroCheck As Boolean = Reports.AppState.Session.Co.GetSetting("Summary Options", "Payroll Include Zero Check", "0")

        ' Counts payment rows written, not checks; it is used only to decide whether the Total row
        ' is needed.
        Dim CheckNumber As Integer = 0

        For Each DDVo As Reports.DirectDeposit2 In thePrintVo.DDAL

            Dim ValueLine As New PayLine


            ValueLine.Title = "Direct Deposit:"

            If IncludeAccountNumber Then
                If IncludeLastFour Then
                    ValueLine.Number = DDVo.Account_LastFour
                Else
                    ValueLine.Number = DDVo.Account
                End If
            Else
                ValueLine.Number = ""
            End If

            ValueLine.Amount = Format(DDVo.Amount, "#,##0.00")

            ValueLine.IsCheck = False
            ValueAL.Add(ValueLine)
            CheckNumber += 1

        Next

        ' The check carries net pay minus the deposited amount. NetPay 1000 with DDAmount 750
        ' gives a check row of 250.00; with DDAmount 1000 the difference is 0, and the row appears
        ' only if Include Zero Check is set.
        If IncludeZeroCheck Or Not (thePrintVo.NetPay - thePrintVo.DDAmount) = 0 Then

            Dim ValueLine As New PayLine
            ValueLine.Title = "Check"
            ' A check number of -1 is printed as None; any other number is converted to its text.
            If thePrintVo.CheckNumber = -1 Then
                ValueLine.Number = "None"
            Else
                ValueLine.Number = thePrintVo.CheckNumber
            End If
            ValueLine.Amount = Format(thePrintVo.NetPay - thePrintVo.DDAmount, "#,##0.00")
            ValueLine.IsCheck = True
            ValueAL.Add(ValueLine)
            CheckNumber += 1

        End If

        ' One deposit plus a check gives two rows, so a Total row carrying the full NetPay is
        ' added. A single deposit, or a check on its own, gets no Total row.
        If CheckNumber > 1 Then
            Dim ValueLine As New PayLine
            ValueLine.Title = "  Total:"
            ValueLine.Amount = Format(thePrintVo.NetPay, "#,##0.00")
            ValueLine.IsCheck = False
            ValueAL.Add(ValueLine)
        End If

        Return ValueAL

    End Function
    ''' <summary>
    ''' Writes one row for each leave type in LeaveYtdItems whose UseEarn is Earn; other types get
    ''' no row. Each row combines this check's leave policy entries with a Reports.LeaveBalance
    ''' built for that type, the employee and the pay date.
    ''' </summary>
    Friend Shared Function GetPayrollLeaveLines(ByVal thePrintVo As Reports.PayCheck) As List(Of LvLine)

        Dim ValueAL As New List(Of LvLine)
        Dim ValueLine As LvLine
        Dim TotalUsed As Decimal
        Dim LvBalanceVo As Reports.LeaveBalance

        For Each LvYTDVo As Reports.LeaveType In thePrintvo.LeaveYtdItems
            If LvYTDVo.UseEarn = Support.cEnum.LvUseEarn.Earn Then
                ValueLine = New LvLine
                ' A new balance object is built for each leave type. The beginning, YTD earned,
                ' YTD used, balance and use-or-lose figures all come from it.
                LvBalanceVo = New Reports.LeaveBalance(LvYTDVo.LeaveTypeId, thePrintvo.IdEm, thePrintvo.PayDate)
                ValueLine.Title = LvYTDVo.Title
                ValueLine.ShortTitle = LvYTDVo.ShortTitle
                ValueLine.Abbreviation = LvYTDVo.Abbreviation
                ValueLine.Beginning = Format(LvBalanceVo.BeginningBalance, "0.00")
                ' Earned comes from the first matching earn entry only; if there is none, Earned
                ' stays Nothing.
                For Each LvPl As Reports.LeavePolicy In thePrintvo.LeaveItems
                    If LvPl.IdCoLv = LvYTDVo.LeaveTypeId _
                    AndAlso LvPl.UseEarn = Support.cEnum.LvUseEarn.Earn Then
                        ValueLine.Earned = Format(LvPl.Amount, "0.00")
                        Exit For
                    End If
                Next
                ValueLine.EarnedYTD = Format(LvBalanceVo.TotalEarned, "0.00")
                ' Used, unlike Earned, sums every matching use entry for this check, so entries of
                ' 4 and 3.5 give "7.50". The sum is reset to zero for each leave type.
                TotalUsed = 0
                For Each LvPl As Reports.LeavePolicy In thePrintvo.LeaveItems
                    If LvPl.IdCoLv = LvYTDVo.LeaveTypeId _
                    AndAlso LvPl.UseEarn = Support.cEnum.LvUseEarn.Use Then
                        TotalUsed += LvPl.Amount
                    End If
                Next
                ValueLine.Used += Format(TotalUsed, "0.00")
                ValueLine.UsedYTD = Format(LvBalanceVo.TotalUsed, "0.00")
                ValueLine.Balance = Format(LvBalanceVo.Balance, "0.00")
                If LvBalanceVo.UseOrLose = -1 Then
                    ValueLine.UseOrLose = "N/A"
                Else
                    ValueLine.UseOrLose = Format(LvBalanceVo.UseOrLose, "0.00")
                End If
                ValueAL.Add(ValueLine)
            End If
        Next

        Return ValueAL

    End Function
#End Region ' Payroll Summary

#Region " Form 941 "
    ''' <summary>
    ''' Pay-record counterpart of GetPayrollJobLines: one row per job component with nonzero hours
    ''' or amount, taken from each job in Jobs. Titles are copied without replacing Nothing. Only
    ''' HrsRate, FlatHrsRate, BaseHrsRate, CheckOnly and CalcAddBack set Hours and Rate; any other
    ''' calculation leaves both as Nothing.
    ''' </summary>
    Friend Shared Function GetCompanyJobLines(ByVal thePrintvo As Reports.PayRecord) As List(Of JobLine)

        Dim ValueAL As New List(Of JobLine)

        thePrintvo.LoadJobs(True)

        For Each JobVo As Reports.PayJob In thePrintvo.Jobs
            For Each TaskVo As Reports.PayJobComponent In JobVo.JbCmpAL

                If Not TaskVo.Hours = 0 Or Not TaskVo.Amount = 0 Then
                    Dim ValueLine As New JobLine

                    ValueLine.J1Abbreviation = JobVo.J1Title
                    ValueLine.J2Abbreviation = JobVo.J2Title
                    ValueLine.J3Abbreviation = JobVo.J3Title

                    ' The component's Title, not an abbreviation, fills the IncomeAbbreviation
                    ' column.
                    ValueLine.IncomeAbbreviation = TaskVo.Title

                    With TaskVo
                        Select Case .Calculation
                            Case Support.cEnum.CmpCalculation.HrsRate, _
                                Support.cEnum.CmpCalculation.FlatHrsRate, _
                                Support.cEnum.CmpCalculation.BaseHrsRate
                                ValueLine.Hours = Format(.Hours, "0.00####")
                                ValueLine.Rate = Format(.Rate, "0.00####")
                            Case Support.cEnum.CmpCalculation.CheckOnly, _
                                Support.cEnum.CmpCalculation.CalcAddBack
                                ValueLine.Hours = ""
                                ValueLine.Rate = ""
                        End Select
                    End With

                    ValueLine.Amount = Format(TaskVo.Amount, "0.00")

                    ValueAL.Add(ValueLine)

                End If
            Next
        Next

        Return ValueAL

    End Function
    ''' <summary>
    ''' Builds component rows in two passes over ComponentYtd: monetary components, then a Totals
    ''' row, then nonmonetary components. Unlike the income builder, every YTD component gets a row
    ''' even when all its figures are zero. Only the first current component with the same IdCoCmp
    ''' is used.
    ''' </summary>
    Friend Shared Function GetCompanyCompLines(ByVal thePrintVo As Reports.PayRecord) As List(Of CmpLine)

        Dim ValueAL As New List(Of CmpLine)
        Dim ValueLine As CmpLine
        ' In the first pass bucket 1 holds HrsRate hours, bucket 2 holds FlatHrsRate hours and
        ' bucket 3 holds BaseHrsRate hours; in the second pass all three calculations feed bucket
        ' 1.
        Dim HaveVal1, HaveVal2, HaveVal3 As Boolean
        Dim Hrs1, Hrs2, Hrs3, Amount, AmountYTD As Decimal

        For Each IncVo As Reports.ReportFigures In thePrintVo.ComponentYtd
            If Not IncVo.NonMonetary Then

                ValueLine = New CmpLine
                ValueLine.Title = IncVo.Title

                For Each PrintLineVo As Reports.PayrollItem In thePrintVo.Components
                    If PrintLineVo.IdCoCmp = IncVo.IdCoCmp Then

                        With PrintLineVo
                            Select Case .Calculation
                                Case Support.cEnum.CmpCalculation.HrsRate
                                    ValueLine.Hours = Format(.Hours, "0.00####")
                                    Dim JobRateText As String
                                    If .Rate = -9999 Then
                                        JobRateText = "Job Rates"
                                    Else
                                        JobRateText = Format(.Rate, "0.00####")
                                    End If
                                    ValueLine.Rate = JobRateText
                                    Hrs1 += PrintLineVo.Hours
                                    HaveVal1 = True
                                Case Support.cEnum.CmpCalculation.FlatHrsRate
                                    ValueLine.Hours = Format(.Hours, "0.00####")
                                    Dim JobRateText As String
                                    If .Rate = -9999 Then
                                        JobRateText = "Job Rates"
                                    Else
                                        JobRateText = Format(.Rate, "0.00####")
                                    End If
                                    ValueLine.Rate = JobRateText
                                    Hrs2 += PrintLineVo.Hours
                                    HaveVal2 = True
                                Case Support.cEnum.CmpCalculation.BaseHrsRate
                                    ValueLine.Hours = Format(.Hours, "0.00####")
                                    Dim JobRateText As String
                                    If .Rate = -9999 Then
                                        JobRateText = "Job Rates"
                                    Else
                                        JobRateText = Format(.Rate, "0.00####")
                                    End If
                                    ValueLine.Rate = JobRateText
                                    Hrs3 += PrintLineVo.Hours
                                    HaveVal3 = True
                                Case Else
                                    ValueLine.Hours = ""
                                    ValueLine.Rate = ""
                            End Select
                        End With

                        ' Without a matching current component, Amount, Hours and Rate stay
                        ' Nothing, while the YTD amount is still printed and added to the total.
                        ValueLine.Amount = Format(PrintLineVo.Amount, "#,##0.00")
                        Amount = Amount + PrintLineVo.Amount

                        Exit For
                    End If
                Next

                ValueLine.AmountYTD = Format(IncVo.Amount, "#,##0.00")
                AmountYTD = AmountYTD + IncVo.Amount

                ValueAL.Add(ValueLine)

            End If
        Next

        ' Uses the same order as the income totals, with later If statements overwriting earlier
        ' ones. For example, buckets 2 and 3 holding 16 and 8 hours give "16.00/8.00".
        With ValueLine
            ValueLine = New CmpLine
            ValueLine.Title = "  Totals:"
            Dim HoursText As String = ""
            If HaveVal1 Then HoursText = Format(Hrs1, "0.00####")
            If HaveVal2 Then HoursText = Format(Hrs2, "0.00####")
            If HaveVal3 Then HoursText = Format(Hrs3, "0.00")
            If HaveVal1 And HaveVal2 Then HoursText = Format(Hrs1, "0.00####") + "/" + Format(Hrs2, "0.00####")
            If HaveVal1 And HaveVal3 Then HoursText = Format(Hrs1, "0.00####") + "/" + Format(Hrs3, "0.00")
            If HaveVal2 And HaveVal3 Then HoursText = Format(Hrs2, "0.00####") + "/" + Format(Hrs3, "0.00")
            If HaveVal1 And HaveVal2 And HaveVal3 Then HoursText = Format(Hrs1, "0.00####") + "/" + Format(Hrs2, "0.00####") + "/" + Format(Hrs3, "0.00")
            ValueLine.Hours = HoursText
            ValueLine.Amount = Format(Amount, "#,##0.00")
            ValueLine.AmountYTD = Format(AmountYTD, "#,##0.00")
            ValueAL.Add(ValueLine)
        End With

        ' Nonmonetary components follow the Totals row. Their additions to Hrs1 come after the
        ' total was formatted, and their amounts are not summed.
        For Each IncVo As Reports.ReportFigures In thePrintVo.ComponentYtd
            If IncVo.NonMonetary Then


                ValueLine = New CmpLine
                ValueLine.Title = IncVo.Title

                For Each PrintLineVo As Reports.PayrollItem In thePrintVo.Components
                    If PrintLineVo.IdCoCmp = IncVo.IdCoCmp Then
                        With PrintLineVo
                            Select Case .Calculation

                                Case Support.cEnum.CmpCalculation.HrsRate, _
                                        Support.cEnum.CmpCalculation.FlatHrsRate, _
                                        Support.cEnum.CmpCalculation.BaseHrsRate
                                    ValueLine.Hours = Format(.Hours, "0.00####")
                                    Dim JobRateText As String
                                    If .Rate = -9999 Then
                                        JobRateText = "Job Rates"
                                    Else
                                        JobRateText = Format(.Rate, "0.00####")
                                    End If
                                    ValueLine.Rate = JobRateText
                                    Hrs1 += PrintLineVo.Hours
                                    HaveVal1 = True
                                Case Else
                                    ValueLine.Hours = ""
                                    ValueLine.Rate = ""
                            End Select
                        End With

                        ValueLine.Amount = Format(PrintLineVo.Amount, "#,##0.00")

                        Exit For
                    End If
                Next

                ValueLine.AmountYTD = Format(IncVo.Amount, "#,##0.00")
                ValueAL.Add(ValueLine)


            End If
        Next

        Return ValueAL

    End Function
    ''' <summary>
    ''' Writes a row for every entry in TaxYtd, zero or not, taking the current amount from the
    ''' first Taxes entry with the same IdCoTax. A Totals row then sums both columns. A tax with no
    ''' current entry keeps Amount as Nothing and adds nothing to the current total.
    ''' </summary>
    Friend Shared Function GetCompanyTaxLines(ByVal thePrintVo As Reports.PayRecord) As List(Of TaxLine)

        Dim ValueAL As New List(Of TaxLine)
        Dim TaxLineVo As Reports.TaxLine2
        Dim ValueLine As TaxLine
        Dim Amount, AmountYTD As Decimal

        ' Example: YTD entries A (500) and B (200), with only A taxed this period at 50, give rows
        ' A 50.00 / 500.00 and B blank / 200.00, then Totals 50.00 / 700.00.
        For Each TaxYTDVo As Reports.TaxYtd In thePrintVo.TaxYtd

            ValueLine = New TaxLine

            ValueLine.Title = TaxYTDVo.Title

            For Each TaxLineVo In thePrintVo.Taxes
                If TaxLineVo.IdCoTax = TaxYTDVo.IdCoTax Then
                    ValueLine.Amount = Format(TaxLineVo.Amount, "#,##0.00")
                    Amount += TaxLineVo.Amount
                    Exit For
                End If
            Next

            ValueLine.AmountYTD = Format(TaxYTDVo.Amount, "#,##0.00")
            AmountYTD += TaxYTDVo.Amount

            ValueAL.Add(ValueLine)

        Next

        ' Totals Line
        ValueLine = New TaxLine
        ValueLine.Title = "  Totals:"
        Dim AmountText As String = ""
        ValueLine.Amount = Format(Amount, "#,##0.00")
        ValueLine.AmountYTD = Format(AmountYTD, "#,##0.00")
        ValueAL.Add(ValueLine)

        Return ValueAL

    End Function
    ''' <summary>
    ''' Follows the same rules as GetPayrollPayLines but for a pay record, reading the Form 1099
    ''' setting keys instead of the Payroll ones. Deposits, the check remainder and the Total row
    ''' work the same way.
    ''' </summary>
    Friend Shared Function GetForm1099PayLines(ByVal thePrintVo As Reports.PayRecord) As List(Of PayLine)

        Dim ValueAL As New List(Of PayLine)

        Dim IncludeAccountNumber As Boolean = Reports.AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include DD Account", "1")
        Dim IncludeLastFour As Boolean = Reports.AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include DD Last Four", "0")
        Dim IncludeZeroCheck As Boolean = Reports.AppState.Session.Co.GetSetting("Summary Options", "Form 1099 Include Zero Check", "0")

        Dim CheckNumber As Integer = 0

        For Each DDVo As Reports.DirectDeposit In thePrintVo.DDAL

            Dim ValueLine As New PayLine


            ValueLine.Title = "Direct Deposit:"

            If IncludeAccountNumber Then
                If IncludeLastFour Then
                    ValueLine.Number = DDVo.Account_LastFour
                Else
                    ValueLine.Number = DDVo.Account
                End If
            Else
                ValueLine.Number = ""
            End If

            ValueLine.Amount = Format(DDVo.Amount, "#,##0.00")

            ValueLine.IsCheck = False
            ValueAL.Add(ValueLine)
            CheckNumber += 1

        Next

        ' Example: NetPay 800 with deposits of 800 leaves 0, so the check row is dropped unless
        ' the Form 1099 Include Zero Check setting is on. A single deposit row then stands alone
        ' with no Total row.
        If IncludeZeroCheck Or Not (thePrintVo.NetPay - thePrintVo.DDAmount) = 0 Then

            Dim ValueLine As New PayLine
            ValueLine.Title = "Check"
            If thePrintVo.CheckNumber = -1 Then
                ValueLine.Number = "None"
            Else
                ValueLine.Number = thePrintVo.CheckNumber
            End If
            ValueLine.Amount = Format(thePrintVo.NetPay - thePrintVo.DDAmount, "#,##0.00")
            ValueLine.IsCheck = True
            ValueAL.Add(ValueLine)
            CheckNumber += 1

        End If

        If CheckNumber > 1 Then
            Dim ValueLine As New PayLine
            ValueLine.Title = "  Total:"
            ValueLine.Amount = Format(thePrintVo.NetPay, "#,##0.00")
            ValueLine.IsCheck = False
            ValueAL.Add(ValueLine)
        End If

        Return ValueAL

    End Function
#End Region ' Form 941

End Class
End Namespace
