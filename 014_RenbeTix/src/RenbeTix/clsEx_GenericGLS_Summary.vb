' Writes a general-ledger summary of payroll, tax deposits, deduction payments and pension (1099)
' checks to a quoted CSV file, one row per account, date and item, and keeps a shared log record
' of the run. ExportSummary reads the export profile's settings to pick the sections and gets the
' distinct dates in range from the database. For each date it asks AddupCalculator for that single
' day's totals and looks up each total's account through the profile. Items with no account are
' recorded on the profile but still get a row with an empty account field. The shared field esh
' carries the outcome to ShowReport, so ShowReport must be called after ExportSummary to report
' that run.
Imports System.IO
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Public Class clsEx_GenericGLS_Summary

  ''' <summary>
  ''' Log record of the most recent ExportSummary call; it is replaced at the start of each call and
  ''' read by ShowReport, so it only ever holds the last run.
  ''' </summary>
  Private Shared esh As ExportLogReport.ExLogType

  ''' <summary>
  ''' Writes the enabled sections in a fixed order (payroll, tax deposits, deduction payments, 1099)
  ''' into one file, then sets esh.Result to Fail, Pass or PassMising. Errors are not rethrown; they
  ''' become a Fatal result carrying the exception message, and rows written before the failure stay
  ''' in the file.
  ''' </summary>
  Friend Shared Sub ExportSummary(pTx As ExportProfile, DateStart As Date, DateEnd As Date)
    'Export summary info for payroll, deposits, pensions, and 1099s by general ledger
    ' account. This is particularly useful when each account applies to an item of cost
    ' in the consultant's program (labor hours, contractors, etc.)
    Dim cmd As OleDbCommand
    ' One reader is reused by all four date queries and is closed after each read loop, before
    ' that section's addups are built and before the command text is changed.
    Dim rdr As OleDbDataReader
    Dim sPath As String
    Dim strDate As String

    ' Each addup holds one day's totals: payroll uses PyAddup, 1099 checks use AddupType, and both
    ' deposit sections share DpoAddup.
    Dim PyAddup As AddupCalculator.PyAddupType
    Dim AddupType As AddupCalculator.PaAddupType
    ' Loop indexes run from 1, so element 0 of each addup array is never read; the same index is
    ' passed as the item number to LoadAccountName and to the title lookups.
    Dim IncD As Integer
    Dim DedD As Integer
    Dim TaxD As Integer
    Dim CmpL As Integer
    Dim DpoD As Integer
    Dim LineD As Integer
    Dim AccountNo As String
    Dim sr As StreamWriter = Nothing
    Dim DpoAddup As AddupCalculator.PmtAddupType
    ' List of distinct dates for the current section; it is recreated at the start of each section
    ' so dates never carry over between sections.
    Dim idx As ArrayList = New ArrayList

    Cursor.Current = Cursors.WaitCursor
    ' A fresh record, so counts from an earlier run cannot leak into this one.
    esh = New ExportLogReport.ExLogType
    esh.ExportName = "Export to: " & pTx.Title
    esh.DateStart = DateStart
    esh.DateEnd = DateEnd

    ' Each Is*Active flag becomes True only when its section's setting is on, so an off section
    ' and an enabled one that found nothing both have a zero count but different flags.
    esh.IdCkAct = 0
    esh.IsPyActive = False
    esh.PyCount = 0
    esh.PyReversed = 0
    esh.PySkipped = 0

    esh.IsPmtTaxActive = False
    esh.PmtTaxCount = 0
    esh.PmtTaxReversed = 0
    esh.PmtTaxSkipped = 0

    esh.IsPmtDedActive = False
    esh.PmtDedCount = 0
    esh.PmtDedReversed = 0
    esh.PmtDedSkipped = 0

    esh.IsPaActive = False
    esh.PaCount = 0
    esh.PaReversed = 0
    esh.PaSkipped = 0

    ' Clear missing account array list
    pTx.MissingAccountAL.Clear()

    ' A single command on the company connection serves all four date queries; its parameters are
    ' cleared before each one.
    cmd = New OleDbCommand
    cmd.Connection = AppState.Company.Connection

    Try
      ' StreamWriter(path) creates the file or overwrites an existing one; if it cannot be opened,
      ' control goes straight to the catch blocks and no section runs.
      sPath = pTx.ReadSetting("Export File", "")
      sr = New StreamWriter(sPath)
      ' The setting is used directly as a condition. Payroll defaults to "1" and so runs unless
      ' the profile turns it off, while the other three sections default to "0".
      If pTx.ReadSetting("Include Payroll", "1") Then

        ' Export Payroll
        esh.IsPyActive = True

        ' Get unique dates
        idx = New ArrayList
        ' Distinct pay dates of active payroll records; SQL BETWEEN includes both DateStart and
        ' DateEnd. Each date is summarized separately, giving one group of rows per pay date.
        cmd.CommandText = "SELECT DISTINCT PayDate " &
                                          "FROM aPy " &
                                          "WHERE PayDate BETWEEN ? AND ? AND " &
                                          "Status = " & ckStatus.Active
        ' OleDb binds "?" placeholders by position, not by name, so the start date must be added
        ' before the end date to match the BETWEEN.
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
        cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
        rdr = cmd.ExecuteReader
        Do While rdr.Read
          ' All dates are read first, so the reader can be closed before AddupCalculator is called
          ' for each of them.
          idx.Add(CType(rdr("PayDate"), Date))
        Loop
        rdr.Close()
        ' With no dates, the section writes nothing and PyCount stays 0, which feeds the Fail
        ' check after the sections.
        If idx.Count > 0 Then

          ' PyCount goes up once per pay date, not once per row written.
          For Each Dt As Date In idx

            ' Start and end are both Dt, so the totals cover only this pay date.
            PyAddup = AddupCalculator.BuildPayrollAddup(Dt, Dt, False, False)

            ' set frame information
            strDate = Format(Dt, "MM/dd/yy")

            ' Income
            For IncD = 1 To PyAddup.IncData.GetUpperBound(0)
              ' Every income item with a nonzero amount goes in the third field, non-monetary ones
              ' included; the fringe loop below writes those a second time.
              If PyAddup.IncData(IncD).HasIncData And PyAddup.IncData(IncD).Amount <> 0 Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipe, ExFamily.pyt, IncD)
                ' A missing account is recorded, but the row is still written; concatenating
                ' Nothing yields an empty string, so the account field comes out as "".
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipe, ExFamily.pyt, IncD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Format(PyAddup.IncData(IncD).Amount, "0.00") & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(clsCoInc.GetTitle(IncD)) & Chr(34))

              End If
            Next

            ' Deductions paid by employer
            For DedD = 1 To PyAddup.DedData.GetUpperBound(0)
              ' Only employer-paid deductions go here, in the third field, under the CoDeduction
              ' family.
              If PyAddup.DedData(DedD).HasDedData And PyAddup.DedData(DedD).Amount <> 0 AndAlso PyAddup.DedData(DedD).Payer = DedPayer.Employer Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipe, ExFamily.CoDeduction, DedD)
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipe, ExFamily.CoDeduction, DedD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Format(PyAddup.DedData(DedD).Amount, "0.00") & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(Deduction.GetTitle(DedD)) & Chr(34))

              End If
            Next

            ' Net pay
            AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipe, ExFamily.tot, 1)
            ' Net pay uses the fixed item number 1 in the tot family. It is written for every pay
            ' date, even when TotalNet is 0, and goes in the fourth field.
            If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
              pTx.RecordMissingAccount(ExCategory.Ipe, ExFamily.tot, 1)
            End If

            ' Add detail
            sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
            sr.Write(Chr(34) & strDate & Chr(34) & ",")
            sr.Write(Chr(34) & Chr(34) & ",")
            sr.Write(Chr(34) & Format(PyAddup.TotalNet, "0.00") & Chr(34) & ",")
            sr.WriteLine(Chr(34) & "Net Pay" & Chr(34))

            ' Deductions employee paid
            For DedD = 1 To PyAddup.DedData.GetUpperBound(0)
              ' This loop has no payer test, so every nonzero deduction gets a fourth-field row
              ' under the dee family; employer-paid ones therefore also have the third-field row
              ' from the earlier loop.
              If PyAddup.DedData(DedD).HasDedData And PyAddup.DedData(DedD).Amount <> 0 Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipe, ExFamily.dee, DedD)
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipe, ExFamily.dee, DedD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.Write(Chr(34) & Format(PyAddup.DedData(DedD).Amount, "0.00") & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(Deduction.GetTitle(DedD)) & Chr(34))

              End If
            Next

            ' Fringe benefits (non-monetary income)
            For IncD = 1 To PyAddup.IncData.GetUpperBound(0)
              ' Non-monetary income is written again here, in the fourth field under the fri
              ' family, so each such item yields two rows per date: one in field three and one in
              ' field four.
              If PyAddup.IncData(IncD).HasIncData And PyAddup.IncData(IncD).Amount <> 0 AndAlso PyAddup.IncData(IncD).IsNonMonetary Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipe, ExFamily.fri, IncD)
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipe, ExFamily.fri, IncD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.Write(Chr(34) & Format(PyAddup.IncData(IncD).Amount, "0.00") & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(clsCoInc.GetTitle(IncD)) & Chr(34))

              End If
            Next

            ' Increment count
            esh.PyCount = esh.PyCount + 1

          Next

        End If

      End If

      If pTx.ReadSetting("Include Tax Deposits", "0") Then

        ' Export deposits
        esh.IsPmtTaxActive = True

        ' Get unique dates
        idx = New ArrayList
        ' Dates come from deposits joined to passed payments of the tax kind. BuildPaymentAddup
        ' then returns all deposits for that date, which is why the loop below tests TaxDed again.
        cmd.CommandText = "SELECT DISTINCT DateOfPayment " &
                          "FROM aCoDpo " &
                          "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
                          "WHERE DateOfPayment BETWEEN ? AND ? AND " &
                          "aPmt.Status = " & Status.Passed & " AND " &
                          "TaxDed = " & TaxDeductionKind.Tax
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
        cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
        rdr = cmd.ExecuteReader
        Do While rdr.Read
          idx.Add(CType(rdr("DateOfPayment"), Date))
        Loop
        rdr.Close()
        If idx.Count > 0 Then

          For Each Dt As Date In idx

            ' Single-day totals of deposits; CoDpoData is indexed by deposit number and each
            ' deposit has its own LineData array.
            DpoAddup = AddupCalculator.BuildPaymentAddup(Dt, Dt)

            ' set frame information
            strDate = Format(Dt, "MM/dd/yy")

            ' Deposits
            For DpoD = 1 To DpoAddup.CoDpoData.GetUpperBound(0)
              ' PmtTaxCount counts qualifying deposit records across all dates, not dates or rows.
              If DpoAddup.CoDpoData(DpoD).HasDpoData And DpoAddup.CoDpoData(DpoD).PaymentAmount <> 0 AndAlso DpoAddup.CoDpoData(DpoD).TaxDed = TaxDeductionKind.Tax Then

                ' Liabilities
                For LineD = 1 To DpoAddup.CoDpoData(DpoD).LineData.GetUpperBound(0)
                  ' Each nonzero liability line goes in the third field under the dln family,
                  ' keyed by line number; the same line number in another deposit maps to the same
                  ' account.
                  If DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount <> 0 Then

                    ' Retreive account
                    AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Tdp, ExFamily.dln, LineD)
                    If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                      pTx.RecordMissingAccount(ExCategory.Tdp, ExFamily.dln, LineD)
                    End If

                    ' Add detail
                    sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                    sr.Write(Chr(34) & strDate & Chr(34) & ",")
                    sr.Write(Chr(34) & Format(DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount, "0.00") & Chr(34) & ",")
                    sr.Write(Chr(34) & Chr(34) & ",")
                    sr.WriteLine(Chr(34) & cGen.CsvText(DpoLineRecord.GetLineTitle(LineD)) & Chr(34))

                  End If
                Next

                ' Net receivable
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Tdp, ExFamily.dtt, DpoD)
                ' The deposit total is keyed by the deposit index DpoD in the dtt family and goes
                ' in the fourth field with the fixed label "Deposit Amount".
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Tdp, ExFamily.dtt, DpoD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.Write(Chr(34) & Format(DpoAddup.CoDpoData(DpoD).PaymentAmount, "0.00") & Chr(34) & ",")
                sr.WriteLine(Chr(34) & "Deposit Amount" & Chr(34))

                ' Refund deposit lines
                For LineD = 1 To DpoAddup.CoDpoData(DpoD).LineData.GetUpperBound(0)
                  ' Refund lines already got a third-field row in the loop above; here they get a
                  ' second row in the fourth field under the drf family.
                  If DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount <> 0 AndAlso DpoAddup.CoDpoData(DpoD).LineData(LineD).IsRefund Then

                    ' Retreive account
                    AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Tdp, ExFamily.drf, LineD)
                    If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                      pTx.RecordMissingAccount(ExCategory.Tdp, ExFamily.drf, LineD)
                    End If

                    ' Add detail
                    sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                    sr.Write(Chr(34) & strDate & Chr(34) & ",")
                    sr.Write(Chr(34) & Chr(34) & ",")
                    sr.Write(Chr(34) & Format(DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount, "0.00") & Chr(34) & ",")
                    sr.WriteLine(Chr(34) & cGen.CsvText(DpoLineRecord.GetLineTitle(LineD)) & Chr(34))

                  End If
                Next

                ' Increment count
                esh.PmtTaxCount = esh.PmtTaxCount + 1

              End If
            Next

          Next
        End If

      End If

      ' Same structure as the tax-deposit section, but it uses category Ddp, the Ded kind, the
      ' PmtDedCount counter and the label "Payment Amount".
      If pTx.ReadSetting("Include Deduction Payments", "0") Then

        ' Export payments
        esh.IsPmtDedActive = True

        ' Get unique dates
        idx = New ArrayList
        ' Same join as the tax query, but restricted to deduction-kind deposits.
        cmd.CommandText = "SELECT DISTINCT DateOfPayment " &
                          "FROM aCoDpo " &
                          "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
                          "WHERE DateOfPayment BETWEEN ? AND ? AND " &
                          "aPmt.Status = " & Status.Passed & " AND " &
                          "TaxDed = " & TaxDeductionKind.Ded
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
        cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
        rdr = cmd.ExecuteReader
        Do While rdr.Read
          idx.Add(CType(rdr("DateOfPayment"), Date))
        Loop
        rdr.Close()
        If idx.Count > 0 Then

          For Each Dt As Date In idx

            DpoAddup = AddupCalculator.BuildPaymentAddup(Dt, Dt)

            ' set frame information
            strDate = Format(Dt, "MM/dd/yy")

            ' Payments
            For DpoD = 1 To DpoAddup.CoDpoData.GetUpperBound(0)
              ' Deposits of the tax kind on the same date are skipped here, because the tax
              ' section handles them.
              If DpoAddup.CoDpoData(DpoD).HasDpoData And DpoAddup.CoDpoData(DpoD).PaymentAmount <> 0 AndAlso DpoAddup.CoDpoData(DpoD).TaxDed = TaxDeductionKind.Ded Then

                ' Liabilities
                For LineD = 1 To DpoAddup.CoDpoData(DpoD).LineData.GetUpperBound(0)
                  If DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount <> 0 Then

                    ' Retreive account
                    AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ddp, ExFamily.dln, LineD)
                    If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                      pTx.RecordMissingAccount(ExCategory.Ddp, ExFamily.dln, LineD)
                    End If

                    ' Add detail
                    sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                    sr.Write(Chr(34) & strDate & Chr(34) & ",")
                    sr.Write(Chr(34) & Format(DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount, "0.00") & Chr(34) & ",")
                    sr.Write(Chr(34) & Chr(34) & ",")
                    sr.WriteLine(Chr(34) & cGen.CsvText(DpoLineRecord.GetLineTitle(LineD)) & Chr(34))

                  End If
                Next

                ' Net payable
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ddp, ExFamily.dtt, DpoD)
                ' The payment total is keyed by deposit index in the dtt family, but under Ddp, so
                ' it maps to a different account than a tax deposit with the same index.
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ddp, ExFamily.dtt, DpoD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.Write(Chr(34) & Format(DpoAddup.CoDpoData(DpoD).PaymentAmount, "0.00") & Chr(34) & ",")
                sr.WriteLine(Chr(34) & "Payment Amount" & Chr(34))

                ' Refund deposit lines
                For LineD = 1 To DpoAddup.CoDpoData(DpoD).LineData.GetUpperBound(0)
                  ' As in the tax section, each refund line gets a fourth-field row in addition to
                  ' its third-field row above.
                  If DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount <> 0 AndAlso DpoAddup.CoDpoData(DpoD).LineData(LineD).IsRefund Then

                    ' Retreive account
                    AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ddp, ExFamily.drf, LineD)
                    If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                      pTx.RecordMissingAccount(ExCategory.Ddp, ExFamily.drf, LineD)
                    End If

                    ' Add detail
                    sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                    sr.Write(Chr(34) & strDate & Chr(34) & ",")
                    sr.Write(Chr(34) & Chr(34) & ",")
                    sr.Write(Chr(34) & Format(DpoAddup.CoDpoData(DpoD).LineData(LineD).Amount, "0.00") & Chr(34) & ",")
                    sr.WriteLine(Chr(34) & cGen.CsvText(DpoLineRecord.GetLineTitle(LineD)) & Chr(34))

                  End If
                Next

                ' Increment count
                esh.PmtDedCount = esh.PmtDedCount + 1

              End If
            Next

          Next
        End If

      End If

      ' The 1099 section reads active records from aPa, builds totals with BuildPayTotals and maps
      ' everything under category Ipo.
      If pTx.ReadSetting("Include Form 1099", "0") Then

        ' Export pensions
        esh.IsPaActive = True

        ' Get unique dates
        idx = New ArrayList
        cmd.CommandText = "SELECT DISTINCT PayDate " &
                                          "FROM aPa " &
                                          "WHERE PayDate BETWEEN ? AND ? AND " &
                                          "Status = " & ckStatus.Active
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
        cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
        rdr = cmd.ExecuteReader
        Do While rdr.Read
          idx.Add(CType(rdr("PayDate"), Date))
        Loop
        rdr.Close()
        If idx.Count > 0 Then

          For Each Dt As Date In idx

            ' Single-day totals for this pay date; PaCount later goes up once per date.
            AddupType = AddupCalculator.BuildPayTotals(Dt, Dt, False)

            ' set frame information
            strDate = Format(Dt, "MM/dd/yy")

            ' Pension income
            For CmpL = 1 To AddupType.CmpData.GetUpperBound(0)
              ' Every nonzero compensation item goes in the third field, non-monetary ones
              ' included; they are repeated in the fringe loop below.
              If AddupType.CmpData(CmpL).HasCmpData And AddupType.CmpData(CmpL).Amount <> 0 Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipo, ExFamily.cmp, CmpL)
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipo, ExFamily.cmp, CmpL)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Format(AddupType.CmpData(CmpL).Amount, "0.00") & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(ComparisonRecord.GetTitle(CmpL)) & Chr(34))

              End If
            Next

            ' Net check amount
            AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipo, ExFamily.tot, 1)
            ' As with payroll, net check uses item 1 of the tot family, now under Ipo, with the
            ' label "Net Pay", and is written for every date.
            If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
              pTx.RecordMissingAccount(ExCategory.Ipo, ExFamily.tot, 1)
            End If

            ' Add detail
            sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
            sr.Write(Chr(34) & strDate & Chr(34) & ",")
            sr.Write(Chr(34) & Chr(34) & ",")
            sr.Write(Chr(34) & Format(AddupType.TotalNet, "0.00") & Chr(34) & ",")
            sr.WriteLine(Chr(34) & "Net Pay" & Chr(34))

            ' Taxes withheld from pension check
            For TaxD = 1 To AddupType.TaxData.GetUpperBound(0)
              ' Withheld taxes go in the fourth field under the tax family, keyed by tax number.
              If AddupType.TaxData(TaxD).HasTaxData And AddupType.TaxData(TaxD).Amount <> 0 Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipo, ExFamily.tax, TaxD)
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipo, ExFamily.tax, TaxD)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.Write(Chr(34) & Format(AddupType.TaxData(TaxD).Amount, "0.00") & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(clsCoTax.GetTitle(TaxD)) & Chr(34))

              End If
            Next

            ' Fringe benefits (non-monetary income)
            For CmpL = 1 To AddupType.CmpData.GetUpperBound(0)
              ' Non-monetary compensation is written a second time, in the fourth field under the
              ' fri family.
              If AddupType.CmpData(CmpL).HasCmpData And AddupType.CmpData(CmpL).Amount <> 0 AndAlso
                AddupType.CmpData(CmpL).IsNonMonetary Then

                ' Retreive account
                AccountNo = pTx.LoadAccountName(pTx.Identifier, ExCategory.Ipo, ExFamily.fri, CmpL)
                If IsNothing(AccountNo) OrElse AccountNo.Length = 0 Then
                  pTx.RecordMissingAccount(ExCategory.Ipo, ExFamily.fri, CmpL)
                End If

                ' Add detail
                sr.Write(Chr(34) & AccountNo & Chr(34) & ",")
                sr.Write(Chr(34) & strDate & Chr(34) & ",")
                sr.Write(Chr(34) & Chr(34) & ",")
                sr.Write(Chr(34) & Format(AddupType.CmpData(CmpL).Amount, "0.00") & Chr(34) & ",")
                sr.WriteLine(Chr(34) & cGen.CsvText(ComparisonRecord.GetTitle(CmpL)) & Chr(34))

              End If
            Next

            ' Increment count
            esh.PaCount = esh.PaCount + 1

          Next

        End If

      End If

      ' All sections are done, so the file is closed before the result is decided; the Finally
      ' block closes it again on every path.
      sr.Close()

      ' Set the result
      If esh.PyCount = 0 And esh.PmtTaxCount = 0 And esh.PmtDedCount = 0 And esh.PaCount = 0 Then
        ' Fail means no section counted anything, for example all settings off or no dates in
        ' range; the file has still been created, with no rows.
        esh.Result = ExResult.Fail
        esh.Reason = "There was nothing found to export."
      Else
        esh.Result = ExResult.Pass
        esh.Reason = ""
      End If

      ' If there are any missing accounts, note it in the log
      If pTx.MissingAccountAL.Count > 0 Then
        ' This replaces the Pass result whenever any account was missing; the items themselves
        ' reach the log through esh.MissingAL, which is set in Finally.
        esh.Result = ExResult.PassMising
        esh.Reason = "However, the account number for the following items was missing:"
      End If

    Catch ex As IOException
      ' Errors from opening or writing the export file.
      esh.Result = ExResult.Fatal
      esh.Reason = ex.Message

    Catch ex As Exception
      ' Any other error, such as a failed query, is handled the same way and also ends the run as
      ' Fatal.
      esh.Result = ExResult.Fatal
      esh.Reason = ex.Message

    Finally
      ' This runs on both success and failure, so the log gets whatever missing accounts were
      ' recorded before the run ended.
      esh.MissingAL = pTx.MissingAccountAL
      Cursor.Current = Cursors.Default
      ' sr is still Nothing if the StreamWriter constructor failed, so this test avoids calling
      ' Close on a writer that was never created.
      If sr IsNot Nothing Then sr.Close()
    End Try

  End Sub

  ''' <summary>
  ''' Builds the export log from esh and exports it; it shows only the outcome of the most recent
  ''' ExportSummary call.
  ''' </summary>
  Public Shared Sub ShowReport()

    Dim frm As New ExportLogReport(esh)
    frm.Export()

  End Sub


End Class
End Namespace
