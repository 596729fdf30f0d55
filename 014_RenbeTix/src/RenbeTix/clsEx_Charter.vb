' Builds a general-ledger export from printed payroll checks, tax deposits, deduction payments and
' Form 1099 payments in a date range, and writes it to a text file named by the export profile.
' WriteCharterFile gathers one record of account/amount items per category and distinct date. Each
' figure is mapped to an account name through the profile, and any figure without one is recorded
' as missing. The file is written only when no account is missing; otherwise the run is marked as
' failed. Result and counters go into the shared exLog, which ShowReport renders, so ShowReport
' reflects the most recent WriteCharterFile call.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix

  ''' <summary>
  ''' All members are Shared, and exLog is the only state carried from WriteCharterFile to
  ''' ShowReport.
  ''' </summary>
  Public Class clsEx_Charter

    ''' <summary>
    ''' One block of the output file. Category picks the title line, Paydate supplies the dates on
    ''' the title and date lines, and ItemAL holds the CharterItemType values written after the item
    ''' count.
    ''' </summary>
    Private Structure CharterExportType
      Dim Category As cEnum.ExCategory
      Dim Paydate As Date
      ''' <summary>
      ''' Each record is given a new ArrayList, so records never share items even though one
      ''' structure variable is reused for all of them.
      ''' </summary>
      Dim ItemAL As ArrayList
    End Structure

    ''' <summary>
    ''' One account/amount pair. Amounts are positive for income, compensation, company-paid
    ''' deductions and payment calculation lines. They are negative for net pay, employee
    ''' deductions, non-monetary items, amounts owed, refunds and excluded tax.
    ''' </summary>
    Private Structure CharterItemType
      Dim Account As String
      ''' <summary>
      ''' Written with the format "0.00", so 1234.5 becomes "1234.50" and -850 becomes "-850.00",
      ''' with no thousands separator.
      ''' </summary>
      Dim Amount As Decimal
    End Structure

    ''' <summary>
    ''' Keeps its values between calls, which is why WriteCharterFile resets the name, dates and
    ''' counters at the start of every run.
    ''' </summary>
    Private Shared exLog As ExportLogReport.ExLogType

    ''' <summary>
    ''' OleDb binds "?" placeholders by position, not by name, so the dates must be passed in the
    ''' order their placeholders appear in CommandText. Clearing first matters because one command
    ''' object is reused for every query; otherwise an earlier query's parameters would stay in
    ''' front of the new ones.
    ''' </summary>
    Private Shared Sub SetDateParameters(ByVal cmd As OleDb.OleDbCommand, ByVal ParamArray dates() As Date)
      cmd.Parameters.Clear()
      For Each d As Date In dates
        cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = d
      Next
    End Sub

    ''' <summary>
    ''' Runs the whole export for one profile and date range and never lets an exception reach the
    ''' caller. Any exception ends as exLog.Result = Error, with the exception message as Reason.
    ''' </summary>
    Friend Shared Sub WriteCharterFile(ByVal profile As ExportProfile, _
                                       ByVal DateSearchStart As Date, _
                                       ByVal DateSearchEnd As Date)

      ' This one command on the company connection serves every query below. Each reader is closed
      ' before the connection is used again.
      Dim cmd As New OleDb.OleDbCommand
      Dim da As OleDb.OleDbDataAdapter
      Dim dr As OleDb.OleDbDataReader

      ' gJobTable and gJobFamily are set only in the J1, J2 and J3 branches. They choose the job
      ' tables queried and the family recorded for a job with no account.
      Dim gJobFamily As cEnum.ExFamily
      Dim gJobTable As String = ""

      ' Set to True whenever an item has no account name. Once set it stays set, and the file is
      ' then not written at all.
      Dim gGrossInc As Boolean
      Dim gPaydate As Date
      Dim gExportModifier As cEnum.ExModifier
      ' gDpx and gIncx index the addup arrays starting from 1. They also serve as the account
      ' index passed to LoadAccountName and RecordMissingAccount.
      Dim gDpx As Integer
      Dim gIncx As Integer

      ' Holds the distinct dates found for the category being processed. It is replaced before
      ' each category's date query.
      Dim aPaydateAL As New ArrayList

      ' Start logging
      '
      cmd.Connection = AppState.Company.Connection
      exLog.Identifier = cEnum.ExIdentifier.Charter
      exLog.ExportName = "Export to: " & profile.Title
      exLog.DateStart = DateSearchStart
      exLog.DateEnd = DateSearchEnd
      exLog.IdCkAct = 0

      ' Initialize summary counters
      '
      exLog.IsPyActive = False
      ' Only the Count fields are incremented below, one per item added to a record.
      exLog.PyCount = 0
      exLog.PySkipped = 0

      exLog.IsPmtTaxActive = False
      exLog.PmtTaxCount = 0
      exLog.PmtTaxSkipped = 0

      exLog.IsPmtDedActive = False
      exLog.PmtDedCount = 0
      exLog.PmtDedSkipped = 0

      exLog.IsPaActive = False
      exLog.PaCount = 0
      exLog.PaSkipped = 0

      ' Cleared so that entries recorded during an earlier export do not appear in this run's log.
      profile.MissingAccountAL.Clear()

      Try

        ' gExportAL receives one CharterExportType per category and date. Categories come in the
        ' order payroll, tax deposits, deduction payments, Form 1099; within each, dates come in
        ' the order the query returns them.
        Dim gExportAL, gItemAL As ArrayList
        Dim gBuff As DataRow
        Dim gWriter As IO.StreamWriter
        Dim gDT As DataTable
        ' gExportRec and gItemRec are structures, so adding one to an ArrayList stores a boxed
        ' copy. Reusing the variable for the next item leaves items already added unchanged.
        Dim gExportRec As CharterExportType
        Dim gItemRec As CharterItemType
        Dim gPyAddupRec As AddupCalculator.PyAddupType
        Dim gPmtAddupRec As AddupCalculator.PmtAddupType
        Dim gPaAddupRec As AddupCalculator.PaAddupType
        Dim gAccount As String

        gExportAL = New ArrayList
        gGrossInc = False

        ' The setting which defines which data gets exported
        '
        gExportModifier = profile.ReadSetting("Export Data", cEnum.ExModifier.Detailed)

        ' Process Payroll items
        '
        If profile.ReadSetting("Include Payroll", "1") Then

          ' Payroll is included unless its setting says otherwise, since its default is "1". The
          ' other three categories default to "0" and stay off unless turned on.
          exLog.IsPyActive = True

          aPaydateAL = New ArrayList ' List of all dates with payments in the specified range
          ' Only printed checks count. DISTINCT yields one export record per pay date, so several
          ' checks paid on the same date end up in a single record.
          cmd.CommandText = "SELECT DISTINCT PayDate " & _
                            "FROM aPy " & _
                            "WHERE PayDate BETWEEN ? AND ? AND " & _
                                    "Status = " & cEnum.PyStatus.Printed
          ' Start binds to the first placeholder and end to the second; BETWEEN includes both ends
          ' of the range.
          SetDateParameters(cmd, DateSearchStart, DateSearchEnd)

          dr = cmd.ExecuteReader
          Do While dr.Read()
            aPaydateAL.Add(CDate(dr("PayDate")))
          Loop
          ' Must be closed before the next query, because the per-date queries below run on the
          ' same connection.
          dr.Close()

          ' With no printed checks in the range, no payroll record is added and PyCount stays 0.
          If aPaydateAL.Count > 0 Then
            For Each gPaydate In aPaydateAL

                ' Get each pay period's data
                '
                gPyAddupRec = AddupCalculator.BuildPayrollAddup(gPaydate, gPaydate, False, False)

                ' gExportAL is the list containing the export records
                ' gItemAL holds the account/amount items of one record
                '
                gItemAL = New ArrayList

                ' The addup above receives the same date as start and end, so its figures cover
                ' only this pay date. The modifier decides only how gross pay is broken down;
                ' everything after End Select is added in every mode.
                Select Case gExportModifier

                  ' Detailed mode adds one item per income type with data and a nonzero amount,
                  ' keyed by its index. Element 0 of IncData is never read.
                  Case cEnum.ExModifier.Detailed

                    ' Income first
                    '
                    For gIncx = 1 To gPyAddupRec.IncData.GetUpperBound(0)
                      ' Example: income index 3 with HasIncData set and Amount 1200 yields an item
                      ' on LoadAccountName(..., Income, 3) with amount 1200.00. An index with no
                      ' data or a zero amount adds nothing.
                      If gPyAddupRec.IncData(gIncx).HasIncData And gPyAddupRec.IncData(gIncx).Amount <> 0 Then
                        gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.Income, gIncx)
                        If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                          profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.Income, gIncx)
                          gGrossInc = True
                        End If

                        ' The item is added even with an empty account; it is gGrossInc that stops
                        ' the file from being written.
                        gItemRec.Account = gAccount
                        gItemRec.Amount = gPyAddupRec.IncData(gIncx).Amount
                        gItemAL.Add(gItemRec)
                        exLog.PyCount += 1
                      End If
                    Next

                  ' Simple mode sums gross pay per department with a query instead of taking it
                  ' from the addup.
                  Case cEnum.ExModifier.Simple

                    ' Although the joins are LEFT JOINs, the WHERE test on aPy columns drops
                    ' departments with no printed check on this date. So only departments with pay
                    ' appear, one row each.
                    cmd.CommandText = "SELECT aDp.Id, aDp.Title, " & _
                                             "SUM(aPyInc.Amount) as Total " & _
                                      "FROM (aDp LEFT JOIN aPy ON aDp.Id = aPy.IdDp) " & _
                                           "LEFT JOIN aPyInc ON aPy.Id = aPyInc.IdPy " & _
                                      "WHERE aPy.Status = " & cEnum.PyStatus.Printed & " AND " & _
                                            "aPy.PayDate = ? " & _
                                      "GROUP BY aDp.Id, aDp.Title"
                    SetDateParameters(cmd, gPaydate)

                    da = New OleDb.OleDbDataAdapter
                    da.SelectCommand = cmd
                    gDT = New DataTable
                    da.Fill(gDT)

                    For Each gBuff In gDT.Rows
                      ' The department with Id 1 uses the profile's account at Income index 0.
                      ' Every other department uses its own Title as the account name.
                      If gBuff("Id") = 1 Then
                        ' Regular checking
                        '
                        gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.Income, 0)
                      Else
                        ' Other's regular checking
                        '
                        gAccount = gBuff("Title")
                      End If
                      ' A missing account here is recorded under the Deposit family with index 0,
                      ' whichever department it came from.
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.Deposit, 0)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = gBuff("Total")
                      gItemAL.Add(gItemRec)
                      exLog.PyCount += 1
                    Next

                  ' Job modes sum gross pay per job, using the job tables chosen by the modifier.
                  Case cEnum.ExModifier.J1, cEnum.ExModifier.J2, cEnum.ExModifier.J3

                    Select Case gExportModifier
                      Case cEnum.ExModifier.J1
                        gJobTable = "J1" : gJobFamily = cEnum.ExFamily.J1
                      Case cEnum.ExModifier.J2
                        gJobTable = "J2" : gJobFamily = cEnum.ExFamily.J2
                      Case cEnum.ExModifier.J3
                        gJobTable = "J3" : gJobFamily = cEnum.ExFamily.J3
                    End Select

                    ' For J2 this reads aJ2.Id and aJ2.Title, joins aPyJb on aJ2.Id = aPyJb.IdJ2
                    ' and sums aPyJbInc.Amount. The inner joins mean only jobs with income lines
                    ' on a printed check for this date appear.
                    cmd.CommandText = "SELECT " & "a" & gJobTable & ".Id, " & _
                                            "a" & gJobTable & ".Title, " & _
                                            "SUM(aPyJbInc.Amount) AS Total " & _
                                      "FROM (aPy INNER JOIN (a" & gJobTable & " INNER JOIN aPyJb ON a" & gJobTable & ".Id = aPyJb.Id" & gJobTable & ") ON aPy.Id = aPyJb.IdPy) INNER JOIN aPyJbInc ON aPyJb.Id = aPyJbInc.IdPyJb " & _
                                      "WHERE aPy.Status = " & cEnum.PyStatus.Printed & " AND " & _
                                            "aPy.PayDate = ? " & _
                                      "GROUP BY a" & gJobTable & ".Id, a" & gJobTable & ".Title"
                    SetDateParameters(cmd, gPaydate)

                    da = New OleDb.OleDbDataAdapter
                    da.SelectCommand = cmd
                    gDT = New DataTable
                    da.Fill(gDT)

                    For Each gBuff In gDT.Rows
                      ' The job title itself is the account name. An empty title is recorded under
                      ' the chosen job family with index 0.
                      gAccount = gBuff("Title")
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, gJobFamily, 0)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = gBuff("Total")
                      gItemAL.Add(gItemRec)
                      exLog.PyCount += 1
                    Next

                    ' Now do direct deposit
                    '
                    cmd.CommandText = "SELECT SUM(Amount) AS Total " & _
                                      "FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy " & _
                                      "WHERE aPy.Status = " & cEnum.PyStatus.Printed & " AND " & _
                                            "aPy.PayDate = ? AND " & _
                                            "aPy.PayByJob = 0"
                    ' Pay on checks with PayByJob = 0 has no job breakdown, so it goes in as a
                    ' single item on the Income index 0 account. SUM over no matching rows returns
                    ' NULL, which arrives as DBNull and skips the item.
                    SetDateParameters(cmd, gPaydate)
                    If Not IsDBNull(cmd.ExecuteScalar) Then
                      gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.Income, 0)
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.Income, 0)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      ' Runs the query a second time, with the same text and parameter, to get the
                      ' amount to store.
                      gItemRec.Amount = cmd.ExecuteScalar
                      gItemAL.Add(gItemRec)
                      exLog.PyCount += 1
                    End If

                    ' Move to the other items
                    ' If stuff is added up above, it must be added up here
                    '

                End Select

                ' Deductions
                '
                For gDpx = 1 To gPyAddupRec.DedData.GetUpperBound(0)
                  ' Company-paid deductions are added positive, keyed by deduction index in the
                  ' CoDeduction family.
                  If gPyAddupRec.DedData(gDpx).HasDedData And gPyAddupRec.DedData(gDpx).Amount <> 0 AndAlso _
                      gPyAddupRec.DedData(gDpx).Payer = cEnum.DedPayer.Company Then
                    gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.CoDeduction, gDpx)
                    If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                      profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.CoDeduction, gDpx)
                      gGrossInc = True
                    End If
                    gItemRec.Account = gAccount
                    gItemRec.Amount = gPyAddupRec.DedData(gDpx).Amount
                    gItemAL.Add(gItemRec)
                    exLog.PyCount += 1
                  End If
                Next

                ' Total Net
                '
                gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.TotalNet, 1)
                ' Net pay goes in as one negative item on the Total Net account at index 1; for
                ' example, a TotalNet of 850 is written as -850.00.
                If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                  profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.TotalNet, 1)
                  gGrossInc = True
                End If
                gItemRec.Account = gAccount
                gItemRec.Amount = -gPyAddupRec.TotalNet
                gItemAL.Add(gItemRec)
                exLog.PyCount += 1

                ' Employee tax deduction
                '
                For gDpx = 1 To gPyAddupRec.DedData.GetUpperBound(0)
                  ' Every deduction with data and a nonzero amount is added negative here,
                  ' whatever its payer. So a company-paid deduction of 50 appears as +50.00 above
                  ' and as -50.00 here under EmployeeTax.
                  If gPyAddupRec.DedData(gDpx).HasDedData And gPyAddupRec.DedData(gDpx).Amount <> 0 Then
                    gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.EmployeeTax, gDpx)
                    If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                      profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.EmployeeTax, gDpx)
                      gGrossInc = True
                    End If
                    gItemRec.Account = gAccount
                    gItemRec.Amount = -gPyAddupRec.DedData(gDpx).Amount
                    gItemAL.Add(gItemRec)
                    exLog.PyCount += 1
                  End If
                Next

                ' Non-monetary 
                '
                For gIncx = 1 To gPyAddupRec.IncData.GetUpperBound(0)
                  ' Non-monetary income is added negative. In Detailed mode the same income was
                  ' already added positive, so an item of 40 gives +40.00 under Income and -40.00
                  ' under NonMon.
                  If gPyAddupRec.IncData(gIncx).HasIncData And gPyAddupRec.IncData(gIncx).Amount <> 0 AndAlso _
                      gPyAddupRec.IncData(gIncx).IsNonMonetary Then
                    gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Paycheck, cEnum.ExFamily.NonMon, gIncx)
                    If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                      profile.RecordMissingAccount(cEnum.ExCategory.Paycheck, cEnum.ExFamily.NonMon, gIncx)
                      gGrossInc = True
                    End If
                    gItemRec.Account = gAccount
                    gItemRec.Amount = -gPyAddupRec.IncData(gIncx).Amount
                    gItemAL.Add(gItemRec)
                    exLog.PyCount += 1
                  End If
                Next

                ' Each pay date yields one record, and it always holds at least the Total Net
                ' item.
                gExportRec.Paydate = gPaydate
                gExportRec.Category = cEnum.ExCategory.Paycheck
                gExportRec.ItemAL = gItemAL
                gExportAL.Add(gExportRec)
              Next

          End If

        End If

        ' Process Employee Tax Deposit items
        '
        If profile.ReadSetting("Include Tax Deposits", "0") Then

          ' Tax deposits use the distinct payment dates of printed payments linked to company
          ' deposit entries of the Tax kind.
          exLog.IsPmtTaxActive = True

          aPaydateAL = New ArrayList ' List of all dates with payments in the specified range
          cmd.CommandText = "SELECT DISTINCT DateOfPayment " & _
                            "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                            "WHERE DateOfPayment BETWEEN ? AND ? AND " & _
                                    "aPmt.Status = " & cEnum.PmtStatus.Printed & " AND " & _
                                    "TaxDed = " & cEnum.TaxDeductionKind.Tax
          SetDateParameters(cmd, DateSearchStart, DateSearchEnd)

          dr = cmd.ExecuteReader
          Do While dr.Read()
            aPaydateAL.Add(CDate(dr("DateOfPayment")))
          Loop
          dr.Close()

          ' With no matching payment dates, no tax deposit record is added.
          If aPaydateAL.Count > 0 Then
            For Each gPaydate In aPaydateAL

              ' Get each Deduction Payment's data
              '
              gPmtAddupRec = AddupCalculator.BuildPaymentAddup(gPaydate, gPaydate)

              ' gExportAL is the list containing the export records
              ' gItemAL holds the account/amount items of one record
              '
              gItemAL = New ArrayList

              ' Only deposit entries of the Tax kind with data and a nonzero payment amount are
              ' exported, each keyed by its index gDpx.
              For gDpx = 1 To gPmtAddupRec.CoDpoData.GetUpperBound(0)
                If gPmtAddupRec.CoDpoData(gDpx).HasDpoData And gPmtAddupRec.CoDpoData(gDpx).PaymentAmount <> 0 AndAlso _
                    gPmtAddupRec.CoDpoData(gDpx).TaxDed = cEnum.TaxDeductionKind.Tax Then

                  ' Calculation
                  '
                  For gIncx = 1 To gPmtAddupRec.CoDpoData(gDpx).LineData.GetUpperBound(0)
                    ' Every nonzero line is added positive under Calc, including lines flagged as
                    ' refunds.
                    If gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount <> 0 Then
                      gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.TaxPayment, cEnum.ExFamily.Calc, gIncx)
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.TaxPayment, cEnum.ExFamily.Calc, gIncx)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount
                      gItemAL.Add(gItemRec)
                      exLog.PmtTaxCount += 1
                    End If
                  Next

                  ' The amount paid for this deposit entry goes in negative on its Owes account at
                  ' index gDpx.
                  gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.TaxPayment, cEnum.ExFamily.Owes, gDpx)
                  If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                    profile.RecordMissingAccount(cEnum.ExCategory.TaxPayment, cEnum.ExFamily.Owes, gDpx)
                    gGrossInc = True
                  End If
                  gItemRec.Account = gAccount
                  gItemRec.Amount = -gPmtAddupRec.CoDpoData(gDpx).PaymentAmount
                  gItemAL.Add(gItemRec)
                  exLog.PmtTaxCount += 1

                  ' Refund
                  '
                  For gIncx = 1 To gPmtAddupRec.CoDpoData(gDpx).LineData.GetUpperBound(0)
                    ' Refund lines are added again, negative, under Refund. A refund line of 20
                    ' thus appears as +20.00 under Calc and -20.00 under Refund.
                    If gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount <> 0 AndAlso gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).IsRefund Then
                      gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.TaxPayment, cEnum.ExFamily.Refund, gIncx)
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.TaxPayment, cEnum.ExFamily.Refund, gIncx)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = -gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount
                      gItemAL.Add(gItemRec)
                      exLog.PmtTaxCount += 1
                    End If
                  Next

                End If
              Next

              ' One TaxPayment record per payment date. If no entry passes the test above, the
              ' record has no items and its count line in the file reads 0.
              gExportRec.Paydate = gPaydate
              gExportRec.Category = cEnum.ExCategory.TaxPayment
              gExportRec.ItemAL = gItemAL
              gExportAL.Add(gExportRec)

            Next
          End If

        End If

        ' Process Employee Deduction Payment items
        '
        If profile.ReadSetting("Include Deduction Payments", "0") Then

          ' Follows the same steps as tax deposits, limited to the Ded kind and logged under the
          ' DeductionPayment category and the PmtDed counters.
          exLog.IsPmtDedActive = True

          aPaydateAL = New ArrayList ' List of all dates with payments in the specified range
          cmd.CommandText = "SELECT DISTINCT DateOfPayment " & _
                            "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                            "WHERE DateOfPayment BETWEEN ? AND ? AND " & _
                                    "aPmt.Status = " & cEnum.PmtStatus.Printed & " AND " & _
                                    "TaxDed = " & cEnum.TaxDeductionKind.Ded
          SetDateParameters(cmd, DateSearchStart, DateSearchEnd)

          dr = cmd.ExecuteReader
          Do While dr.Read()
            aPaydateAL.Add(CDate(dr("DateOfPayment")))
          Loop
          dr.Close()

          If aPaydateAL.Count > 0 Then
            For Each gPaydate In aPaydateAL

              ' Get each Deduction Payment's data
              '
              gPmtAddupRec = AddupCalculator.BuildPaymentAddup(gPaydate, gPaydate)

              ' gExportAL is the list containing the export records
              ' gItemAL holds the account/amount items of one record
              '
              gItemAL = New ArrayList

              For gDpx = 1 To gPmtAddupRec.CoDpoData.GetUpperBound(0)
                ' Entries of the Tax kind are skipped here because the tax deposit section above
                ' handles them.
                If gPmtAddupRec.CoDpoData(gDpx).HasDpoData And gPmtAddupRec.CoDpoData(gDpx).PaymentAmount <> 0 AndAlso _
                    gPmtAddupRec.CoDpoData(gDpx).TaxDed = cEnum.TaxDeductionKind.Ded Then

                  ' Calculation
                  '
                  For gIncx = 1 To gPmtAddupRec.CoDpoData(gDpx).LineData.GetUpperBound(0)
                    If gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount <> 0 Then
                      gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.DeductionPayment, cEnum.ExFamily.Calc, gIncx)
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.DeductionPayment, cEnum.ExFamily.Calc, gIncx)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount
                      gItemAL.Add(gItemRec)
                      ' Calculation lines, refunds included, are added positive; refund lines are
                      ' negated again further down.
                      exLog.PmtDedCount += 1
                    End If
                  Next

                  gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.DeductionPayment, cEnum.ExFamily.Owes, gDpx)
                  If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                    profile.RecordMissingAccount(cEnum.ExCategory.DeductionPayment, cEnum.ExFamily.Owes, gDpx)
                    gGrossInc = True
                  End If
                  gItemRec.Account = gAccount
                  ' Negative amount paid on the entry's Owes account, keyed by gDpx.
                  gItemRec.Amount = -gPmtAddupRec.CoDpoData(gDpx).PaymentAmount
                  gItemAL.Add(gItemRec)
                  exLog.PmtDedCount += 1

                  ' Refund
                  '
                  For gIncx = 1 To gPmtAddupRec.CoDpoData(gDpx).LineData.GetUpperBound(0)
                    If gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount <> 0 AndAlso gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).IsRefund Then
                      gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.DeductionPayment, cEnum.ExFamily.Refund, gIncx)
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.DeductionPayment, cEnum.ExFamily.Refund, gIncx)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = -gPmtAddupRec.CoDpoData(gDpx).LineData(gIncx).Amount
                      gItemAL.Add(gItemRec)
                      exLog.PmtDedCount += 1
                    End If
                  Next

                End If
              Next

              ' One DeductionPayment record per payment date, possibly with no items.
              gExportRec.Paydate = gPaydate
              gExportRec.Category = cEnum.ExCategory.DeductionPayment
              gExportRec.ItemAL = gItemAL
              gExportAL.Add(gExportRec)

            Next

          End If

        End If

        ' Process Form1099 items
        '
        If profile.ReadSetting("Include Form 1099", "0") Then

          ' Form 1099 payments follow the payroll steps on the aPa tables, with compensation in
          ' place of income and excluded tax in place of deductions.
          exLog.IsPaActive = True

          aPaydateAL = New ArrayList ' List of all dates with payments in the specified range
          ' Only printed payments count, tested with the same PyStatus constant used for checks;
          ' DISTINCT gives one record per pay date.
          cmd.CommandText = "SELECT DISTINCT PayDate " & _
                            "FROM aPa " & _
                            "WHERE PayDate BETWEEN ? AND ? AND " & _
                                    "Status = " & cEnum.PyStatus.Printed
          SetDateParameters(cmd, DateSearchStart, DateSearchEnd)

          dr = cmd.ExecuteReader
          Do While dr.Read()
            aPaydateAL.Add(CDate(dr("PayDate")))
          Loop
          dr.Close()

          If aPaydateAL.Count > 0 Then
            For Each gPaydate In aPaydateAL

                ' Get each pay period's data
                '
                gPaAddupRec = AddupCalculator.BuildPayTotals(gPaydate, gPaydate, False)

                ' gExportAL is the list containing the export records
                ' gItemAL holds the account/amount items of one record
                '
                gItemAL = New ArrayList

                ' As for payroll, the addup covers only this date, and the modifier chooses only
                ' the compensation breakdown.
                Select Case gExportModifier

                  Case cEnum.ExModifier.Detailed

                    ' Compensation first
                    '
                    For gIncx = 1 To gPaAddupRec.CmpData.GetUpperBound(0)
                      ' One positive item per compensation type with data and a nonzero amount,
                      ' keyed by its index; element 0 of CmpData is never read.
                      If gPaAddupRec.CmpData(gIncx).HasCmpData And gPaAddupRec.CmpData(gIncx).Amount <> 0 Then
                        gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.Comp, gIncx)
                        If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                          profile.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.Comp, gIncx)
                          gGrossInc = True
                        End If

                        gItemRec.Account = gAccount
                        gItemRec.Amount = gPaAddupRec.CmpData(gIncx).Amount
                        gItemAL.Add(gItemRec)
                        exLog.PaCount += 1
                      End If
                    Next

                  Case cEnum.ExModifier.Simple

                    ' The WHERE test on aPa columns keeps only departments with a printed payment
                    ' on this date, one summed row each.
                    cmd.CommandText = "SELECT aDp.Id, aDp.Title, " & _
                                             "SUM(aPaCmp.Amount) as Total " & _
                                      "FROM (aDp LEFT JOIN aPa ON aDp.Id = aPa.IdDp) " & _
                                           "LEFT JOIN aPaCmp ON aPa.Id = aPaCmp.IdPa " & _
                                      "WHERE aPa.Status = " & cEnum.PyStatus.Printed & " AND " & _
                                            "aPa.PayDate = ? " & _
                                      "GROUP BY aDp.Id, aDp.Title"
                    SetDateParameters(cmd, gPaydate)

                    da = New OleDb.OleDbDataAdapter
                    da.SelectCommand = cmd
                    gDT = New DataTable
                    da.Fill(gDT)

                    For Each gBuff In gDT.Rows
                      ' The department with Id 1 uses the Form1099 Comp account at index 0, and
                      ' other departments use their Title. A missing account is recorded under
                      ' Deposit with index 0.
                      If gBuff("Id") = 1 Then
                        ' Regular checking
                        '
                        gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.Comp, 0)
                      Else
                        ' Other's regular checking
                        '
                        gAccount = gBuff("Title")
                      End If
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.Deposit, 0)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = gBuff("Total")
                      gItemAL.Add(gItemRec)
                      exLog.PaCount += 1
                    Next

                  Case cEnum.ExModifier.J1, cEnum.ExModifier.J2, cEnum.ExModifier.J3

                    Select Case gExportModifier
                      Case cEnum.ExModifier.J1
                        gJobTable = "J1" : gJobFamily = cEnum.ExFamily.J1
                      Case cEnum.ExModifier.J2
                        gJobTable = "J2" : gJobFamily = cEnum.ExFamily.J2
                      Case cEnum.ExModifier.J3
                        gJobTable = "J3" : gJobFamily = cEnum.ExFamily.J3
                    End Select

                    ' Same shape as the payroll job query, but through aPaJb and aPaJbCmp. Only
                    ' jobs with compensation lines on a printed payment for this date appear.
                    cmd.CommandText = "SELECT " & "a" & gJobTable & ".Id, " & _
                                            "a" & gJobTable & ".Title, " & _
                                            "SUM(aPaJbCmp.Amount) AS Total " & _
                                      "FROM (aPa INNER JOIN (a" & gJobTable & " INNER JOIN aPaJb ON a" & gJobTable & ".Id = aPaJb.Id" & gJobTable & ") ON aPa.Id = aPaJb.IdPa) INNER JOIN aPaJbCmp ON aPaJb.Id = aPaJbCmp.IdPaJb " & _
                                      "WHERE aPa.Status = " & cEnum.PyStatus.Printed & " AND " & _
                                            "aPa.PayDate = ? " & _
                                      "GROUP BY a" & gJobTable & ".Id, a" & gJobTable & ".Title"
                    SetDateParameters(cmd, gPaydate)

                    da = New OleDb.OleDbDataAdapter
                    da.SelectCommand = cmd
                    gDT = New DataTable
                    da.Fill(gDT)

                    For Each gBuff In gDT.Rows
                      ' The job title is the account name; an empty title is recorded under the
                      ' job family with index 0.
                      gAccount = gBuff("Title")
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.Form1099, gJobFamily, 0)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = gBuff("Total")
                      gItemAL.Add(gItemRec)
                      exLog.PaCount += 1
                    Next

                    ' Now do direct deposit
                    '
                    cmd.CommandText = "SELECT SUM(Amount) AS Total " & _
                                      "FROM aPa INNER JOIN aPaCmp ON aPa.Id = aPaCmp.IdPa " & _
                                      "WHERE aPa.Status = " & cEnum.PyStatus.Printed & " AND " & _
                                            "aPa.PayDate = ? AND " & _
                                            "aPa.PayByJob = 0"
                    SetDateParameters(cmd, gPaydate)
                    ' Compensation on payments with PayByJob = 0 becomes one item on Comp index 0.
                    ' A NULL sum, meaning no such payments, adds nothing.
                    If Not IsDBNull(cmd.ExecuteScalar) Then
                      gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.Comp, 0)
                      If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                        profile.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.Comp, 0)
                        gGrossInc = True
                      End If
                      gItemRec.Account = gAccount
                      gItemRec.Amount = cmd.ExecuteScalar
                      gItemAL.Add(gItemRec)
                      exLog.PaCount += 1
                    End If

                    ' Move to the other items
                    ' If stuff is added up above, it must be added up here
                    '

                End Select

                ' Total Net
                '
                gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.TotalNet, 1)
                ' Net paid goes in negative on the Total Net account at index 1.
                If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                  profile.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.TotalNet, 1)
                  gGrossInc = True
                End If
                gItemRec.Account = gAccount
                gItemRec.Amount = -gPaAddupRec.TotalNet
                gItemAL.Add(gItemRec)
                exLog.PaCount += 1

                ' Tax excluded
                '
                For gDpx = 1 To gPaAddupRec.TaxData.GetUpperBound(0)
                  ' Excluded tax amounts go in negative, one per tax index with data and a nonzero
                  ' amount.
                  If gPaAddupRec.TaxData(gDpx).HasTaxData And gPaAddupRec.TaxData(gDpx).Amount <> 0 Then
                    gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.TaxExc, gDpx)
                    If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                      profile.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.TaxExc, gDpx)
                      gGrossInc = True
                    End If
                    gItemRec.Account = gAccount
                    gItemRec.Amount = -gPaAddupRec.TaxData(gDpx).Amount
                    gItemAL.Add(gItemRec)
                    exLog.PaCount += 1
                  End If
                Next

                ' Non-monetary 
                '
                For gIncx = 1 To gPaAddupRec.CmpData.GetUpperBound(0)
                  ' Non-monetary compensation is added negative. In Detailed mode it was already
                  ' added positive under Comp.
                  If gPaAddupRec.CmpData(gIncx).HasCmpData And gPaAddupRec.CmpData(gIncx).Amount <> 0 AndAlso _
                      gPaAddupRec.CmpData(gIncx).IsNonMonetary Then
                    gAccount = profile.LoadAccountName(profile.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.NonMon, gIncx)
                    If IsNothing(gAccount) OrElse gAccount.Length = 0 Then
                      profile.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.NonMon, gIncx)
                      gGrossInc = True
                    End If
                    gItemRec.Account = gAccount
                    gItemRec.Amount = -gPaAddupRec.CmpData(gIncx).Amount
                    gItemAL.Add(gItemRec)
                    exLog.PaCount += 1
                  End If
                Next

                ' One Form1099 record per pay date, always holding at least the Total Net item.
                gExportRec.Paydate = gPaydate
                gExportRec.Category = cEnum.ExCategory.Form1099
                gExportRec.ItemAL = gItemAL
                gExportAL.Add(gExportRec)
              Next

          End If

        End If

        ' When any account was missing, no file is written. The counts are zeroed so the log shows
        ' nothing exported, and the missing list is attached in the Finally block.
        If gGrossInc Then

          exLog.Result = cEnum.ExResult.Fail
          exLog.Reason = "The account for the following items was missing:"
          exLog.PyCount = 0
          exLog.PmtTaxCount = 0
          exLog.PmtDedCount = 0
          exLog.PaCount = 0

        Else

          ' gAccount is reused to hold the file path. An empty setting makes the StreamWriter
          ' constructor throw, which the general handler turns into an Error result. An existing
          ' file at the path is overwritten.
          gAccount = profile.ReadSetting("Export File", "")
          gWriter = New IO.StreamWriter(gAccount)
          ' Closes the file even when a write fails; the exception still reaches the outer
          ' handlers.
          Try

            ' Each record is written as "PCPGL", a title line, a date line and the item count,
            ' then each item's account and amount on two lines. A record with 3 items takes 4 + 6
            ' = 10 lines.
            For Each gExportRec In gExportAL
              gWriter.WriteLine("PCPGL")
              Select Case gExportRec.Category
                Case cEnum.ExCategory.Paycheck
                  ' The title line uses a four-digit year, while the separate date line below uses
                  ' a two-digit year.
                  gWriter.WriteLine("Payroll for " & Format(gExportRec.Paydate, "MM-dd-yyyy"))
                Case cEnum.ExCategory.TaxPayment
                  gWriter.WriteLine("Tax Deposits for " & Format(gExportRec.Paydate, "MM-dd-yyyy"))
                Case cEnum.ExCategory.DeductionPayment
                  gWriter.WriteLine("Deduction Payments for " & Format(gExportRec.Paydate, "MM-dd-yyyy"))
                Case cEnum.ExCategory.Form1099
                  gWriter.WriteLine("Form 1099 Payroll for " & Format(gExportRec.Paydate, "MM-dd-yyyy"))
              End Select
              gWriter.WriteLine(Format(gExportRec.Paydate, "MM-dd-yy"))
              ' The count tells the reader how many account/amount line pairs follow, including 0
              ' for an empty record.
              gWriter.WriteLine(CStr(gExportRec.ItemAL.Count)) ' How many items follow
              For Each gItemRec In gExportRec.ItemAL
                gWriter.WriteLine(gItemRec.Account)
                gWriter.WriteLine(Format(gItemRec.Amount, "0.00"))
              Next
            Next

          Finally
            gWriter.Close()
          End Try

          ' Success is set only after every record has been written and the file closed.
          exLog.Result = cEnum.ExResult.Success

        End If

      Catch x As IO.IOException

        ' The message of the failing exception becomes the log's Reason.
        exLog.Result = cEnum.ExResult.Error
        exLog.Reason = x.Message

      Catch x As Exception

        exLog.Result = cEnum.ExResult.Error
        exLog.Reason = x.Message

      Finally

        ' Runs in every outcome, so the log always carries this run's list, which was cleared at
        ' the start of the run.
        exLog.MissingAL = profile.MissingAccountAL

      End Try

    End Sub

    ''' <summary>
    ''' Reports the shared exLog as the latest WriteCharterFile call left it. Called before any
    ''' export, it reports exLog's default values.
    ''' </summary>
    Public Shared Sub ShowReport()

      Dim report As New ExportLogReport(exLog)
      report.Export()

    End Sub

  End Class

End Namespace
