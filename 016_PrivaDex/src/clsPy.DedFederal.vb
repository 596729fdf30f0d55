' Computes the amount of one payroll deduction and writes it into the clsPyDed's Amount.
' CalculateDed first zeroes the amount when the deduction is not withheld, then dispatches on the
' Calculation code. Federal codes go to the shared CalculateDedFederal, and state and local codes
' go to CalculateDedState and CalculateDedLocal along with the pay frequency and this instance's
' federal, FICA and Medicare figures. The remaining codes are computed inline from Pot and Rate,
' sometimes using other deductions in mo_DedAL or a rate read from aDpRate. Inline results are
' rounded to the cent, or to the dollar when Round is set.
Imports PrivaDex.RenbeTix.Support

Partial Friend Class clsPy

#Region " Class Procedures "
    Private Sub CalculateDed(ByVal ao_PyDed As clsPyDed)
        Dim lc_Bracket(11) As Decimal
        Dim lf_Rate(11) As Single
        Dim lc_Amount As Decimal
        Dim lo_Test As clsPyDed
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ln_Periods As Integer

        ' If not withholding, override amount
        If ao_PyDed.Withhold = False Then
            ao_PyDed.Amount = 0
            Exit Sub
        End If

        ' VB tests Case clauses in order and the first match wins; codes above 1000 reach the
        ' constant-rate branch because no earlier explicit code exceeds 1000.
        Select Case ao_PyDed.Calculation
            Case 1, 10, 11, 12
                CalculateDedFederal(ao_PyDed, Me.me_Frequency, md_PayDate)
            Case 2
                CalculateDedState(ao_PyDed, Me.me_Frequency, Me.mc_FedPot, _
                                    Me.mc_FedAmount, Me.mc_FICAAmount, _
                                    Me.mc_MedAmount, Me.mc_FICAMedYTD, md_PayDate)
            Case 102, 103, 104, 100, 101, 105
                CalculateDedLocal(ao_PyDed, Me.me_Frequency)
            Case 13
                ao_PyDed.Amount = cGen.Round(ao_PyDed.Amount, cEnum.Round.OneCent)
            Case 15, 3, 4         'Non-Percent Rates
                ' Rate is a percentage here: Pot 500 at Rate 1.2 gives 6.00 before any cap.
                lc_Amount = (ao_PyDed.Pot * ao_PyDed.Rate) / 100
                ' The frequency enum's numeric value is used as the number of pay periods per
                ' year, except that Daily becomes 260.
                ln_Periods = Me.me_Frequency
                If Me.me_Frequency = cEnum.Frequency.Daily Then ln_Periods = 260
                Select Case ao_PyDed.Anchor
                    Case cEnum.DedAnchor.HI_SDI ' Maximum 4.39 per week
                        ' When this period's pay exceeds the per-period share of Wagebase, the
                        ' amount is recomputed on the fixed annual figure spread over the periods
                        ' instead of on Pot.
                        If ao_PyDed.Pot > (ao_PyDed.Wagebase / ln_Periods) Then
                            lc_Amount = ((45639.88D / ln_Periods) * ao_PyDed.Rate) / 100
                        End If

                        ' The weekly maximum is scaled to the period length: with 26 periods the
                        ' cap is 4.39 × 52 / 26 = 8.78.
                        If lc_Amount > (4.39 * (52 / ln_Periods)) Then
                            lc_Amount = 4.39 * (52 / ln_Periods)
                        End If
                    Case cEnum.DedAnchor.NY_SDI ' Maximum .60 per week
                        ' Same scaling as above: with 26 periods the cap is 1.20.
                        If lc_Amount > (0.6 * (52 / ln_Periods)) Then
                            lc_Amount = 0.6 * (52 / ln_Periods)
                        End If

                End Select

                If ao_PyDed.Round = True Then
                    ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.Dollar)
                Else
                    ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
                End If
            ' Amount already holds a fixed value, so it is only rounded to the cent.
            Case 5, 6, Is > 1000 ' Constant Rates
                ao_PyDed.Amount = cGen.Round(ao_PyDed.Amount, cEnum.Round.OneCent)
            Case 7 ' All Pay
                ao_PyDed.Amount = cGen.Round(ao_PyDed.Pot, cEnum.Round.OneCent)
            Case 8, 9 ' Percent Rate
                ' Rate is a fraction here, not a percent: Pot 500 × 0.015 = 7.50.
                lc_Amount = ao_PyDed.Rate * ao_PyDed.Pot
                ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
            Case 17 ' Non Exempt Rate
                ' Subtracts every employee-paid tax in mo_DedAL from Pot, so those taxes must
                ' already have their Amounts computed; Pot on this object stays reduced
                ' afterwards.
                For Each lo_Test In Me.mo_DedAL
                    If lo_Test.TaxDed = cEnum.TaxDed.Tax And lo_Test.Payer = cEnum.DedPayer.Employee Then
                        ao_PyDed.Pot -= lo_Test.Amount
                    End If
                Next

                ' Taxes larger than the pay would otherwise make the deduction negative.
                If ao_PyDed.Pot < 0 Then ao_PyDed.Pot = 0

                ' Example: Pot 800 left after taxes at Rate 2 gives 16.00.
                lc_Amount = ao_PyDed.Pot * (ao_PyDed.Rate / 100)
                ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
            Case 16 ' Rate with Dollar basis
                ' Uses the first deduction whose IdCoDed equals Basis; if none matches, Amount is
                ' left unchanged and unrounded.
                For Each lo_Test In Me.mo_DedAL
                    If lo_Test.IdCoDed = ao_PyDed.Basis Then
                        lc_Amount = lo_Test.Amount * (ao_PyDed.Rate / 100)
                        ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
                        Exit Sub
                    End If
                Next
            Case 200 ' Rate Table
                lo_Cmd = New OleDb.OleDbCommand
                lo_Cmd.Connection = go_Company.Connection

                lo_Cmd.CommandText = "SELECT Rate FROM aDpRate WHERE IdCoDed = ? AND IdDp = ?"
                lo_Cmd.Parameters.AddWithValue("IdCoDed", ao_PyDed.IdCoDed)
                lo_Cmd.Parameters.AddWithValue("IdDp", Me.mi_IdDp)

                ' The command runs on the company's shared connection, which must be open. The
                ' stored rate for this deduction and department is used as a multiplier: Pot 400 ×
                ' 0.05 = 20.00.
                lc_Amount = ao_PyDed.Pot * CDec(lo_Cmd.ExecuteScalar)
                ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
                ao_PyDed.Rate = -9999
            Case 210 ' Rate Table w/ Pot as percent
                lo_Cmd = New OleDb.OleDbCommand
                lo_Cmd.Connection = go_Company.Connection

                lo_Cmd.CommandText = "SELECT Rate FROM aDpRate WHERE IdCoDed = ? AND IdDp = ?"
                lo_Cmd.Parameters.AddWithValue("IdCoDed", ao_PyDed.IdCoDed)
                lo_Cmd.Parameters.AddWithValue("IdDp", Me.mi_IdDp)

                ' Same lookup as code 200, but the stored rate is treated as a percent: Pot 400 ×
                ' 5 / 100 = 20.00.
                lc_Amount = (ao_PyDed.Pot * CDec(lo_Cmd.ExecuteScalar)) / 100
                ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
                ao_PyDed.Rate = -9999
        End Select
    End Sub

    ''' <summary>
    ''' Being Public Shared, this can be called without an instance, and it does not check Withhold;
    ''' CalculateDed performs that check before calling it.
    ''' </summary>
    Public Shared Sub CalculateDedFederal(ByVal ao_PyDed As clsPyDed, _
                                           ByVal ae_Frequency As cEnum.Frequency, _
                                           ByVal ad_PayDate As Date)
        Dim lc_Bracket(11) As Decimal
        Dim lf_Rate(11) As Decimal
        Dim lc_Amount As Decimal
        Dim ln_Periods As Integer

        ' Pot is per period and is annualized here: Pot 1000 over 52 periods gives 52000.
        ln_Periods = ae_Frequency
        If ae_Frequency = cEnum.Frequency.Daily Then ln_Periods = 260

        lc_Amount = ao_PyDed.Pot * ln_Periods

        ' Federal
        Select Case ao_PyDed.Calculation
            Case 1 ' Tax Tables
                ' Months January to March use the first set of brackets, and April onward uses
                ' the second.
                If ad_PayDate.Month < 4 Then
                    ' MaritalStatus 1 selects the married brackets, and any other value selects
                    ' the single ones.
                    If ao_PyDed.MaritalStatus = 1 Then ' Married
                        lc_Bracket(0) = 0 : lf_Rate(0) = 0
                        lc_Bracket(1) = 8000 : lf_Rate(1) = 0.1D
                        lc_Bracket(2) = 23950 : lf_Rate(2) = 0.15D
                        lc_Bracket(3) = 75650 : lf_Rate(3) = 0.25D
                        lc_Bracket(4) = 144800 : lf_Rate(4) = 0.28D
                        lc_Bracket(5) = 216600 : lf_Rate(5) = 0.33D
                        lc_Bracket(6) = 380700 : lf_Rate(6) = 0.35D

                    Else '   --Single
                        lc_Bracket(0) = 0 : lf_Rate(0) = 0
                        lc_Bracket(1) = 2650 : lf_Rate(1) = 0.1D
                        lc_Bracket(2) = 10400 : lf_Rate(2) = 0.15D
                        lc_Bracket(3) = 35400 : lf_Rate(3) = 0.25D
                        lc_Bracket(4) = 84300 : lf_Rate(4) = 0.28D
                        lc_Bracket(5) = 173600 : lf_Rate(5) = 0.33D
                        lc_Bracket(6) = 375000 : lf_Rate(6) = 0.35D
                    End If
                Else
                    If ao_PyDed.MaritalStatus = 1 Then  'Married
                        lc_Bracket(0) = 0 : lf_Rate(0) = 0
                        lc_Bracket(1) = 15750 : lf_Rate(1) = 0.1D
                        lc_Bracket(2) = 24450 : lf_Rate(2) = 0.15D
                        lc_Bracket(3) = 75650 : lf_Rate(3) = 0.25D
                        lc_Bracket(4) = 118130 : lf_Rate(4) = 0.28D
                        lc_Bracket(5) = 216600 : lf_Rate(5) = 0.33D
                        lc_Bracket(6) = 380700 : lf_Rate(6) = 0.35D
                    Else                    'Single
                        lc_Bracket(0) = 0 : lf_Rate(0) = 0
                        lc_Bracket(1) = 7180 : lf_Rate(1) = 0.1D
                        lc_Bracket(2) = 10400 : lf_Rate(2) = 0.15D
                        lc_Bracket(3) = 36200 : lf_Rate(3) = 0.25D
                        lc_Bracket(4) = 66530 : lf_Rate(4) = 0.28D
                        lc_Bracket(5) = 173600 : lf_Rate(5) = 0.33D
                        lc_Bracket(6) = 375000 : lf_Rate(6) = 0.35D
                    End If
                End If

                ' Each ExemptionsA is worth 3650 a year. Any nonzero ExemptionsB adds a fixed sum
                ' once, whatever its count. Example: 52000 with 2 exemptions becomes 44700.
                lc_Amount -= ao_PyDed.ExemptionsA * 3650 ' Less Exemptions
                If ad_PayDate.Month < 4 Then
                    If ao_PyDed.ExemptionsB <> 0 Then lc_Amount += 2650 ' Add line E
                Else
                    If ao_PyDed.ExemptionsB <> 0 Then lc_Amount += 7180 ' Add line E
                End If

                ' Only entries 0 through 6 are filled, so 6 is passed as the top index. The annual
                ' result is then divided back to one period.
                lc_Amount = CalculateBracket(lc_Amount, 6, lc_Bracket, lf_Rate)
                lc_Amount /= ln_Periods

            Case 10 ' 98-7 Percent Tables
                ' Example with 52 periods: an annual 12000 falls in the flat band, giving 1826 /
                ' 52 ≈ 35.12. That value is negated below. Above about 35465 annually, the
                ' phase-out drives it to zero.
                If lc_Amount <= 8950 Then
                    lc_Amount = lc_Amount * 0.204D
                ElseIf lc_Amount <= 16420 Then
                    lc_Amount = 1826
                Else
                    lc_Amount = 1826 - ((lc_Amount - 16420) * 0.09588D)
                End If
                If lc_Amount < 0 Then lc_Amount = 0
                lc_Amount /= ln_Periods
                ' The result is stored as a negative amount, unlike every other code in this
                ' method.
                lc_Amount *= -1
            Case 11 ' 97-35 Percent Tables
                ' Same shape as code 10, but the band where the flat amount ends depends on
                ' whether the pay date is before April.
                If ad_PayDate.Month < 4 Then
                    If lc_Amount <= 8950 Then
                        lc_Amount = lc_Amount * 0.204D
                    ElseIf lc_Amount <= 19540 Then
                        lc_Amount = 1826
                    Else
                        lc_Amount = 1826 - ((lc_Amount - 19540) * 0.09588D)
                    End If
                Else
                    If lc_Amount <= 8950 Then
                        lc_Amount = lc_Amount * 0.204D
                    ElseIf lc_Amount <= 21420 Then
                        lc_Amount = 1826
                    Else
                        lc_Amount = 1826 - ((lc_Amount - 21420) * 0.09588D)
                    End If
                End If

                If lc_Amount < 0 Then lc_Amount = 0

                lc_Amount /= ln_Periods
                lc_Amount *= -1
            Case 12 ' 94-41 Percent Tables
                If ad_PayDate.Month < 4 Then
                    ' Both thresholds and the flat amount here are half of those in codes 10 and
                    ' 11, while the rates are unchanged.
                    If lc_Amount <= 4475 Then
                        lc_Amount = lc_Amount * 0.204D
                    ElseIf lc_Amount <= 9770 Then
                        lc_Amount = 913
                    Else
                        lc_Amount = 913 - ((lc_Amount - 9770) * 0.09588D)
                    End If
                Else
                    If lc_Amount <= 4475 Then
                        lc_Amount = lc_Amount * 0.204D
                    ElseIf lc_Amount <= 10710 Then
                        lc_Amount = 913
                    Else
                        lc_Amount = 913 - ((lc_Amount - 10710) * 0.09588D)
                    End If
                End If
                If lc_Amount < 0 Then lc_Amount = 0
                lc_Amount /= ln_Periods
                lc_Amount *= -1
        End Select

        ' Every federal code, including the negative ones, goes through the same dollar-or-cent
        ' rounding before being stored.
        If ao_PyDed.Round = True Then
            ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.Dollar)
        Else
            ao_PyDed.Amount = cGen.Round(lc_Amount, cEnum.Round.OneCent)
        End If
    End Sub
#End Region
End Class
