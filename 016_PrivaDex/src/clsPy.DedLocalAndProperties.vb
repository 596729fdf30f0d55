' Computes deductions and leave limits for one pay record, and exposes the record's fields and
' item lists as properties. Local deductions turn the per-period Pot into a yearly figure, apply a
' bracket table or a flat rate, and divide back down to one period. Company deductions read a rate
' from aCoDed and apply it to Pot. Wagebase trimming lowers Pot, which the deduction formulas
' read, while the cutoff caps Amount, which they write; both compare against matching records in
' mo_DedYTDAL. ApplyJobs rebuilds the pay incs in mo_IncAL from the job incs in mo_JbAL and
' accumulates job-rated deductions in mo_DedAL.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

Partial Friend Class clsPy

  'Properties hold the data in the object and are used to return data in the object to the GUI

  Private Shared Sub CalculateDedLocal(ByVal ao_PyDed As clsPyDed, ByVal ae_Frequency As cEnum.Frequency)

    ' Each table has 12 slots, indices 0 to 11, so CalculateBracket can read one slot past the
    ' highest bracket used. The result is written to ao_PyDed.Amount, not returned.
    Dim lc_AmountSL(11) As Decimal
    Dim lc_TaxSL(11) As Decimal

    Dim lc_Amount As Decimal
    Dim li_Periods As Integer

    ' A Calculation code with no Case leaves lc_Amount at its default of zero, so the deduction
    ' comes out as 0.
    Select Case ao_PyDed.Calculation
      Case 102

        ' Only MaritalStatus 0 and 1 fill the table. Any other value leaves every bracket and rate
        ' at zero, so the bracket tax is 0.
        Select Case ao_PyDed.MaritalStatus
          Case 0  'Single
            lc_AmountSL(0) = 0
            lc_TaxSL(0) = 0.019D

            lc_AmountSL(1) = 8000
            lc_TaxSL(1) = 0.0265D

            lc_AmountSL(2) = 8700
            lc_TaxSL(2) = 0.031D

            lc_AmountSL(3) = 15000
            lc_TaxSL(3) = 0.037D

            lc_AmountSL(4) = 25000
            lc_TaxSL(4) = 0.039D

            lc_AmountSL(5) = 60000
            lc_TaxSL(5) = 0.04D
          Case 1  'Married
            lc_AmountSL(0) = 0
            lc_TaxSL(0) = 0.019D

            lc_AmountSL(1) = 8000
            lc_TaxSL(1) = 0.0265D

            lc_AmountSL(2) = 8700
            lc_TaxSL(2) = 0.031D

            lc_AmountSL(3) = 15000
            lc_TaxSL(3) = 0.037D

            lc_AmountSL(4) = 25000
            lc_TaxSL(4) = 0.039D

            lc_AmountSL(5) = 60000
            lc_TaxSL(5) = 0.04D
        End Select
        ' The enum's integer value is used directly as the number of pay periods in a year.
        li_Periods = CType(ae_Frequency, Integer)
        If ae_Frequency = cEnum.Frequency.Daily Then
          li_Periods = 260
        End If
        ' Worked example: Pot 1000 over 26 periods, single, one ExemptionsA gives 26000 - 5000 -
        ' 1000 = 20000. The brackets give 152 + 18.55 + 195.30 + 185 = 550.85 a year, and 550.85 /
        ' 26 rounds to 21.19.
        lc_Amount = ao_PyDed.Pot * li_Periods
        If ao_PyDed.MaritalStatus = 0 Then
          lc_Amount = lc_Amount - 5000
        Else
          lc_Amount = lc_Amount - 5500
        End If
        lc_Amount = lc_Amount - (ao_PyDed.ExemptionsA * 1000)
        ' A bracket count of 5 makes index 5 (from 60000) the top rate, which applies to
        ' everything above it.
        lc_Amount = CalculateBracket(lc_Amount, 5, lc_AmountSL, lc_TaxSL)
        lc_Amount = lc_Amount / li_Periods

      Case 103
        Select Case ao_PyDed.MaritalStatus
          Case 0  'Single
            lc_AmountSL(0) = 0
            lc_TaxSL(0) = 0.04D

            lc_AmountSL(1) = 8000
            lc_TaxSL(1) = 0.045D

            lc_AmountSL(2) = 11000
            lc_TaxSL(2) = 0.0525D

            lc_AmountSL(3) = 13000
            lc_TaxSL(3) = 0.059D

            lc_AmountSL(4) = 20000
            lc_TaxSL(4) = 0.0685D

            lc_AmountSL(5) = 90000
            lc_TaxSL(5) = 0.0764D

            lc_AmountSL(6) = 100000
            lc_TaxSL(6) = 0.0814D

            lc_AmountSL(7) = 150000
            lc_TaxSL(7) = 0.0735D

          Case 1  'Married
            lc_AmountSL(0) = 0
            lc_TaxSL(0) = 0.04D

            lc_AmountSL(1) = 8000
            lc_TaxSL(1) = 0.045D

            lc_AmountSL(2) = 11000
            lc_TaxSL(2) = 0.0525D

            lc_AmountSL(3) = 13000
            lc_TaxSL(3) = 0.059D

            lc_AmountSL(4) = 20000
            lc_TaxSL(4) = 0.0685D

            lc_AmountSL(5) = 90000
            lc_TaxSL(5) = 0.0764D

            lc_AmountSL(6) = 100000
            lc_TaxSL(6) = 0.0814D

            lc_AmountSL(7) = 150000
            lc_TaxSL(7) = 0.0735D

        End Select
        li_Periods = CType(ae_Frequency, Integer)
        If ae_Frequency = cEnum.Frequency.Daily Then
          li_Periods = 260
        End If
        lc_Amount = ao_PyDed.Pot * li_Periods
        If ao_PyDed.MaritalStatus = 0 Then
          lc_Amount = lc_Amount - 6975
        Else
          lc_Amount = lc_Amount - 7475
        End If
        lc_Amount = lc_Amount - (ao_PyDed.ExemptionsA * 1000)
        ' Worked example: Pot 2000 over 26 periods, single, no exemptions gives 52000 - 6975 =
        ' 45025. The brackets give 320 + 135 + 105 + 413 + 1714.2125 = 2687.2125.
        lc_Amount = CalculateBracket(lc_Amount, 7, lc_AmountSL, lc_TaxSL)
        ' The bracket result is scaled to a tenth before the per-period division, so the example
        ' gives 268.72125 / 26, about 10.34.
        lc_Amount = (lc_Amount * 0.1)
        lc_Amount = lc_Amount / li_Periods

      Case 104
        li_Periods = CType(ae_Frequency, Integer)
        If ae_Frequency = cEnum.Frequency.Daily Then
          li_Periods = 260
        End If
        lc_Amount = ao_PyDed.Pot * li_Periods
        ' Select Case takes the first range that matches, so 3999.99 gives 0, exactly 10000 loses
        ' 3000, and exactly 20000 loses 2000. Amounts above 30000 or below zero match no Case and
        ' pass through unchanged. For example, 12000 becomes 10000.
        Select Case lc_Amount
          Case 0 To 3999.99D
            lc_Amount = 0
          Case 3999.99D To 10000
            lc_Amount = lc_Amount - 3000
          Case 10000 To 20000
            lc_Amount = lc_Amount - 2000
          Case 20000 To 30000
            lc_Amount = lc_Amount - 1000
        End Select
        ' The example's 10000 yields 50 a year at half a percent before dividing by the period
        ' count.
        lc_Amount = lc_Amount * 0.005D / li_Periods

      Case 101
        li_Periods = CType(ae_Frequency, Integer)
        If ae_Frequency = cEnum.Frequency.Daily Then
          li_Periods = 260
        End If

        lc_Amount = ao_PyDed.Pot * li_Periods
        ' Each ExemptionsA removes 650 from the yearly figure. Rate is a percentage, so Rate 2
        ' takes 2 percent of the remainder.
        lc_Amount = lc_Amount - (ao_PyDed.ExemptionsA * 650)
        lc_Amount = lc_Amount * ao_PyDed.Rate / 100
        lc_Amount = lc_Amount / li_Periods

      Case 105
        lc_Amount = 0
      ' As in the other cases, Daily is replaced by 260 as the period count.
      Case 100
        li_Periods = CType(ae_Frequency, Integer)
        If ae_Frequency = cEnum.Frequency.Daily Then
          li_Periods = 260
        End If
        lc_Amount = ao_PyDed.Pot * li_Periods
        ' Worked example: a yearly 30000 with 2 ExemptionsA and 1 ExemptionsB leaves 30000 - 2000
        ' - 1500 = 26500 before Rate is applied.
        lc_Amount = lc_Amount - (ao_PyDed.ExemptionsA * 1000)
        lc_Amount = lc_Amount - (ao_PyDed.ExemptionsB * 1500)
        lc_Amount = lc_Amount * ao_PyDed.Rate / 100
        lc_Amount = lc_Amount / li_Periods
    End Select

    ' Rounding happens after the per-period division, so the yearly tax is never rounded.
    If ao_PyDed.Round Then
      ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.Dollar)
    Else
      ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
    End If

    If ao_PyDed.Amount < 0 Then
      ao_PyDed.Amount = 0 'Some funky calculations can return less then zero.
    End If

  End Sub

  ''' <summary>
  ''' Walks the brackets in order, taxing each full band at its rate until the band holding
  ''' ac_Amount is reached. That last band is taxed only up to ac_Amount. Because And and Or
  ''' evaluate both sides, ac_Bracket(ai_BracketCount + 1) is always read, so both arrays need at
  ''' least ai_BracketCount + 2 slots.
  ''' </summary>
  Private Shared Function CalculateBracket(ac_Amount As Decimal, ai_BracketCount As Integer, ac_Bracket() As Decimal, ar_TaxRate() As Decimal) As Decimal
    'Tables are 0 = Index

    Dim li_Index As Integer
    Dim lc_Amount As Decimal

    lc_Amount = 0

    ' A negative taxable amount is treated as zero. Zero matches the first band from 0, so the
    ' result is 0.
    If ac_Amount < 0 Then ac_Amount = 0

    For li_Index = 0 To ai_BracketCount
      ' At the top index, the slot after it is zero, so the range test fails; the index check
      ' forces the open-ended top band to be used.
      If (ac_Amount >= ac_Bracket(li_Index) And ac_Amount < ac_Bracket(li_Index + 1)) Or li_Index = ai_BracketCount Then
        lc_Amount = lc_Amount + ((ac_Amount - ac_Bracket(li_Index)) * ar_TaxRate(li_Index))
        Exit For
      Else
        ' A full band: for example, 8000 to 8700 at 0.0265 adds 700 * 0.0265 = 18.55.
        lc_Amount = lc_Amount + ((ac_Bracket(li_Index + 1) - ac_Bracket(li_Index)) * ar_TaxRate(li_Index))
      End If
    Next li_Index

    Return lc_Amount

  End Function

  Private Sub CalculateWagebase(ByVal ao_PyDed As clsPyDed)
    'Removes amount over the wagebase

    Dim lc_YTDAmount As Decimal
    Dim lo_PyDedYTD As clsPyDedYTD

    ' A negative Wagebase means no limit, and Pot is left alone.
    If ao_PyDed.Wagebase < 0 Then Exit Sub

    If mo_DedYTDAL.Count > 0 Then
      For Each lo_PyDedYTD In mo_DedYTDAL
        ' Only the first YTD record with the same IdCoDed is used, because every path inside this
        ' test exits the sub.
        If lo_PyDedYTD.IdCoDed = ao_PyDed.IdCoDed Then
          lc_YTDAmount = lo_PyDedYTD.Pot
          If (lc_YTDAmount + ao_PyDed.Pot) <= ao_PyDed.Wagebase Then
            Exit Sub
          End If
          ' Pot is cut to the room left under the limit. Example: Wagebase 7000 with 6500 already
          ' paid and Pot 1000 leaves Pot 500. With 7200 already paid, Pot becomes 0.
          ao_PyDed.Pot = ao_PyDed.Wagebase - lc_YTDAmount
          If ao_PyDed.Pot < 0 Then
            ao_PyDed.Pot = 0
          End If
          Exit Sub
        End If
      Next
    End If
    ' Reached only when no YTD record matches; the current Pot alone is capped at the Wagebase.
    If ao_PyDed.Pot > ao_PyDed.Wagebase Then
      ao_PyDed.Pot = ao_PyDed.Wagebase
    End If

  End Sub

  Private Sub CalculateCutoff(ByVal ao_PyDed As clsPyDed)
    'Cutoff, same as the wagebase for cutoffable deductions.
    'If the amount for the ded is over the cutoff, it is just set equal to the cutoff.

    Dim lc_YTDAmount As Decimal
    Dim lo_PyDedYTD As clsPyDedYTD

    ' The Wagebase field serves as the cutoff on Amount. The cutoff is skipped when Wagebase is
    ' negative or Calculation is above 1000.
    If ao_PyDed.Wagebase < 0 Or ao_PyDed.Calculation > 1000 Then Exit Sub

    If mo_DedYTDAL.Count > 0 Then
      For Each lo_PyDedYTD In mo_DedYTDAL
        ' Every matching YTD record is applied in turn, since the loop does not exit. Example:
        ' cutoff 500, YTD Amount 450, current 80 gives 50.
        If lo_PyDedYTD.IdCoDed = ao_PyDed.IdCoDed Then
          lc_YTDAmount = lo_PyDedYTD.Amount
          If (lc_YTDAmount + ao_PyDed.Amount) > ao_PyDed.Wagebase Then
            ao_PyDed.Amount = ao_PyDed.Wagebase - lc_YTDAmount
            If ao_PyDed.Amount < 0 Then
              ao_PyDed.Amount = 0 'Its is possible to max out the deduction during a check and return a negative
            End If

          End If
        End If
      Next
    End If

    ' This final cap always runs, whether or not a YTD record matched.
    If ao_PyDed.Amount > ao_PyDed.Wagebase Then
      ao_PyDed.Amount = ao_PyDed.Wagebase
    End If

  End Sub

  Public Shared Function CalculateCoDed(ByVal ao_PyDed As clsPyDed, ByVal ad_PayDate As Date) As Decimal
    'This routine loads the co rate on the coded, multiplies the rate by the pot and optionally rounds to the dollar.

    Dim lo_Cmd As OleDbCommand
    Dim lc_Amount As Decimal
    Dim lc_Rate As Decimal

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    ' The rate column name is built from cGen.Quarter(ad_PayDate). The Id is passed as a
    ' positional OleDb parameter. The shared company connection must already be open, since the
    ' command never opens it.
    lo_Cmd.CommandText = "SELECT Rate" & cGen.Quarter(ad_PayDate) & " AS Rate FROM aCoDed " & _
                         "WHERE Id = ?"
    lo_Cmd.Parameters.AddWithValue("@Id", ao_PyDed.IdCoDed)
    lc_Rate = CDec(lo_Cmd.ExecuteScalar())

    ' Worked example: rate 1.23 on Pot 5000 gives 61.50. That truncates to 61, and 61.50 * 0.14 =
    ' 8.61 truncates to 8, for 69 in all.
    If ao_PyDed.TaxState = "MN" And ao_PyDed.Anchor = cEnum.DedAnchor.StateUI Then
      Dim lc_Pot As Decimal  'Value passed in
      Dim lc_Paid As Decimal  'What is paid
      Dim lc_Temp As Decimal

      lc_Pot = cGen.Round(lc_Rate * ao_PyDed.Pot / 100, cEnum.Round.OneCent)  'Amount before truncation
      lc_Paid = cGen.Round(lc_Pot, cEnum.Round.TruncateToDollars)

      lc_Temp = cGen.Round(lc_Pot * 0.14D, cEnum.Round.TruncateToDollars)
      lc_Paid = lc_Paid + lc_Temp
      lc_Temp = cGen.Round(lc_Paid * 0, cEnum.Round.TruncateToDollars)
      lc_Amount = lc_Paid + lc_Temp
    ElseIf ao_PyDed.Anchor = cEnum.DedAnchor.MN_WEF Then
      'WEF calculations in MN are truncated to the dollar unlike most of the anchors where we computed on a penny
      lc_Amount = cGen.Round(lc_Rate * ao_PyDed.Pot / 100, cEnum.Round.TruncateToDollars)
    Else
      ' Every other anchor uses the rate as a percentage of Pot, rounded to the cent.
      lc_Amount = cGen.Round(lc_Rate * ao_PyDed.Pot / 100, cEnum.Round.OneCent)
    End If

    Return (lc_Amount)

  End Function

  Private Sub CalculateMaxBalance(ByVal ao_PyLv As clsPyLv)
    'If the deposits plus the beginning balance, less the amounts used, are more then the max, sets to max

    Dim lc_TempAmount As Decimal
    Dim lc_Amount As Decimal
    Dim lo_PyLvYTD As clsPyLvYTD
    Dim lo_PyLv As clsPyLv

    ' A negative MaxBalance means no maximum.
    If ao_PyLv.MaxBalance < 0 Then Exit Sub

    ' The running balance starts from BeginningBalance, adds YTD earn records and subtracts YTD
    ' use records for the same IdCoLv.
    lc_Amount = ao_PyLv.BeginningBalance
    For Each lo_PyLvYTD In mo_LvYTDAL
      If lo_PyLvYTD.IdCoLv = ao_PyLv.IdCoLv Then
        If lo_PyLvYTD.UseEarn = cEnum.LvUseEarn.Earn Then
          lc_Amount = lc_Amount + lo_PyLvYTD.Amount
        Else
          lc_Amount = lc_Amount - lo_PyLvYTD.Amount
        End If
      End If
    Next

    ' The current accrual is reduced by the current use records for the same IdCoLv in mo_LvAL.
    ' ao_PyLv itself is never subtracted here unless it is a use record.
    lc_TempAmount = ao_PyLv.Amount
    For Each lo_PyLv In mo_LvAL
      If lo_PyLv.IdCoLv = ao_PyLv.IdCoLv Then
        If lo_PyLv.UseEarn = cEnum.LvUseEarn.Use Then
          lc_TempAmount = lc_TempAmount - lo_PyLv.Amount
        End If
      End If
    Next

    lc_Amount = lc_Amount + lc_TempAmount

    If lc_Amount > ao_PyLv.MaxBalance Then
      ' Only the excess is removed. Example: a balance of 70, current earn 8 and use 4 gives 74.
      ' Against a max of 72, Amount becomes 8 - 2 = 6.
      ao_PyLv.Amount = ao_PyLv.Amount - (lc_Amount - ao_PyLv.MaxBalance)
    End If

  End Sub

  Public Sub ApplyJobs()
    'Sums the pay incs from the jobs and prorates the job based deductions against the job hours or job amounts.

    Dim lo_Pd As System.Data.OleDb.OleDbCommand

    Dim lc_TempRate As Decimal
    Dim lc_JbHours As Decimal
    Dim lc_JbAmount As Decimal
    Dim lb_RateComputed As Boolean

    Dim lo_PyJb As clsPyJb
    Dim lo_PyJbInc As clsPyJbInc
    Dim lo_PyDed As clsPyDed
    Dim lo_PyInc As clsPyInc

    'Set the pay (not job) incs to zero. Later, we'll sum up the amount and the hours from the jobs.
    For Each lo_PyInc In mo_IncAL
      lo_PyInc.Hours = 0
      lo_PyInc.Amount = 0
    Next

    'Next, set the amount and the rate of the pay (not job) deductions that are prorated against jobs to 0 and -9999 (refuse to compute) respectively
    For Each lo_PyDed In mo_DedAL
      ' Rate -9999 marks these deductions, and the totals are restarted at 0 because the job loop
      ' below only adds to them.
      Select Case lo_PyDed.Calculation
        Case 201, 202, 203, 211, 212, 213
          lo_PyDed.Amount = 0
          lo_PyDed.Rate = -9999
      End Select
    Next

    lo_Pd = New OleDbCommand
    lo_Pd.Connection = go_Company.Connection

    'This block of code finds a unique rate (which deductions use) and sets a field in payinc with the "logical rate."
    For Each lo_PyInc In mo_IncAL

      lb_RateComputed = False
      For Each lo_PyJb In mo_JbAL
        For Each lo_PyJbInc In lo_PyJb.JbIncAL
          ' Only job incs with both hours and amount nonzero vote on the rate. A pay inc with no
          ' such job inc keeps its previous Rate.
          If lo_PyJbInc.Hours <> 0 And lo_PyJbInc.Amount <> 0 Then
            If lo_PyInc.IdCoInc = lo_PyJbInc.IdCoInc Then
              If Not lb_RateComputed Then
                lc_TempRate = lo_PyJbInc.Rate
                lo_PyInc.Rate = lo_PyJbInc.Rate
                lb_RateComputed = True
              Else
                ' Once two different rates are seen, Rate stays -9999. A later job inc that
                ' matches the first rate does not change it back.
                If lc_TempRate <> lo_PyJbInc.Rate Then
                  lo_PyInc.Rate = -9999  'Turn off rate deduction computation if multiple rates are used on a pay inc.
                End If
              End If
            End If
          End If
        Next
      Next
    Next

    For Each lo_PyJb In mo_JbAL

      ' Hours and amount are totalled per job, so each job's deductions use only that job's
      ' figures.
      lc_JbHours = 0
      lc_JbAmount = 0

      For Each lo_PyInc In mo_IncAL
        For Each lo_PyJbInc In lo_PyJb.JbIncAL
          If lo_PyInc.IdCoInc = lo_PyJbInc.IdCoInc Then
            ' Every job inc with a matching IdCoInc adds to the pay inc, including zero-valued
            ' ones. Job incs without a matching pay inc are ignored.
            lo_PyInc.Hours = lo_PyInc.Hours + lo_PyJbInc.Hours
            lo_PyInc.Amount = lo_PyInc.Amount + lo_PyJbInc.Amount
            ' Only hourly-type incs count toward job hours, but every matching inc counts toward
            ' the job amount.
            If lo_PyInc.Calculation = cEnum.IncCalculation.Hourly Or lo_PyInc.Calculation = cEnum.IncCalculation.HoursAndAmount Then
              lc_JbHours = lc_JbHours + lo_PyJbInc.Hours
            End If
            lc_JbAmount = lc_JbAmount + lo_PyJbInc.Amount
          End If
        Next
      Next

      For Each lo_PyDed In mo_DedAL
        Select Case lo_PyDed.Calculation

          Case 201
            lo_Pd.CommandText = "SELECT Rate FROM aJ1Rate WHERE IdCoDed = ? AND IdJ1 = ?"
            ' One command is reused, and OleDb binds ? parameters by position. Clearing first
            ' keeps the previous deduction's values from being bound in their place.
            lo_Pd.Parameters.Clear()
            lo_Pd.Parameters.AddWithValue("@IdCoDed", lo_PyDed.IdCoDed)
            lo_Pd.Parameters.AddWithValue("@IdJ1", lo_PyJb.IdJ1)
            ' Each job's share is rounded to the cent before being added. For example, 40 hours at
            ' 0.25 adds 10.00.
            lo_PyDed.Amount = lo_PyDed.Amount + cGen.Round(lc_JbHours * CDec(lo_Pd.ExecuteScalar()), cEnum.Round.OneCent)

          Case 202
            lo_Pd.CommandText = "SELECT Rate FROM aJ2Rate WHERE IdCoDed = ? AND IdJ2 = ?"
            lo_Pd.Parameters.Clear()
            lo_Pd.Parameters.AddWithValue("@IdCoDed", lo_PyDed.IdCoDed)
            lo_Pd.Parameters.AddWithValue("@IdJ2", lo_PyJb.IdJ2)
            lo_PyDed.Amount = lo_PyDed.Amount + cGen.Round(lc_JbHours * CDec(lo_Pd.ExecuteScalar()), cEnum.Round.OneCent)

          Case 203
            lo_Pd.CommandText = "SELECT Rate FROM aJ3Rate WHERE IdCoDed = ? AND IdJ3 = ?"
            lo_Pd.Parameters.Clear()
            lo_Pd.Parameters.AddWithValue("@IdCoDed", lo_PyDed.IdCoDed)
            lo_Pd.Parameters.AddWithValue("@IdJ3", lo_PyJb.IdJ3)
            lo_PyDed.Amount = lo_PyDed.Amount + cGen.Round(lc_JbHours * CDec(lo_Pd.ExecuteScalar()), cEnum.Round.OneCent)

          Case 211
            lo_Pd.CommandText = "SELECT Rate FROM aJ1Rate WHERE IdCoDed = ? AND IdJ1 = ?"
            lo_Pd.Parameters.Clear()
            lo_Pd.Parameters.AddWithValue("@IdCoDed", lo_PyDed.IdCoDed)
            lo_Pd.Parameters.AddWithValue("@IdJ1", lo_PyJb.IdJ1)
            ' The 211 to 213 rates are percentages of the job amount. For example, 1200 at 1.5
            ' adds 18.00.
            lo_PyDed.Amount = lo_PyDed.Amount + cGen.Round(lc_JbAmount * CDec(lo_Pd.ExecuteScalar()) / 100, cEnum.Round.OneCent)

          Case 212
            lo_Pd.CommandText = "SELECT Rate FROM aJ2Rate WHERE IdCoDed = ? AND IdJ2 = ?"
            lo_Pd.Parameters.Clear()
            lo_Pd.Parameters.AddWithValue("@IdCoDed", lo_PyDed.IdCoDed)
            lo_Pd.Parameters.AddWithValue("@IdJ2", lo_PyJb.IdJ2)
            lo_PyDed.Amount = lo_PyDed.Amount + cGen.Round(lc_JbAmount * CDec(lo_Pd.ExecuteScalar()) / 100, cEnum.Round.OneCent)

          Case 213
            lo_Pd.CommandText = "SELECT Rate FROM aJ3Rate WHERE IdCoDed = ? AND IdJ3 = ?"
            lo_Pd.Parameters.Clear()
            lo_Pd.Parameters.AddWithValue("@IdCoDed", lo_PyDed.IdCoDed)
            lo_Pd.Parameters.AddWithValue("@IdJ3", lo_PyJb.IdJ3)
            lo_PyDed.Amount = lo_PyDed.Amount + cGen.Round(lc_JbAmount * CDec(lo_Pd.ExecuteScalar()) / 100, cEnum.Round.OneCent)
        End Select
      Next
    Next 'Jobs

  End Sub

  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdEm() As Integer
    Get
      Return mi_IdEm
    End Get
    Set(ByVal Value As Integer)
      mi_IdEm = Value
    End Set
  End Property

  Public Property IdDp() As Integer
    Get
      Return mi_IdDp
    End Get
    Set(ByVal Value As Integer)
      mi_IdDp = Value
    End Set
  End Property

  Public Property IdCkAct() As Integer
    Get
      Return mi_IdCkAct
    End Get
    Set(ByVal Value As Integer)
      mi_IdCkAct = Value
    End Set
  End Property

  Public Property IdUser() As Integer
    Get
      Return mi_IdUser
    End Get
    Set(ByVal Value As Integer)
      mi_IdUser = Value
    End Set
  End Property

  Public Property PayByJob() As Boolean
    Get
      Return mb_PayByJob
    End Get
    Set(ByVal Value As Boolean)
      mb_PayByJob = Value
    End Set
  End Property

  Public Property PayByTime() As Boolean
    Get
      Return mb_PayByTime
    End Get
    Set(ByVal Value As Boolean)
      mb_PayByTime = Value
    End Set
  End Property

  Friend Property Status() As cEnum.Status
    Get
      Return me_Status
    End Get
    Set(ByVal Value As cEnum.Status)
      me_Status = Value
    End Set
  End Property

  Public Property CheckNumber() As Integer
    Get
      Return mi_CheckNumber
    End Get
    Set(ByVal Value As Integer)
      mi_CheckNumber = Value
    End Set
  End Property

  Public Property Cleared() As Boolean
    Get
      Return mb_Cleared
    End Get
    Set(ByVal Value As Boolean)
      mb_Cleared = Value
    End Set
  End Property

  Public Property GrossPay() As Decimal
    Get
      Return mc_GrossPay
    End Get
    Set(ByVal Value As Decimal)
      mc_GrossPay = Value
    End Set
  End Property

  Public Property DDAmount() As Decimal
    Get
      Return mc_DDAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_DDAmount = Value
    End Set
  End Property

  Public Property NetPay() As Decimal
    Get
      Return mc_NetPay
    End Get
    Set(ByVal Value As Decimal)
      mc_NetPay = Value
    End Set
  End Property

  Public ReadOnly Property MinWage() As Decimal
    Get
      Return mc_MinWage
    End Get
  End Property

  Public ReadOnly Property Hours() As Decimal
    Get
      Return mc_Hours
    End Get
  End Property

  Public ReadOnly Property OTHours() As Decimal
    Get
      Return mc_OTHours
    End Get
  End Property

  Public Property PayDate() As Date
    Get
      Return md_PayDate
    End Get
    Set(ByVal Value As Date)
      md_PayDate = Value
    End Set
  End Property

  Public Property BeginDate() As Date
    Get
      Return md_BeginDate
    End Get
    Set(ByVal Value As Date)
      md_BeginDate = Value
    End Set
  End Property

  Public Property EndDate() As Date
    Get
      Return md_EndDate
    End Get
    Set(ByVal Value As Date)
      md_EndDate = Value
    End Set
  End Property

  Public Property Frequency() As cEnum.Frequency
    Get
      Return me_Frequency
    End Get
    Set(ByVal Value As cEnum.Frequency)
      me_Frequency = Value
    End Set
  End Property

  Public Property Weeks() As Decimal
    Get
      Return mc_Weeks
    End Get
    Set(ByVal Value As Decimal)
      mc_Weeks = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      Return ms_Switches
    End Get
    Set(ByVal Value As String)
      ms_Switches = Value
    End Set
  End Property

  Public ReadOnly Property HoursMap() As String
    Get
      Dim li_HoursMap As Integer
      Dim lo_PyInc As clsPyInc

      ' Each inc kind sets one bit: 1 for the hourly kinds, 2 for piece, 4 for percent of sales. A
      ' record with hourly and piece incs gives 3.
      For Each lo_PyInc In mo_IncAL
        Select Case lo_PyInc.Calculation
          Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.HourlyNoCount, cEnum.IncCalculation.HoursAndAmount
            li_HoursMap = li_HoursMap Or 1
          Case cEnum.IncCalculation.Piece
            li_HoursMap = li_HoursMap Or 2
          Case cEnum.IncCalculation.PercentOfSales
            li_HoursMap = li_HoursMap Or 4
        End Select
      Next

      ' The combined bits are turned into text by cGen.HoursAsString.
      Return cGen.HoursAsString(li_HoursMap, False)
    End Get
  End Property

  Public Property IncAL() As ArrayList
    Get
      ' ApplyJobs and HoursMap read this list, so a replacement list changes what they total.
      Return mo_IncAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_IncAL = Value
    End Set
  End Property

  Public ReadOnly Property IncYTDAL() As ArrayList
    Get
      Return mo_IncYTDAL
    End Get
  End Property

  Public Property LvAL() As ArrayList
    Get
      Return mo_LvAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_LvAL = Value
    End Set
  End Property

  Public ReadOnly Property LvYTDAL() As ArrayList
    Get
      Return mo_LvYTDAL
    End Get
  End Property

  Public Property DedAL() As ArrayList
    Get
      ' ApplyJobs, CalculateDedLocal and the limit routines update the clsPyDed objects in this
      ' list in place.
      Return mo_DedAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_DedAL = Value
    End Set
  End Property

  Public ReadOnly Property DedYTDAL() As ArrayList
    Get
      ' Supplies the year-to-date records that CalculateWagebase and CalculateCutoff match by
      ' IdCoDed.
      Return mo_DedYTDAL
    End Get
  End Property

  Public Property DDAL() As ArrayList
    Get
      Return mo_DDAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_DDAL = Value
    End Set
  End Property

  Public Property JbAL() As ArrayList
    Get
      ' ApplyJobs walks these jobs and their JbIncAL lists to rebuild the pay incs.
      Return mo_JbAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_JbAL = Value
    End Set
  End Property

  Public ReadOnly Property JobsLoaded() As Boolean
    Get
      Return mb_JobsLoaded
    End Get
  End Property

  Public WriteOnly Property VoidCheckNumber() As Integer
    Set(ByVal Value As Integer)
      mi_VoidCheckNumber = Value
    End Set
  End Property

  Public WriteOnly Property VoidSwitches() As String
    Set(ByVal Value As String)
      ms_VoidSwitches = Value
    End Set
  End Property

End Class
