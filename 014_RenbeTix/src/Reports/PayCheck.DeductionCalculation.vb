' Works out the amount of one payroll deduction on a pay check and writes it back into the
' deduction's Amount; some branches also change its Pot or Rate. ApplyCalculation dispatches on
' the Calculation code. Codes 1 and 10–12 go to the shared CalculateWithholding, code 2 goes to
' ComputeWithholding with the class thresholds, and the 100–105 group goes to CalculateDeduction.
' The remaining codes are handled inline using class state: _frequency, the _deductions list and
' _departmentId. Codes 16 and 17 read other deductions' Amount values, so those deductions must
' already be calculated.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
Partial Friend Class PayCheck

    ''' <summary>
    ''' Any code that no Case matches, such as 14 or 150, keeps whatever Amount the deduction
    ''' already holds.
    ''' </summary>
    Private Sub ApplyCalculation(ByVal deduction As Deduction2)

        Dim brackets(11) As Decimal
        Dim rates(11) As Single
        ' A deduction that is not withheld is zeroed here, so none of the calculation branches
        ' runs for it.
        If Not deduction.Withhold Then
            deduction.Amount = Decimal.Zero
            Exit Sub
        End If
        Dim D As Decimal
        Select Case deduction.Calculation
            ' ______________________________________________________________
            ' Run WITHHOLDING
            ' -------
            Case 1, 10, 11, 12
                ' Passes the class pay frequency and pay date, because the called method picks its
                ' tables by the month of the pay date.
                Call CalculateWithholding(deduction, _frequency, _payDate)

                ' ______________________________________________________________
                ' Run BACKUP WITHHOLDING
                ' -------
            Case 2
                Call ComputeWithholding(deduction, _frequency, ThresholdOne, ThresholdTwo, ThresholdThree, ThresholdFour, ThresholdFive, _payDate)

                ' ______________________________________________________________
                ' Run 401-K
                ' -------
            Case 102, 103, 104, 100, 101, 105
                Call CalculateDeduction(deduction, _frequency)

            ' Code 13 treats the Amount already on the deduction as final and only rounds it.
            Case 13
                deduction.Amount = cGen.Round(deduction.Amount, Round.Tenths)

                ' ______________________________________________________________
                ' Run REGULAR - PERCENT + POT tax
                ' -------
            Case 15, 3, 4
                ' Rate is a percent here, so a pot of 1000 with a rate of 1.5 gives D = 15.
                D = deduction.Pot * deduction.Rate / 100
                Dim periods As Integer = _frequency
                ' The frequency value 365 is counted as 260 periods a year, the same mapping
                ' CalculateWithholding uses.
                If CInt(_frequency) = 365 Then periods = 260
                Select Case deduction.Anchor
                    Case DedAnchor.OASDI  ' HAWAII TDI
                        ' When the pot is above one period's share of Wagebase, D is recomputed
                        ' from a fixed annual figure spread over the periods instead of from the
                        ' pot.
                        If deduction.Pot > deduction.Wagebase / periods Then _
                         D = 45639.88D / periods * deduction.Rate / 100
                        ' Caps the result at 4.39 scaled from 52 periods, so 26 periods give a cap
                        ' of 8.78; the comparison is done in Double and converted back to Decimal.
                        If CDbl(D) > 4.39 * (52 / periods) Then _
                         D = CDec(4.39 * (52 / periods))
                    Case DedAnchor.NY_SDI  ' NEW YORK SDI
                        ' Caps at 0.6 per 52 periods, which is 1.20 per period when there are 26
                        ' periods.
                        If CDbl(D) > 0.6 * (52 / periods) Then _
                         D = CDec(0.6 * (52 / periods))
                End Select
                ' The Round flag selects Round.Multiply instead of Round.Tenths, the same choice
                ' CalculateWithholding makes.
                If deduction.Round = True Then
                    deduction.Amount = cGen.Round(D, Round.Multiply)
                Else
                    deduction.Amount = cGen.Round(D, Round.Tenths)
                End If

                ' ______________________________________________________________
                ' Run REGULAR - AMOUNT
                ' -------
            Case 5, 6, Is > 1000
                ' Codes 5 and 6, and any code above 1000, treat Amount as an entered figure and
                ' only round it.
                deduction.Amount = cGen.Round(deduction.Amount, Round.Tenths)

                ' ______________________________________________________________
                ' Run REGULAR - POT
                ' -------
            Case 7
                ' Code 7 takes the pot itself as the amount.
                deduction.Amount = cGen.Round(deduction.Pot, Round.Tenths)

                ' ______________________________________________________________
                ' Run PERCENT OF GROSS WAGE
                ' -------
            Case 8, 9
                ' Rate is not divided by 100 here, so it must be a fraction: a rate of 0.05 on a
                ' pot of 2000 gives 100.
                D = deduction.Rate * deduction.Pot
                deduction.Amount = cGen.Round(D, Round.Tenths)

                ' ______________________________________________________________
                ' Run PERCENT OF TOTAL DEDUCTIONS (EXCEPT EMPLOYER PAID)
                ' -------
            Case 17
                ' Subtracts every employee-paid pre-tax deduction from Pot; the reduced value is
                ' written into this deduction's Pot itself.
                For Each ded As Deduction2 In _deductions
                    If (ded.TaxDed = TaxDeductionKind.PreTax And ded.Payer = DedPayer.Employee) Then
                        deduction.Pot -= ded.Amount
                    End If
                Next
                ' Clamps at zero so that pre-tax deductions larger than the pot give a zero amount
                ' rather than a negative one.
                If deduction.Pot < Decimal.Zero Then deduction.Pot = Decimal.Zero
                ' Example: a pot of 1000 less 200 of pre-tax deductions leaves 800, and 5 percent
                ' of that is 40.
                D = deduction.Pot * (deduction.Rate / 100)
                deduction.Amount = cGen.Round(D, Round.Tenths)

                ' ______________________________________________________________
                ' Run PERCENT OF AMOUNT OF SPECIFIC DEDUCTION
                ' -------
            Case 16
                For Each ded As Deduction2 In _deductions
                    ' Basis holds the IdCoDed of the deduction this one is a percentage of; the
                    ' first match wins, and no match leaves Amount unchanged.
                    If CDec(ded.IdCoDed) = deduction.Basis Then
                        D = ded.Amount * (deduction.Rate / 100)
                        deduction.Amount = cGen.Round(D, Round.Tenths)
                        Exit Sub
                    End If
                Next

                ' ______________________________________________________________
                ' Run DEFINED CONTRIBUTION
                ' -------
            Case 200
                ' Reads a department-specific rate for this deduction and _departmentId; OleDb
                ' binds the ? placeholders by position, so the order of the AddWithValue calls
                ' matters.
                Using belAdapter As New OleDb.OleDbCommand
                    belAdapter.Connection = AppState.Company.Connection
                    belAdapter.CommandText = "SELECT Rate FROM aDpRate WHERE IdCoDed = ? AND IdDp = ?"
                    belAdapter.Parameters.AddWithValue("@IdCoDed", deduction.IdCoDed)
                    belAdapter.Parameters.AddWithValue("@IdDp", _departmentId)
                    ' Code 200 uses the looked-up rate as a plain multiplier, while code 210
                    ' divides it by 100: a rate of 3 on a pot of 1000 gives 3000 here and 30 under
                    ' code 210.
                    D = deduction.Pot * CType(belAdapter.ExecuteScalar, Decimal)
                    deduction.Amount = cGen.Round(D, Round.Tenths)
                    ' After use, Rate is overwritten with -9999, so the looked-up rate is not kept
                    ' on the deduction.
                    deduction.Rate = -9999
                End Using
            Case 210
                Using belAdapter As New OleDb.OleDbCommand
                    belAdapter.Connection = AppState.Company.Connection
                    belAdapter.CommandText = "SELECT Rate FROM aDpRate WHERE IdCoDed = ? AND IdDp = ?"
                    belAdapter.Parameters.AddWithValue("@IdCoDed", deduction.IdCoDed)
                    belAdapter.Parameters.AddWithValue("@IdDp", _departmentId)
                    D = deduction.Pot * CType(belAdapter.ExecuteScalar, Decimal) / 100
                    deduction.Amount = cGen.Round(D, Round.Tenths)
                    deduction.Rate = -9999
                End Using

        End Select

    End Sub


    ''' <summary>
    ''' Shared, so it uses only its arguments. It annualizes the pot, applies a tax table or credit
    ''' schedule, and divides the result back to one period. Other codes would leave D as the
    ''' annualized pot.
    ''' </summary>
    Public Shared Sub CalculateWithholding(ByVal deduction As Deduction2, ByVal payFrequency As Frequency, ByVal payDate As Date)
        Dim brackets(11) As Decimal
        Dim rates(11) As Decimal
        Dim yearFrequency As Integer = payFrequency
        If CInt(payFrequency) = 365 Then yearFrequency = 260

        ' Annualizes the pot: 500 per period at a frequency of 52 gives 26000.
        Dim D As Decimal = deduction.Pot * yearFrequency
        Select Case deduction.Calculation

            ' The bracket table depends on whether the pay date falls in January–March or later,
            ' and on whether MaritalStatus is 1 or any other value.
            Case 1
                '------------------------------------------------------------
                ' STANDARD
                '------------------------------------------------------------
                If payDate.Month < 4 Then
                    If deduction.MaritalStatus = 1 Then
                        brackets(0) = 0D
                        rates(0) = 0D
                        brackets(1) = 8000D
                        rates(1) = 0.1D
                        brackets(2) = 23950D
                        rates(2) = 0.15D
                        brackets(3) = 75650D
                        rates(3) = 0.25D
                        brackets(4) = 144800D
                        rates(4) = 0.28D
                        brackets(5) = 216600D
                        rates(5) = 0.33D
                        brackets(6) = 380700D
                        rates(6) = 0.35D
                    Else
                        brackets(0) = 0D
                        rates(0) = 0D
                        brackets(1) = 2650D
                        rates(1) = 0.1D
                        brackets(2) = 10400D
                        rates(2) = 0.15D
                        brackets(3) = 35400D
                        rates(3) = 0.25D
                        brackets(4) = 84300D
                        rates(4) = 0.28D
                        brackets(5) = 173600D
                        rates(5) = 0.33D
                        brackets(6) = 375000D
                        rates(6) = 0.35D
                    End If
                Else
                    ' Table values that are the basis for STANDARD WITHHOLDING calculation
                    If deduction.MaritalStatus = 1 Then
                        brackets(0) = 0D
                        rates(0) = 0D
                        brackets(1) = 15750D
                        rates(1) = 0.1D
                        brackets(2) = 24450D
                        rates(2) = 0.15D
                        brackets(3) = 75650D
                        rates(3) = 0.25D
                        brackets(4) = 118130D
                        rates(4) = 0.28D
                        brackets(5) = 216600D
                        rates(5) = 0.33D
                        brackets(6) = 380700D
                        rates(6) = 0.35D
                    Else
                        brackets(0) = 0D
                        rates(0) = 0D
                        brackets(1) = 7180D
                        rates(1) = 0.1D
                        brackets(2) = 10400D
                        rates(2) = 0.15D
                        brackets(3) = 36200D
                        rates(3) = 0.25D
                        brackets(4) = 66530D
                        rates(4) = 0.28D
                        brackets(5) = 173600D
                        rates(5) = 0.33D
                        brackets(6) = 375000D
                        rates(6) = 0.35D
                    End If
                End If

                ' Subtracts amount of exemption for each exemption claimed
                D -= deduction.ExemptionsA * 3650

                If payDate.Month < 4 Then
                    ' A nonzero ExemptionsB adds back an amount equal to brackets(1) of the non-1
                    ' table for the same part of the year, after ExemptionsA × 3650 has been
                    ' subtracted.
                    If deduction.ExemptionsB <> 0 Then D += 2650D
                Else
                    If deduction.ExemptionsB <> 0 Then D += 7180D
                End If

                ' Passes 6, the last bracket index filled above, and gets the annual tax back.
                D = ComputeBracketTotal(D, 6, brackets, rates)   ' Tax table lookup
                ' Turns the annual tax back into a per-period amount.
                D = D / yearFrequency
                '------------------------------------------------------------

            Case 10
                '------------------------------------------------------------
                ' Schedule: Low Income Homeowners Tax Credit
                '------------------------------------------------------------
                If D <= 8950D Then
                    ' Credit is 20.4 percent of annual pay up to 8950, a flat 1826 up to 16420,
                    ' then phased out: annual pay of 20000 gives 1826 − 3580 × 0.09588 ≈ 1482.75.
                    D = D * 0.204D
                ElseIf D <= 16420D Then
                    D = 1826D
                Else
                    D = 1826D - (D - 16420D) * 0.09588D
                End If
                ' Make sure it's not negative value
                If D < 0 Then D = 0D
                ' The zero clamp above applies once the phase-out passes about 35465 of annual
                ' pay. After the division, the credit is negated so that it comes out as a
                ' negative amount.
                D = D / yearFrequency
                D = -D
                '------------------------------------------------------------

            Case 11
                '------------------------------------------------------------
                ' Schedule: Senior Head of Household Tax Credit
                '------------------------------------------------------------
                If payDate.Month < 4 Then
                    ' Schedule: Senior Head of Household Tax Credit
                    If D <= 8950D Then
                        ' Same shape as code 10, but the flat range ends at 19540 for
                        ' January–March pay dates and at 21420 later.
                        D = D * 0.204D
                    ElseIf D <= 19540D Then
                        D = 1826D
                    Else
                        D = 1826D - (D - 19540D) * 0.09588D
                    End If
                Else
                    ' Schedule: Senior Head of Household Tax Credit
                    If D <= 8950D Then
                        D = D * 0.204D
                    ElseIf D <= 21420D Then
                        D = 1826D
                    Else
                        D = 1826D - (D - 21420D) * 0.09588D
                    End If
                End If
                ' Make sure it's not negative value
                If D < 0 Then D = 0D
                D = D / yearFrequency
                D = -D
                '------------------------------------------------------------

            Case 12
                '------------------------------------------------------------
                ' Schedule: Dependent Care Credit
                '------------------------------------------------------------
                If payDate.Month < 4 Then
                    ' Half-size schedule: 20.4 percent up to 4475, which tops out near 913, then a
                    ' flat 913, phased out above 9770 (or 10710 from April on).
                    If D <= 4475D Then
                        D = D * 0.204D
                    ElseIf D <= 9770D Then
                        D = 913D
                    Else
                        D = 913D - (D - 9770D) * 0.09588D
                    End If
                Else
                    If D <= 4475D Then
                        D = D * 0.204D
                    ElseIf D <= 10710D Then
                        D = 913D
                    Else
                        D = 913D - (D - 10710D) * 0.09588D
                    End If
                End If
                ' Make sure it's not negative value
                If D < 0 Then D = 0D
                D = D / yearFrequency
                D = -D
                '------------------------------------------------------------

        End Select

        ' Round the amount of the deduction or tax
        If deduction.Round Then
            ' Rounding is applied to every code this method receives, including the negated
            ' credits.
            deduction.Amount = cGen.Round(D, Round.Multiply)
        Else
            deduction.Amount = cGen.Round(D, Round.Tenths)
        End If

    End Sub

End Class
End Namespace
