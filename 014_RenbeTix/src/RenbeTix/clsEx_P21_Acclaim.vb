' Writes a fixed-width ledger text file of 66-character lines from reviewed payroll checks, tax
' deposits, deduction payments and 1099 payments dated within a range, and flags each written
' record so later runs skip it. ExportRange reads the profile's settings and builds a table of
' per-jurisdiction two-character codes and running totals. It then walks each enabled section in
' turn, spreading employer costs, deductions and taxes across jurisdictions by each one's share of
' the record's income. Every line uses the same column layout, and FormatAmount produces its
' signed amount. Counts, the result and missing account names go into the shared LogInfo, which
' ShowReport displays, so ShowReport belongs after an ExportRange call.
Option Explicit On 

Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class clsEx_P21_Acclaim


  ''' <summary>
  ''' One jurisdiction's slot in the per-record working table, indexed by jurisdiction Id; the three
  ''' amounts are reset before each check or 1099 record, while the code lasts for the whole run.
  ''' </summary>
  Private Class BranchSlot
    ''' <summary>
    ''' Two-character code written in columns 6-7 of every line for this slot and, with "Include
    ''' Branch" on, put in front of the account name.
    ''' </summary>
    Public AccountPrefix As String
    ''' <summary>
    ''' Debit total for this slot: nonzero incomes or components, plus the employer deduction shares
    ''' for payroll. Net pay is this less NonMonetaryAmount.
    ''' </summary>
    Public GrossAmount As Decimal
    ''' <summary>
    ''' Credits made for this slot before net pay: non-monetary incomes, plus every deduction share
    ''' for payroll or every tax share for 1099 records.
    ''' </summary>
    Public NonMonetaryAmount As Decimal
    ''' <summary>
    ''' This slot's fraction of the record's income total, e.g. 400 of 1000 gives 0.4. It is zero
    ''' when the total is not positive, and a zero share stops any deduction or tax from being
    ''' spread to the slot.
    ''' </summary>
    Public Share As Decimal
    Public Sub New()
    End Sub
  End Class


  ''' <summary>
  ''' Result of the latest ExportRange run, kept shared so ShowReport can show it later; it is
  ''' replaced at the start of each run and is Nothing before the first.
  ''' </summary>
  Private Shared LogInfo As Reports.ExportLogReport.ExLogType

  ''' <summary>
  ''' Runs every section whose setting is on, always in the order payroll, tax deposits, deduction
  ''' payments, 1099 payments, into the single file named by "Export File". Any exception ends the
  ''' whole run and is reported in LogInfo as a file error instead of being rethrown; records
  ''' handled before it have already been written and flagged.
  ''' </summary>
  Friend Shared Sub ExportRange(oProfile As Reports.ExportProfile, ByVal dDateStart As Date, ByVal dDateEnd As Date)

    Dim osw As StreamWriter = Nothing
    Dim ocm As OleDbCommand
    Dim oda As OleDbDataAdapter
    Dim odt As DataTable
    Dim odr As OleDbDataReader
    Dim iIdEx As Integer
    Dim oeh As Reports.PayCheck
    Dim oee As Reports.DpoRecord
    Dim iCountEm As Integer
    Dim ojb As Reports.PayJob
    Dim odjcmp As Reports.PayJobComponent
    Dim odetemp As Reports.TaxLine2
    Dim odjob As Reports.PayrollJob
    Dim odiinc As Reports.PayrollIncome = Nothing
    Dim odjinc As Reports.PayrollJobIncrement = Nothing
    Dim odded As Reports.Deduction2
    Dim odrc As Reports.PayrollItem
    Dim oreturn As Reports.PayRecord
    Dim sline As String
    Dim sline2 As String
    Dim ds As StringBuilder
    Dim odp As Reports.TaxDeposit
    Dim odline As Reports.PaymentLine
    Dim inewrow As DataRow
    Dim bIncludeAllItems As Boolean
    Dim bDebitsNegative As Boolean
    Dim bIncludeBranch As Boolean
    ' Indexed by the jurisdiction Id read from the lookup query; the per-record loops start at 1,
    ' so element 0 is never read by them.
    Dim f(0) As BranchSlot

    ' Running total of the record's nonzero income amounts, used as the denominator for each
    ' slot's Share.
    Dim inDebitTotal As Decimal
    ' Scratch value holding either a rounded share of a deduction or tax, or a slot's net amount.
    Dim inwk As Decimal

    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
    ' A new log object for each run, so counts and results never carry over from an earlier
    ' export.
    LogInfo = New Reports.ExportLogReport.ExLogType
    With LogInfo
      .ExportName = "Export to: " & oProfile.Title
      .DateStart = dDateStart
      .DateEnd = dDateEnd
      .IdCkAct = 0

      ' py
      .IsPyActive = False
      .PyCount = 0
      .PyReversed = 0
      .PySkipped = 0

      ' pmttax
      .IsPmtTaxActive = False
      .PmtTaxCount = 0
      .PmtTaxReversed = 0
      .PmtTaxSkipped = 0

      ' pmtded
      .IsPmtDedActive = False
      .PmtDedCount = 0
      .PmtDedReversed = 0
      .PmtDedSkipped = 0

      ' pa
      .IsPaActive = False
      .PaCount = 0
      .PaReversed = 0
      .PaSkipped = 0

    End With
    ' Cleared so the missing-account list, which Finally hands to the log, holds only items found
    ' in this run.
    oProfile.MissingAccountAL.Clear()
    ' end log init

    ocm = New OleDbCommand
    ocm.Connection = Reports.AppState.Company.Connection
    ' Stored settings are converted to Boolean implicitly, so the "0" defaults leave these off.
    ' "Include All Items" ignores the exported flag, "Debits Negative" flips every sign in
    ' FormatAmount, and "Include Branch" puts the slot code in front of account names.
    bIncludeAllItems = oProfile.ReadSetting("Include All Items", "0")
    bDebitsNegative = oProfile.ReadSetting("Debits Negative", "0")
    bIncludeBranch = oProfile.ReadSetting("Include Branch", "0")

    Try
      ' An empty or invalid path makes the constructor throw, and the generic Catch turns that
      ' into a FileError result before any data is read.
      osw = New StreamWriter(oProfile.ReadSetting("Export File", ""))

      ' get jurisdiction lookup table
      ocm.CommandText = "SELECT Id, Abbreviation FROM aJ1 ORDER BY Id"
      ' Ids arrive in ascending order, so the array is grown to fit each new Id as it is read.
      odr = ocm.ExecuteReader
      While odr.Read
        iCountEm = odr.Item("Id")
        ' A slot is created only when the Id exceeds the current upper bound; a repeated Id reuses
        ' its slot and takes the later abbreviation.
        If iCountEm > f.GetUpperBound(0) Then
          ReDim Preserve f(iCountEm)
          f(iCountEm) = New BranchSlot
        End If
        ' Left-padding with "0" and then keeping the last two characters always yields exactly two
        ' characters, e.g. "7" becomes "07" and "ABC" becomes "BC".
        sline = CStr(odr.Item("Abbreviation")).PadLeft(2, "0")
        f(iCountEm).AccountPrefix = sline.Substring(sline.Length - 2)
      End While
      odr.Close()

      sline = oProfile.ReadSetting("Branch Number", "1").PadLeft(2, "0")
      ' Replaces slot 1's code with the "Branch Number" setting, whose default "1" gives "01". A
      ' jurisdiction with Id 1 must have been read above, because slot 1 takes every record not
      ' paid by job and every tax or deduction payment.
      f(1).AccountPrefix = sline.Substring(sline.Length - 2)

      ' Payroll defaults to on ("1"), while the other three sections default to off.
      If oProfile.ReadSetting("Include Payroll", "1") Then
        LogInfo.IsPyActive = True

        ' Selects only Reviewed checks whose pay date lies in the range, with BETWEEN including
        ' both end dates; ordering by pay date and then employee list position fixes the order of
        ' lines in the file.
        ocm.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " &
                          "WHERE PayDate BETWEEN ? AND ? AND aPy.Status = " & PayrollStatus.Reviewed & " " &
                          "ORDER BY aPy.PayDate, aEm.ListPosition"
        ' OleDb parameters are positional, so the two ? markers take the start and end dates in
        ' the order they are added; Clear drops parameters left on this shared command by the
        ' earlier query.
        ocm.Parameters.Clear()
        ocm.Parameters.Add("@DateStart", OleDbType.Date).Value = dDateStart
        ocm.Parameters.Add("@DateEnd", OleDbType.Date).Value = dDateEnd
        oda = New OleDbDataAdapter
        oda.SelectCommand = ocm
        odt = New DataTable
        ' Only the Ids are read here; each record is loaded in full inside the loop.
        oda.Fill(odt)

        Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", odt.Rows.Count)
        iCountEm = 0
        For Each inewrow In odt.Rows
          iCountEm += 1
          Reports.AppState.MainForm.ProgressUpdate(iCountEm, "")

          ' get employee info
          ' open pycheck
          oeh = New Reports.PayCheck(CInt(inewrow.Item("Id")), False)

          ' Date column text: a space and then MM/dd/yyyy, 11 characters that go in at column 55
          ' and end exactly at column 66.
          sline2 = " " & Format(oeh.PayDate, "MM/dd/yyyy")

          ' A record already flagged as exported is skipped and counted, unless "Include All
          ' Items" is on. Once a record's lines are written it is flagged right away, not after
          ' the whole file succeeds, and this happens even when an already flagged record was
          ' exported again.
          If bIncludeAllItems Or Not (cGen.BitCheck(oeh.Switches, PySwitches.DoNotExport)) Then
            LogInfo.PyCount += 1

            ' aggregate data
            For iIdEx = 1 To f.GetUpperBound(0)
              ' Slots are zeroed for every check because the amounts and shares describe one check
              ' at a time.
              f(iIdEx).NonMonetaryAmount = 0
              f(iIdEx).GrossAmount = 0
              f(iIdEx).Share = 0
            Next
            inDebitTotal = 0

            ' A check paid by job spreads its income across the slots named by each job's
            ' Dimension1Id, so that Id must be a valid index into the table; any other check puts
            ' everything in slot 1.
            If oeh.PayByJob Then
              oeh.LoadJobs(False)
              For Each odjob In oeh.JobEntries
                For Each odjinc In odjob.JbIncAL
                  ' Each nonzero increment becomes a debit of its positive amount to the income
                  ' account and is added to both its slot's gross and the check's total.
                  If odjinc.Amount <> 0 Then
                    f(odjob.Dimension1Id).GrossAmount += odjinc.Amount
                    inDebitTotal += odjinc.Amount
                    ' A missing or empty account name is recorded for the log, and the line is
                    ' still written with a blank account field.
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyInc, odjinc.IdCoInc)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyInc, odjinc.IdCoInc)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(odjob.Dimension1Id).AccountPrefix & sline
                    End If
                    ' Pads the account field to 22 characters. PadRight never shortens text, so
                    ' the later columns line up only while the prefixed name is at most 22
                    ' characters; setting Length to 66 below cuts off anything pushed past the
                    ' end.
                    sline = sline.PadRight(22, " ")
                    ' Line layout: "12 00 " in columns 0-5, the slot code in 6-7, " 00 00 00 " in
                    ' 8-17, the account in 18-39, the 15-character signed amount in 40-54 and the
                    ' date in 55-65. For example, code "07", account "5000" and amount 1234.5 give
                    ' "12 00 07 00 00 00 5000" padded to column 40, followed by " 00000001234.50"
                    ' and the date.
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(odjob.Dimension1Id).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(odjinc.Amount, bDebitsNegative))
                    ds.Insert(55, sline2)
                    ' Fixes the line at 66 characters, whatever the inserted parts add up to.
                    ds.Length = 66
                    osw.WriteLine(ds)
                  End If

                  ' Non-monetary income is also credited back as a negated amount and added to
                  ' NonMonetaryAmount, so it does not raise net pay. Because this test sits
                  ' outside the nonzero check, a zero non-monetary increment still writes a line
                  ' of zero here, which the non-job branch does not do.
                  If odjinc.NonMonetary Then
                    f(odjob.Dimension1Id).NonMonetaryAmount += odjinc.Amount
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyNonMon, odjinc.IdCoInc)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyNonMon, odjinc.IdCoInc)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(odjob.Dimension1Id).AccountPrefix & sline
                    End If
                    sline = sline.PadRight(22, " ")
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(odjob.Dimension1Id).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(Decimal.Negate(odjinc.Amount), bDebitsNegative))
                    ds.Insert(55, sline2)
                    ds.Length = 66
                    osw.WriteLine(ds)
                  End If
                Next
              Next

            Else
              ' get inc records
              For Each odiinc In oeh.IncAL

                ' When a check is not paid by job, each income goes to slot 1 and uses slot 1's
                ' code.
                If odiinc.Amount <> 0 Then
                  f(1).GrossAmount += odiinc.Amount
                  inDebitTotal += odiinc.Amount
                  sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyInc, odiinc.IdCoInc)
                  If IsNothing(sline) OrElse sline.Length = 0 Then
                    oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyInc, odiinc.IdCoInc)
                    sline = ""
                  End If
                  If bIncludeBranch Then
                    sline = f(1).AccountPrefix & sline
                  End If
                  sline = sline.PadRight(22, " ")
                  ds = New StringBuilder
                  ds.Insert(0, "12 00 ")
                  ds.Insert(6, f(1).AccountPrefix)
                  ds.Insert(8, " 00 00 00 ")
                  ds.Insert(18, sline)
                  ds.Insert(40, FormatAmount(odiinc.Amount, bDebitsNegative))
                  ds.Insert(55, sline2)
                  ds.Length = 66
                  osw.WriteLine(ds)

                  ' Here the non-monetary test is nested inside the nonzero check, so a zero
                  ' income writes nothing.
                  If odiinc.NonMonetary Then
                    f(1).NonMonetaryAmount += odiinc.Amount
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyNonMon, odiinc.IdCoInc)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyNonMon, odiinc.IdCoInc)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(1).AccountPrefix & sline
                    End If
                    sline = sline.PadRight(22, " ")
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(1).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(Decimal.Negate(odiinc.Amount), bDebitsNegative))
                    ds.Insert(55, sline2)
                    ds.Length = 66
                    osw.WriteLine(ds)

                  End If
                End If

              Next
            End If

            ' get percentages
            For iIdEx = 1 To f.GetUpperBound(0)
              ' Shares are worked out after all income is added and before employer deductions
              ' raise GrossAmount, so those deductions do not change the split. When the total is
              ' not positive, every share is 0 and the deduction loops below write nothing for
              ' this check.
              If inDebitTotal > 0 Then
                f(iIdEx).Share = f(iIdEx).GrossAmount / inDebitTotal
              Else
                f(iIdEx).Share = 0
              End If
            Next

            ' get dedpay
            For Each odded In oeh.DeductionItems
              ' Each employer-paid deduction is debited to an expense account per slot. For
              ' example, shares of 0.6 and 0.4 with an employer deduction of 55.55 give 33.33 and
              ' 22.22, and each part is added to its slot's gross so that net pay absorbs it.
              If odded.Payer = DedPayer.Employer Then
                For iIdEx = 1 To f.GetUpperBound(0)
                  If f(iIdEx).Share > 0 And odded.Amount <> 0 Then
                    ' Rounding is done per slot, so the slot parts can differ from the deduction
                    ' by a cent. The same rounded value is both added to the slot total and
                    ' written, so each slot still balances.
                    inwk = cGen.Round(odded.Amount * f(iIdEx).Share, cEnum.Round.Standard)
                    f(iIdEx).GrossAmount += inwk
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyDedExp, odded.IdCoDed)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyDedExp, odded.IdCoDed)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(iIdEx).AccountPrefix & sline
                    End If
                    sline = sline.PadRight(22, " ")
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(iIdEx).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(inwk, bDebitsNegative))
                    ds.Insert(55, sline2)
                    ds.Length = 66
                    osw.WriteLine(ds)
                  End If
                Next
              End If
            Next

            ' get dedimp
            For Each odded In oeh.DeductionItems
              For iIdEx = 1 To f.GetUpperBound(0)
                ' Every deduction, whether employer or employee paid, is credited per slot and
                ' added to NonMonetaryAmount. An employer deduction therefore gets both the
                ' expense debit above and this credit.
                If f(iIdEx).Share > 0 And odded.Amount <> 0 Then
                  inwk = cGen.Round(odded.Amount * f(iIdEx).Share, cEnum.Round.Standard)
                  f(iIdEx).NonMonetaryAmount += inwk

                  sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyDedImp, odded.IdCoDed)
                  If IsNothing(sline) OrElse sline.Length = 0 Then
                    oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyDedImp, odded.IdCoDed)
                    sline = ""
                  End If
                  If bIncludeBranch Then
                    sline = f(iIdEx).AccountPrefix & sline
                  End If
                  sline = sline.PadRight(22, " ")
                  ds = New StringBuilder
                  ds.Insert(0, "12 00 ")
                  ds.Insert(6, f(iIdEx).AccountPrefix)
                  ds.Insert(8, " 00 00 00 ")
                  ds.Insert(18, sline)
                  ds.Insert(40, FormatAmount(Decimal.Negate(inwk), bDebitsNegative))
                  ds.Insert(55, sline2)
                  ds.Length = 66
                  osw.WriteLine(ds)
                End If
              Next
            Next

            ' get netpay
            For iIdEx = 1 To f.GetUpperBound(0)
              ' Net pay per slot is credited to the net account for item 1. Gross (incomes plus
              ' employer deductions) less NonMonetaryAmount (non-monetary incomes plus all
              ' deductions) makes each slot's credits equal its debits: gross 1000 with
              ' non-monetary 250 gives a net credit of 750. A slot with zero net writes nothing.
              inwk = f(iIdEx).GrossAmount - f(iIdEx).NonMonetaryAmount

              If inwk <> 0 Then
                sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PyHdr, ExFamily.PyNet, 1)
                If IsNothing(sline) OrElse sline.Length = 0 Then
                  oProfile.RecordMissingAccount(ExCategory.PyHdr, ExFamily.PyNet, 1)
                  sline = ""
                End If
                If bIncludeBranch Then
                  sline = f(iIdEx).AccountPrefix & sline
                End If
                sline = sline.PadRight(22, " ")
                ds = New StringBuilder
                ds.Insert(0, "12 00 ")
                ds.Insert(6, f(iIdEx).AccountPrefix)
                ds.Insert(8, " 00 00 00 ")
                ds.Insert(18, sline)
                ds.Insert(40, FormatAmount(Decimal.Negate(inwk), bDebitsNegative))
                ds.Insert(55, sline2)
                ds.Length = 66
                osw.WriteLine(ds)

              End If

            Next

            ' and flag it as exported
            oeh.SetSwitch(PySwitches.DoNotExport, True)


          Else
            ' Skipped records are counted for the log.
            LogInfo.PySkipped += 1
          End If

        Next
      End If
      ' Runs whether or not the payroll section was enabled.
      Reports.AppState.MainForm.ProgressEnd()
      ' end of pychecks

      If oProfile.ReadSetting("Include Tax Deposits", "0") Then
        LogInfo.IsPmtTaxActive = True

        ' Selects Reviewed payments whose deposit record is a tax payment and whose payment date
        ' is in the range; with no ORDER BY, the database decides the order of these lines.
        ocm.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
                          "WHERE DateOfPayment BETWEEN ? AND ? AND " &
                          "aCoDpo.TaxDed = " & DedTaxPayment.PaymentOfTax & " AND " &
                          "aPmt.Status = " & PmtTaxDedStatus.Reviewed
        ocm.Parameters.Clear()
        ocm.Parameters.Add("@DateStart", OleDbType.Date).Value = dDateStart
        ocm.Parameters.Add("@DateEnd", OleDbType.Date).Value = dDateEnd
        oda = New OleDbDataAdapter
        oda.SelectCommand = ocm
        odt = New DataTable
        oda.Fill(odt)

        Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", odt.Rows.Count)
        iCountEm = 0
        For Each inewrow In odt.Rows
          iCountEm += 1
          Reports.AppState.MainForm.ProgressUpdate(iCountEm, "")

          ' Tax and deduction payments are never split by jurisdiction; every line uses slot 1's
          ' code.
          odp = New Reports.TaxDeposit(CInt(inewrow.Item("Id")), True)

          sline2 = " " & Format(odp.DateOfPayment, "MM/dd/yyyy")
          ' Uses the same already-exported test as payroll, applying the payroll switch value to
          ' the deposit's own switches.
          If bIncludeAllItems Or Not (cGen.BitCheck(odp.Switches, PySwitches.DoNotExport)) Then
            LogInfo.PmtTaxCount += 1
            oee = New Reports.DpoRecord(odp.IdCoDpo)

            ' do regular lines
            For Each odline In odp.LineAL
              ' Every nonzero line is debited, refund lines included. Unlike payroll, account
              ' names here are looked up under the profile's own identifier.
              If odline.Amount <> 0 Then
                sline = oProfile.LoadAccountName(oProfile.Identifier, ExCategory.PmtTaxDed, ExFamily.PmtTaxDedPmt, odline.IdCoDpoLine)
                If IsNothing(sline) OrElse sline.Length = 0 Then
                  oProfile.RecordMissingAccount(ExCategory.PmtTaxDed, ExFamily.PmtTaxDedPmt, odline.IdCoDpoLine)
                  sline = ""
                End If
                If bIncludeBranch Then
                  sline = f(1).AccountPrefix & sline
                End If
                sline = sline.PadRight(22, " ")
                ds = New StringBuilder
                ds.Insert(0, "12 00 ")
                ds.Insert(6, f(1).AccountPrefix)
                ds.Insert(8, " 00 00 00 ")
                ds.Insert(18, sline)
                ds.Insert(40, FormatAmount(odline.Amount, bDebitsNegative))
                ds.Insert(55, sline2)
                ds.Length = 66
                osw.WriteLine(ds)

              End If
            Next

            ' create total
            sline = oProfile.LoadAccountName(oProfile.Identifier, ExCategory.PmtTaxDed, ExFamily.PmtTaxDedByBank, odp.IdCoDpo)
            If IsNothing(sline) OrElse sline.Length = 0 Then
              oProfile.RecordMissingAccount(ExCategory.PmtTaxDed, ExFamily.PmtTaxDedByBank, odp.IdCoDpo)
              sline = ""
            End If
            If bIncludeBranch Then
              sline = f(1).AccountPrefix & sline
            End If
            sline = sline.PadRight(22, " ")
            ds = New StringBuilder
            ds.Insert(0, "12 00 ")
            ds.Insert(6, f(1).AccountPrefix)
            ds.Insert(8, " 00 00 00 ")
            ds.Insert(18, sline)
            ' The bank credit for the whole payment is written even when PaymentAmount is zero.
            ds.Insert(40, FormatAmount(Decimal.Negate(odp.PaymentAmount), bDebitsNegative))
            ds.Insert(55, sline2)
            ds.Length = 66
            osw.WriteLine(ds)

            ' Refund lines, already debited in the first loop, are credited back here to a refund
            ' account, so each one appears once on each side.
            For Each odline In odp.LineAL
              If odline.Amount <> 0 And odline.IsRefund Then
                sline = oProfile.LoadAccountName(oProfile.Identifier, ExCategory.PmtTaxDed, ExFamily.PmtTaxDedRef, odline.IdCoDpoLine)
                If IsNothing(sline) OrElse sline.Length = 0 Then
                  oProfile.RecordMissingAccount(ExCategory.PmtTaxDed, ExFamily.PmtTaxDedRef, odline.IdCoDpoLine)
                  sline = ""
                End If
                If bIncludeBranch Then
                  sline = f(1).AccountPrefix & sline
                End If
                sline = sline.PadRight(22, " ")
                ds = New StringBuilder
                ds.Insert(0, "12 00 ")
                ds.Insert(6, f(1).AccountPrefix)
                ds.Insert(8, " 00 00 00 ")
                ds.Insert(18, sline)
                ds.Insert(40, FormatAmount(Decimal.Negate(odline.Amount), bDebitsNegative))
                ds.Insert(55, sline2)
                ds.Length = 66
                osw.WriteLine(ds)

              End If
            Next

            ' and flag it as exported
            odp.SetSwitch(PySwitches.DoNotExport, True)

          Else
            LogInfo.PmtTaxSkipped += 1
          End If

        Next
      End If
      Reports.AppState.MainForm.ProgressEnd()

      If oProfile.ReadSetting("Include Deduction Payments", "0") Then
        LogInfo.IsPmtDedActive = True

        ' Works the same way as the tax deposit section, but selects deduction payments and looks
        ' up every account name in the deduction category.
        ocm.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
                          "WHERE DateOfPayment BETWEEN ? AND ? AND " &
                          "aCoDpo.TaxDed = " & DedTaxPayment.PaymentOfDed & " AND " &
                          "aPmt.Status = " & PmtTaxDedStatus.Reviewed
        ocm.Parameters.Clear()
        ocm.Parameters.Add("@DateStart", OleDbType.Date).Value = dDateStart
        ocm.Parameters.Add("@DateEnd", OleDbType.Date).Value = dDateEnd
        oda = New OleDbDataAdapter
        oda.SelectCommand = ocm
        odt = New DataTable
        oda.Fill(odt)

        Reports.AppState.MainForm.ProgressStart("Exporting Deduction Payment Data:", odt.Rows.Count)
        iCountEm = 0
        For Each inewrow In odt.Rows
          iCountEm += 1
          Reports.AppState.MainForm.ProgressUpdate(iCountEm, "")

          odp = New Reports.TaxDeposit(CInt(inewrow.Item("Id")), True)

          sline2 = " " & Format(odp.DateOfPayment, "MM/dd/yyyy")
          If bIncludeAllItems Or Not (cGen.BitCheck(odp.Switches, PySwitches.DoNotExport)) Then
            LogInfo.PmtDedCount += 1
            oee = New Reports.DpoRecord(odp.IdCoDpo)

            ' do regular lines
            For Each odline In odp.LineAL
              If odline.Amount <> 0 Then
                sline = oProfile.LoadAccountName(oProfile.Identifier, ExCategory.PmtDedDed, ExFamily.PmtTaxDedPmt, odline.IdCoDpoLine)
                If IsNothing(sline) OrElse sline.Length = 0 Then
                  oProfile.RecordMissingAccount(ExCategory.PmtDedDed, ExFamily.PmtTaxDedPmt, odline.IdCoDpoLine)
                  sline = ""
                End If
                If bIncludeBranch Then
                  sline = f(1).AccountPrefix & sline
                End If
                sline = sline.PadRight(22, " ")
                ds = New StringBuilder
                ds.Insert(0, "12 00 ")
                ds.Insert(6, f(1).AccountPrefix)
                ds.Insert(8, " 00 00 00 ")
                ds.Insert(18, sline)
                ds.Insert(40, FormatAmount(odline.Amount, bDebitsNegative))
                ds.Insert(55, sline2)
                ds.Length = 66
                osw.WriteLine(ds)

              End If
            Next

            ' create total
            sline = oProfile.LoadAccountName(oProfile.Identifier, ExCategory.PmtDedDed, ExFamily.PmtTaxDedByBank, odp.IdCoDpo)
            If IsNothing(sline) OrElse sline.Length = 0 Then
              oProfile.RecordMissingAccount(ExCategory.PmtDedDed, ExFamily.PmtTaxDedByBank, odp.IdCoDpo)
              sline = ""
            End If
            If bIncludeBranch Then
              sline = f(1).AccountPrefix & sline
            End If
            sline = sline.PadRight(22, " ")
            ds = New StringBuilder
            ds.Insert(0, "12 00 ")
            ds.Insert(6, f(1).AccountPrefix)
            ds.Insert(8, " 00 00 00 ")
            ds.Insert(18, sline)
            ds.Insert(40, FormatAmount(Decimal.Negate(odp.PaymentAmount), bDebitsNegative))
            ds.Insert(55, sline2)
            ds.Length = 66
            osw.WriteLine(ds)

            For Each odline In odp.LineAL
              If odline.Amount <> 0 And odline.IsRefund Then
                sline = oProfile.LoadAccountName(oProfile.Identifier, ExCategory.PmtDedDed, ExFamily.PmtTaxDedRef, odline.IdCoDpoLine)
                If IsNothing(sline) OrElse sline.Length = 0 Then
                  oProfile.RecordMissingAccount(ExCategory.PmtDedDed, ExFamily.PmtTaxDedRef, odline.IdCoDpoLine)
                  sline = ""
                End If
                If bIncludeBranch Then
                  sline = f(1).AccountPrefix & sline
                End If
                sline = sline.PadRight(22, " ")
                ds = New StringBuilder
                ds.Insert(0, "12 00 ")
                ds.Insert(6, f(1).AccountPrefix)
                ds.Insert(8, " 00 00 00 ")
                ds.Insert(18, sline)
                ds.Insert(40, FormatAmount(Decimal.Negate(odline.Amount), bDebitsNegative))
                ds.Insert(55, sline2)
                ds.Length = 66
                osw.WriteLine(ds)

              End If
            Next

            ' and flag it as exported
            odp.SetSwitch(PySwitches.DoNotExport, True)

          Else
            LogInfo.PmtDedSkipped += 1
          End If

        Next
      End If
      Reports.AppState.MainForm.ProgressEnd()

      If oProfile.ReadSetting("Include Form 1099", "0") Then
        LogInfo.IsPaActive = True

        ' Selects Reviewed 1099 records whose pay date is in the range, ordered by pay date and
        ' then aRc.ListPosition.
        ocm.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " &
                          "WHERE PayDate BETWEEN ? AND ? AND aPa.Status = " & PayrollStatus.Reviewed & " " &
                          "ORDER BY aPa.PayDate, aRc.ListPosition"
        ocm.Parameters.Clear()
        ocm.Parameters.Add("@DateStart", OleDbType.Date).Value = dDateStart
        ocm.Parameters.Add("@DateEnd", OleDbType.Date).Value = dDateEnd
        oda = New OleDbDataAdapter
        oda.SelectCommand = ocm
        odt = New DataTable
        oda.Fill(odt)

        Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", odt.Rows.Count)
        iCountEm = 0
        For Each inewrow In odt.Rows
          iCountEm += 1
          Reports.AppState.MainForm.ProgressUpdate(iCountEm, "")

          oreturn = New Reports.PayRecord(CInt(inewrow.Item("Id")), False)

          sline2 = " " & Format(oreturn.PayDate, "MM/dd/yyyy")
          If bIncludeAllItems Or Not (cGen.BitCheck(oreturn.Switches, PySwitches.DoNotExport)) Then
            LogInfo.PaCount += 1

            ' aggregate data
            For iIdEx = 1 To f.GetUpperBound(0)
              f(iIdEx).NonMonetaryAmount = 0
              f(iIdEx).GrossAmount = 0
              f(iIdEx).Share = 0
            Next
            inDebitTotal = 0

            ' Splits the same way as payroll: records paid by job spread components by each job's
            ' IdJ1, and all others use slot 1.
            If oreturn.PayByJob Then
              ' get jobhist
              oreturn.LoadJobs(False)

              ' get inc records
              For Each ojb In oreturn.Jobs
                For Each odjcmp In ojb.JbCmpAL
                  If odjcmp.Amount <> 0 Then
                    f(ojb.IdJ1).GrossAmount += odjcmp.Amount
                    inDebitTotal += odjcmp.Amount
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PaHdr, ExFamily.PaCmp, odjcmp.IdCoCmp)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PaHdr, ExFamily.PaCmp, odjcmp.IdCoCmp)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(ojb.IdJ1).AccountPrefix & sline
                    End If
                    sline = sline.PadRight(22, " ")
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(ojb.IdJ1).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(odjcmp.Amount, bDebitsNegative))
                    ds.Insert(55, sline2)
                    ds.Length = 66
                    osw.WriteLine(ds)

                  End If

                  ' As in the payroll by-job branch, the non-monetary test sits outside the
                  ' nonzero check.
                  If odjcmp.NonMonetary Then
                    f(ojb.IdJ1).NonMonetaryAmount += odjcmp.Amount
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PaHdr, ExFamily.PyNonMon, odjcmp.IdCoCmp)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PaHdr, ExFamily.PyNonMon, odjcmp.IdCoCmp)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(ojb.IdJ1).AccountPrefix & sline
                    End If
                    sline = sline.PadRight(22, " ")
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(ojb.IdJ1).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(Decimal.Negate(odjcmp.Amount), bDebitsNegative))
                    ds.Insert(55, sline2)
                    ds.Length = 66
                    osw.WriteLine(ds)

                  End If
                Next
              Next

            Else
              ' get inc records
              For Each odrc In oreturn.Components
                If odrc.Amount <> 0 Then
                  f(1).GrossAmount += odrc.Amount
                  inDebitTotal += odrc.Amount
                  sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PaHdr, ExFamily.PaCmp, odrc.IdCoCmp)
                  If IsNothing(sline) OrElse sline.Length = 0 Then
                    oProfile.RecordMissingAccount(ExCategory.PaHdr, ExFamily.PaCmp, odrc.IdCoCmp)
                    sline = ""
                  End If
                  If bIncludeBranch Then
                    sline = f(1).AccountPrefix & sline
                  End If
                  sline = sline.PadRight(22, " ")
                  ds = New StringBuilder
                  ds.Insert(0, "12 00 ")
                  ds.Insert(6, f(1).AccountPrefix)
                  ds.Insert(8, " 00 00 00 ")
                  ds.Insert(18, sline)
                  ds.Insert(40, FormatAmount(odrc.Amount, bDebitsNegative))
                  ds.Insert(55, sline2)
                  ds.Length = 66
                  osw.WriteLine(ds)

                  If odrc.NonMonetary Then
                    f(1).NonMonetaryAmount += odrc.Amount
                    sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PaHdr, ExFamily.PyNonMon, odrc.IdCoCmp)
                    If IsNothing(sline) OrElse sline.Length = 0 Then
                      oProfile.RecordMissingAccount(ExCategory.PaHdr, ExFamily.PyNonMon, odrc.IdCoCmp)
                      sline = ""
                    End If
                    If bIncludeBranch Then
                      sline = f(1).AccountPrefix & sline
                    End If
                    sline = sline.PadRight(22, " ")
                    ds = New StringBuilder
                    ds.Insert(0, "12 00 ")
                    ds.Insert(6, f(1).AccountPrefix)
                    ds.Insert(8, " 00 00 00 ")
                    ds.Insert(18, sline)
                    ds.Insert(40, FormatAmount(Decimal.Negate(odrc.Amount), bDebitsNegative))
                    ds.Insert(55, sline2)
                    ds.Length = 66
                    osw.WriteLine(ds)

                  End If

                End If
              Next
            End If

            ' get percentages
            For iIdEx = 1 To f.GetUpperBound(0)
              ' Only taxes are spread for 1099 records, and there is no employer-deduction debit,
              ' so GrossAmount stays equal to the component total.
              If inDebitTotal > 0 Then
                f(iIdEx).Share = f(iIdEx).GrossAmount / inDebitTotal
              Else
                f(iIdEx).Share = 0
              End If
            Next

            ' get taxes
            For Each odetemp In oreturn.Taxes

              For iIdEx = 1 To f.GetUpperBound(0)
                ' Each tax share is credited and added to NonMonetaryAmount, which lowers net pay.
                ' For example, a tax of 100 with shares of 0.75 and 0.25 writes credits of 75 and
                ' 25.
                If f(iIdEx).Share > 0 And odetemp.Amount <> 0 Then
                  inwk = cGen.Round(odetemp.Amount * f(iIdEx).Share, cEnum.Round.Standard)
                  f(iIdEx).NonMonetaryAmount += inwk
                  sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PaHdr, ExFamily.PaDep, odetemp.IdCoTax)
                  If IsNothing(sline) OrElse sline.Length = 0 Then
                    oProfile.RecordMissingAccount(ExCategory.PaHdr, ExFamily.PaDep, odetemp.IdCoTax)
                    sline = ""
                  End If
                  If bIncludeBranch Then
                    sline = f(iIdEx).AccountPrefix & sline
                  End If
                  sline = sline.PadRight(22, " ")
                  ds = New StringBuilder
                  ds.Insert(0, "12 00 ")
                  ds.Insert(6, f(iIdEx).AccountPrefix)
                  ds.Insert(8, " 00 00 00 ")
                  ds.Insert(18, sline)
                  ds.Insert(40, FormatAmount(Decimal.Negate(inwk), bDebitsNegative))
                  ds.Insert(55, sline2)
                  ds.Length = 66
                  osw.WriteLine(ds)

                End If
              Next

            Next

            ' get netpay
            For iIdEx = 1 To f.GetUpperBound(0)
              ' Net per slot is the gross components less non-monetary components and tax shares,
              ' credited to the same net account item as payroll but under the 1099 category.
              inwk = f(iIdEx).GrossAmount - f(iIdEx).NonMonetaryAmount

              If inwk <> 0 Then
                sline = oProfile.LoadAccountName(ExIdentifier.P21_Acclaim, ExCategory.PaHdr, ExFamily.PyNet, 1)
                If IsNothing(sline) OrElse sline.Length = 0 Then
                  oProfile.RecordMissingAccount(ExCategory.PaHdr, ExFamily.PyNet, 1)
                  sline = ""
                End If
                If bIncludeBranch Then
                  sline = f(iIdEx).AccountPrefix & sline
                End If
                sline = sline.PadRight(22, " ")
                ds = New StringBuilder
                ds.Insert(0, "12 00 ")
                ds.Insert(6, f(iIdEx).AccountPrefix)
                ds.Insert(8, " 00 00 00 ")
                ds.Insert(18, sline)
                ds.Insert(40, FormatAmount(Decimal.Negate(inwk), bDebitsNegative))
                ds.Insert(55, sline2)
                ds.Length = 66
                osw.WriteLine(ds)

              End If

            Next

            ' and flag it as exported
            oreturn.SetSwitch(PySwitches.DoNotExport, True)


          Else
            LogInfo.PaSkipped += 1
          End If

        Next
      End If
      Reports.AppState.MainForm.ProgressEnd()

      ' check to see if anything was exported
      If LogInfo.PyCount = 0 And LogInfo.PmtTaxCount = 0 And LogInfo.PmtDedCount = 0 And LogInfo.PaCount = 0 Then
        ' The result is None when no section exported a record, even if some records were skipped;
        ' otherwise it is Clean.
        LogInfo.Result = ExResult.None
        LogInfo.Reason = "There was nothing found to export."
      Else
        LogInfo.Result = ExResult.Clean
        LogInfo.Reason = ""
      End If

      ' check for missing accounts
      If oProfile.MissingAccountAL.Count > 0 Then
        ' Any missing account name turns the result into MissingAccount; the file has still been
        ' written, with blank account fields for those items.
        LogInfo.Result = ExResult.MissingAccount
        LogInfo.Reason = "However, the account number for the following items was missing:"
      End If

    Catch ex As IOException
      ' Both handlers record the message as a FileError and do not rethrow, so callers learn of
      ' the failure only through the log.
      LogInfo.Result = ExResult.FileError
      LogInfo.Reason = ex.Message

    Catch ex As Exception
      LogInfo.Result = ExResult.FileError
      LogInfo.Reason = ex.Message

    Finally
      ' osw is Nothing when the file could not be opened, so there is nothing to close.
      If osw IsNot Nothing Then
        osw.Close()
      End If
      ' The log receives the profile's missing-account list itself rather than a copy made here.
      LogInfo.MissingAL = oProfile.MissingAccountAL
      Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Try

  End Sub


  ''' <summary>
  ''' Builds the 15-character amount field: one sign character ("-" when negative, a space
  ''' otherwise) followed by the absolute value with 11 integer digits and 2 decimals. For example,
  ''' -1234.5 gives "-00000001234.50", and with bReverseSign a debit of 1234.5 gives the same text.
  ''' A value with more than 11 integer digits makes the field longer.
  ''' </summary>
  Private Shared Function FormatAmount(ByVal dAmount As Decimal, ByVal bReverseSign As Boolean) As String

    If bReverseSign Then
      dAmount = dAmount * -1
    End If
    Dim stemp As String
    Dim ssign As String
    If dAmount < 0 Then
      ssign = "-"
    Else
      ssign = " "
    End If
    stemp = ssign & Format(Math.Abs(dAmount), "00000000000.00")

    Return stemp

  End Function

  ''' <summary>
  ''' Opens the export log report for the result of the most recent ExportRange run; before any run,
  ''' LogInfo is Nothing.
  ''' </summary>
  Public Shared Sub ShowReport()
    Dim frm As New Reports.ExportLogReport(LogInfo)
    frm.Export()
  End Sub

End Class
End Namespace
