' Computes a per-pay-period state amount for one deduction and stores it in the object's Amount,
' rounded and never below zero. CalculateDedState picks a formula from the TaxState code. Most
' branches annualise the period pay (Pot), using the numeric value of the Frequency enum or, in
' some branches, a fixed day count for Daily. They then subtract status- and exemption-based
' amounts and pass the result, with parallel threshold and rate arrays, to CalculateBracket before
' dividing back to one period. Other branches use flat rates, credit tables, pay-date rules or the
' federal, FICA and Medicare figures passed in. Each branch leaves its per-period figure in
' lc_AdjPayPot, and the shared tail rounds it to a cent or a dollar as the object's Round flag
' says.
Imports PrivaDex.RenbeTix.Support

Partial Friend Class clsPy
#Region " State Tax Calculations "

    ''' <summary>
    ''' Reads TaxState, MaritalStatus, Pot, ExemptionsA and ExemptionsB from ao_PyDed and writes
    ''' Amount; MO, MT, OK and WV also set Round. ac_FedPot is read only by AZ. ac_FedAmount is read
    ''' only by AL, AZ, IA, MO and OR. The three FICA and Medicare figures are read only by MA, and
    ''' ad_PayDate only by LA and NE. The Select has no Case Else, so an unlisted TaxState leaves
    ''' lc_AdjPayPot at its default of zero and stores an Amount of zero.
    ''' </summary>
    Public Shared Sub CalculateDedState(ByVal ao_PyDed As clsPyDed, _
                                        ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency, _
                                        ByVal ac_FedPot As Decimal, _
                                        ByVal ac_FedAmount As Decimal, _
                                        ByVal ac_FICAAmount As Decimal, _
                                        ByVal ac_MedAmount As Decimal, _
                                        ByVal ac_FICAMedYTD As Decimal, _
                                        ByVal ad_PayDate As Date)
        ' Parallel arrays with indexes 0 to 11: lc_FitBracket holds ascending annual thresholds
        ' starting at 0, and lc_FitBracketAlloc holds the rate paired with each one. Each branch
        ' fills a prefix and passes the last filled index to CalculateBracket; in every branch
        ' that index matches the highest entry set. A marital status that no inner Case lists
        ' leaves the prefix all zero. The arrays are fresh locals on each call, so MD's in-place
        ' rate changes do not persist.
        Dim lc_FitBracket(11) As Decimal
        ' lc_Deduction, lc_FitExemption, lc_FitCredit and lc_FitAlloc change meaning between
        ' branches. DE keeps its standard deduction in lc_FitCredit, UT keeps gross tax in
        ' lc_FitExemption, and CT keeps the tax before credit in lc_Deduction. Check the branch
        ' before reusing one elsewhere.
        Dim lc_Deduction As Decimal
        Dim lc_FitAlloc As Decimal
        Dim lc_FitBracketAlloc(11) As Decimal
        Dim lc_FitExemption As Decimal
        Dim lc_FitCredit As Decimal
        Dim lc_AdjPayPot As Decimal
        ' lc_A to lc_H, lc_1 to lc_3 and li_1 are per-branch scratch values. li_1 is the period
        ' count wherever Daily is overridden, and lc_1 is a threshold or loop cursor. lc_C is
        ' annual pay or a FICA amount in MA, a federal deduction in MO, and a per-exemption amount
        ' in NC. Every Decimal starts at zero, which several branches rely on when a status
        ' matches no inner Case.
        Dim lc_A As Decimal
        Dim lc_B As Decimal
        Dim lc_C As Decimal
        Dim lc_D As Decimal
        Dim lc_F As Decimal
        Dim lc_G As Decimal
        Dim lc_H As Decimal
        Dim lc_1 As Decimal
        Dim lc_2 As Decimal
        Dim lc_3 As Decimal
        Dim li_1 As Integer
        Dim li_ExemptionsA As Integer
        Dim li_ExemptionsB As Integer
        ' Read only by the CA branch, where False skips the deduction, bracket and division steps
        ' because the annual pay fell under the no-tax threshold.
        Dim lb_Calculate As Boolean
        Dim i As Integer

        ' Only the branch for the matching code runs, and all locals are freshly zeroed, so no
        ' value carries over between states or between calls.
        Select Case ao_PyDed.TaxState

            ' AL annualises with the raw Frequency value and has no Daily override. From that
            ' annual figure it subtracts a phased personal exemption, the annualised ac_FedAmount,
            ' a status credit and a per-dependent amount, then brackets and divides back to one
            ' period.
            Case "AL"
                ' brackets by marital status
                Select Case ao_PyDed.MaritalStatus
                    ' Statuses 0, 2, 3 and 4 share the narrower bands, and status 1 doubles both
                    ' thresholds. Any other status leaves all three entries at zero.
                    Case 0, 2, 3, 4
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.02
                        lc_FitBracket(1) = 500
                        lc_FitBracketAlloc(1) = 0.04
                        lc_FitBracket(2) = 3000
                        lc_FitBracketAlloc(2) = 0.05

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.02
                        lc_FitBracket(1) = 1000
                        lc_FitBracketAlloc(1) = 0.04
                        lc_FitBracket(2) = 6000
                        lc_FitBracketAlloc(2) = 0.05

                End Select

                ' The annual pay chooses both the exemption tier and the dependent tier below,
                ' then becomes the base from which everything is subtracted.
                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' the personal exemption phases out above a threshold of annual pay
                Select Case ao_PyDed.MaritalStatus
                    Case 0, 2

                        ' At or under 20499 the full 2500 applies, and above 30000 a flat 2000
                        ' applies. In between, the loop takes 25 off per 500 step started above
                        ' 20499. For an annual 21000, 20499 and 20999 are both below 21000, so two
                        ' steps give 2450 before the cursor reaches 21499 and stops.
                        If lc_AdjPayPot <= 20499 Then
                            lc_FitExemption = 2500
                        ElseIf lc_AdjPayPot <= 30000 Then
                            lc_FitExemption = 2500
                            lc_1 = 20499
                            While lc_1 < lc_AdjPayPot
                                lc_FitExemption = lc_FitExemption - 25
                                lc_1 = lc_1 + 500
                            End While
                        Else
                            lc_FitExemption = 2000
                        End If

                    ' Same phase-out shape with status 4 numbers: 88 off per 250 step above 10249.
                    ' For an annual 10500 the cursor passes 10249 and 10499, giving 3750 − 176 =
                    ' 3574. Above 15000 a flat 2000 applies.
                    Case 4
                        If lc_AdjPayPot <= 10249 Then
                            lc_FitExemption = 3750
                        ElseIf lc_AdjPayPot <= 15000 Then
                            lc_FitExemption = 3750
                            lc_1 = 10249
                            While lc_1 < lc_AdjPayPot
                                lc_FitExemption = lc_FitExemption - 88
                                lc_1 = lc_1 + 250
                            End While
                        Else
                            lc_FitExemption = 2000
                        End If

                    ' Status 1 starts at 7500 and loses 175 per 500 step above 20499; an annual
                    ' 21000 gives 7150. Above 30000 the figure is fixed at 4000.
                    Case 1
                        If lc_AdjPayPot <= 20499 Then
                            lc_FitExemption = 7500
                        ElseIf lc_AdjPayPot <= 30000 Then
                            lc_FitExemption = 7500
                            lc_1 = 20499
                            While lc_1 < lc_AdjPayPot
                                lc_FitExemption = lc_FitExemption - 175
                                lc_1 = lc_1 + 500
                            End While
                        Else
                            lc_FitExemption = 4000
                        End If

                    ' Status 3 starts at 4700 and loses 135 per step. Statuses outside 0 to 4
                    ' match no Case here and keep an exemption of zero.
                    Case 3
                        If lc_AdjPayPot <= 20499 Then
                            lc_FitExemption = 4700
                        ElseIf lc_AdjPayPot <= 30000 Then
                            lc_FitExemption = 4700
                            lc_1 = 20499
                            While lc_1 < lc_AdjPayPot
                                lc_FitExemption = lc_FitExemption - 135
                                lc_1 = lc_1 + 500
                            End While
                        Else
                            lc_FitExemption = 2000
                        End If
                End Select

                ' Uses the period's ac_FedAmount annualised with the same Frequency value as the
                ' pay, so both sides of the subtraction are yearly.
                lc_Deduction = ac_FedAmount * ae_Frequency

                ' Status 2 gets no credit, statuses 0 and 4 get 1500, and every other status,
                ' including unlisted codes, gets 3000.
                Select Case ao_PyDed.MaritalStatus
                    Case 2
                        lc_FitCredit = 0
                    Case 0, 4
                        lc_FitCredit = 1500
                    Case Else
                        lc_FitCredit = 3000
                End Select

                ' dependent exemptions depend on annual pay
                If lc_AdjPayPot <= 20000 Then
                    ' The rate per ExemptionsA steps down with annual pay: 1000 up to 20000, 500
                    ' up to 100000, and 300 above that. An annual 50000 with two dependents gives
                    ' 1000.
                    lc_G = 1000 * ao_PyDed.ExemptionsA
                ElseIf lc_AdjPayPot <= 100000 Then
                    lc_G = 500 * ao_PyDed.ExemptionsA
                Else
                    lc_G = 300 * ao_PyDed.ExemptionsA
                End If

                ' Worked example: status 0, annual 21000, ac_FedAmount 40 with a Frequency value
                ' of 26 (1040), credit 1500 and one dependent at 500. This gives 21000 − (2450 +
                ' 1040 + 1500 + 500) = 15510 going into the bracket step.
                lc_AdjPayPot = lc_AdjPayPot - (lc_FitExemption + lc_Deduction + lc_FitCredit + lc_G)


                ' Top index 2 matches the three bands filled above; the returned annual figure
                ' replaces lc_AdjPayPot.
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 2, lc_FitBracket, lc_FitBracketAlloc)

                ' Divides by the same Frequency value used to annualise, giving one period's
                ' share.
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' AZ works per period with no annualising or brackets. It takes a share of
            ' ac_FedAmount in proportion to this deduction's Pot against ac_FedPot, then scales
            ' that share by ExemptionsA read as a fraction of 10000.
            Case "AZ"
                ' Arizona
                ' percentage of the federal withholding allocated to this state

                If ac_FedPot = 0 Or ac_FedPot < ao_PyDed.Pot Then
                    ' When ac_FedPot is zero or smaller than Pot, the full federal amount is used.
                    ' The zero test also keeps the division below from running with a zero
                    ' divisor.
                    lc_FitAlloc = 1.0
                Else
                    ' Example: Pot 600 against ac_FedPot 1000 gives an allocation of 0.6.
                    lc_FitAlloc = ao_PyDed.Pot / ac_FedPot
                End If

                ' With ac_FedAmount 100 and the 0.6 allocation, the deduction is 60.
                lc_Deduction = ac_FedAmount * lc_FitAlloc


                ' ExemptionsA is divided by 10000 and converted to Decimal. A value of 270 gives
                ' 0.027, so 60 × 0.027 = 1.62 per period; a value of 0 gives 0.
                lc_AdjPayPot = lc_Deduction * _
                    CDec(ao_PyDed.ExemptionsA / 10000)

            ' AR uses one table for every marital status, with six bands filled up to index 5.
            Case "AR"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.01
                lc_FitBracket(1) = 3000
                lc_FitBracketAlloc(1) = 0.025
                lc_FitBracket(2) = 6000
                lc_FitBracketAlloc(2) = 0.035
                lc_FitBracket(3) = 9000
                lc_FitBracketAlloc(3) = 0.045
                lc_FitBracket(4) = 15000
                lc_FitBracketAlloc(4) = 0.06
                lc_FitBracket(5) = 25000
                lc_FitBracketAlloc(5) = 0.07

                ' figure numbers of payprocessing per year
                '52,26,24,12, daily is assumed 260

                li_1 = ae_Frequency
                ' Daily is replaced by 260 periods so that both annualising and the final division
                ' use the same count.
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                ' Annual pay is computed from li_1, not from ae_Frequency, so the Daily override
                ' takes effect.
                lc_AdjPayPot = ao_PyDed.Pot * li_1
                ' A flat 2000 comes off before bracketing. The per-exemption amount of 20 comes
                ' off the bracket result afterwards, so it reduces the annual figure returned by
                ' CalculateBracket rather than the pay it is applied to.
                lc_AdjPayPot = lc_AdjPayPot - 2000

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)

                ' figure exemptions
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 20)

                ' adjust for frequency
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' CA selects bands by status and zeroes the result for low annual pay. Otherwise it
            ' takes 1000 per ExemptionsB and a status-based deduction off the pay, brackets it,
            ' and then subtracts 99 per ExemptionsA from the bracket result.
            Case "CA"
                'yearly brackets are used so adjust for number of pay periods
                ' low income is not taxed
                ' subtract 1000 per exemption b and the standard deduction
                ' subtract 99 per exemption a after bracketing

                Select Case ao_PyDed.MaritalStatus
                    ' Status 0 table; status 1 roughly doubles these thresholds, and status 2 has
                    ' its own. The last band begins at 1000000, and all three tables fill indexes
                    ' 0 to 6.
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.01
                        lc_FitBracket(1) = 7168
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 16994
                        lc_FitBracketAlloc(2) = 0.04
                        lc_FitBracket(3) = 26821
                        lc_FitBracketAlloc(3) = 0.06
                        lc_FitBracket(4) = 37233
                        lc_FitBracketAlloc(4) = 0.08
                        lc_FitBracket(5) = 47055
                        lc_FitBracketAlloc(5) = 0.093
                        lc_FitBracket(6) = 1000000
                        lc_FitBracketAlloc(6) = 0.103

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.01
                        lc_FitBracket(1) = 14336
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 33988
                        lc_FitBracketAlloc(2) = 0.04
                        lc_FitBracket(3) = 53642
                        lc_FitBracketAlloc(3) = 0.06
                        lc_FitBracket(4) = 74466
                        lc_FitBracketAlloc(4) = 0.08
                        lc_FitBracket(5) = 94110
                        lc_FitBracketAlloc(5) = 0.093
                        lc_FitBracket(6) = 1000000
                        lc_FitBracketAlloc(6) = 0.103

                    Case 2
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.01
                        lc_FitBracket(1) = 14345
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 33989
                        lc_FitBracketAlloc(2) = 0.04
                        lc_FitBracket(3) = 43814
                        lc_FitBracketAlloc(3) = 0.06
                        lc_FitBracket(4) = 54226
                        lc_FitBracketAlloc(4) = 0.08
                        lc_FitBracket(5) = 64050
                        lc_FitBracketAlloc(5) = 0.093
                        lc_FitBracket(6) = 1000000
                        lc_FitBracketAlloc(6) = 0.103

                End Select


                ' figure numbers of payprocessing per year
                '52,26,24,12, daily is assumed 260

                li_1 = ae_Frequency
                ' Daily becomes 260 here as well, and li_1 carries that count through to the final
                ' division.
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' Starts True so that any status not tested below, including statuses outside 0 to
                ' 2, goes on to the full calculation.
                lb_Calculate = True
                Select Case ao_PyDed.MaritalStatus

                    ' For an annual 12000 this sets the result to 0 and skips the rest; an annual
                    ' 12226 or more carries on.
                    Case 0
                        ' less then 12226 no tax
                        If lc_AdjPayPot < 12226 Then
                            lc_AdjPayPot = 0
                            lb_Calculate = False
                        End If

                    Case 1
                        ' If exemptions <= 1 then the under 12226
                        If ao_PyDed.ExemptionsA <= 1 Then
                            ' For status 1, the ExemptionsA count chooses between the single
                            ' threshold (12226) and the doubled one (24452), and the standard
                            ' deduction further down makes the same split.
                            If lc_AdjPayPot < 12226 Then
                                lc_AdjPayPot = 0
                                lb_Calculate = False
                            End If
                        End If

                        ' With two or more ExemptionsA the threshold doubles. An annual 20000 is
                        ' then zeroed, although it would pass the 12226 test.
                        If ao_PyDed.ExemptionsA >= 2 Then
                            If lc_AdjPayPot < 24452 Then
                                lc_AdjPayPot = 0
                                lb_Calculate = False
                            End If
                        End If

                    ' Status 2 always uses the doubled threshold of 24452.
                    Case 2
                        If lc_AdjPayPot < 24452 Then
                            lc_AdjPayPot = 0
                            lb_Calculate = False
                        End If

                End Select

                ' once we go by and process the maritial status then go on and finish
                If lb_Calculate Then
                    ' subtract out the dependents allowances
                    lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsB * 1000)

                    ' subtract out the standard deduction
                    Select Case ao_PyDed.MaritalStatus
                        ' Example: status 0, annual 20000, one ExemptionsB. This gives 20000 −
                        ' 1000 − 3692 = 15308 before bracketing. Statuses outside 0 to 2 get no
                        ' standard deduction here, and their bracket arrays are all zero.
                        Case 0
                            lc_AdjPayPot = lc_AdjPayPot - 3692
                        Case 1
                            If ao_PyDed.ExemptionsA <= 1 Then
                                lc_AdjPayPot = lc_AdjPayPot - 3692
                            End If

                            If ao_PyDed.ExemptionsA >= 2 Then
                                lc_AdjPayPot = lc_AdjPayPot - 7384
                            End If
                        Case 2
                            lc_AdjPayPot = lc_AdjPayPot - 7384
                    End Select

                    ' Account for bracketing
                    lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 6, lc_FitBracket, lc_FitBracketAlloc)

                    ' figure exemptions
                    lc_AdjPayPot = lc_AdjPayPot - (99 * ao_PyDed.ExemptionsA)

                    ' adjust for frequency
                    lc_AdjPayPot = lc_AdjPayPot / li_1

                End If

            ' CO has two status tables whose first band carries a zero rate. It subtracts 3400 per
            ' ExemptionsA from the annual pay, brackets with top index 1 and divides back by the
            ' raw Frequency value.
            Case "CO"
                ' only two statuses and no alter due to actual fed exemption
                Select Case ao_PyDed.MaritalStatus
                    ' Status 0 pays nothing on the first 1900 and 4.63% on the rest; status 1
                    ' moves the start of the taxed band to 7200.
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 1900
                        lc_FitBracketAlloc(1) = 0.0463


                    ' Statuses other than 0 and 1 leave both entries at zero.
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 7200
                        lc_FitBracketAlloc(1) = 0.0463

                End Select

                ' figure numbers of payprocessing per year

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency


                ' subtract exemptions
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3400)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 1, lc_FitBracket, lc_FitBracketAlloc)

                ' adjust for frequency
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' CT works on annual pay from the raw Frequency value. It finds a status-based
            ' exemption that phases out in 1000 steps, computes a two-rate tax on the remainder,
            ' and then reduces that tax by a credit fraction looked up from the annual pay.
            Case "CT"
                ' subtract personal exemption
                ' figure the tax on the rest
                ' reduce the tax by the credit that applies to the annual pay

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' Status 4 zeroes everything, and status 3 gets no exemption. The other listed
                ' statuses phase their exemption out linearly, and unlisted statuses keep an
                ' exemption of zero.
                Select Case ao_PyDed.MaritalStatus

                    ' Between 24000 and 35000 the exemption falls by 1000 for each full 1000 above
                    ' 24000.01. For an annual 26500, Int(2499.99 / 1000) = 2, so the exemption is
                    ' 11000 − 2000 = 9000. At exactly 35000, Int gives 10 and the result is 1000;
                    ' above 35000 it is 0.
                    Case 0
                        If lc_AdjPayPot <= 24000 Then
                            lc_FitExemption = 12000
                        ElseIf lc_AdjPayPot > 35000 Then
                            lc_FitExemption = 0
                        Else
                            lc_FitExemption = 11000 - (Int((lc_AdjPayPot - 24000.01D) / 1000) * 1000)
                        End If

                    ' Same shape with status 1 limits: 19000 up to 38000, dropping to 0 above
                    ' 56000.
                    Case 1
                        If lc_AdjPayPot <= 38000 Then
                            lc_FitExemption = 19000
                        ElseIf lc_AdjPayPot > 56000 Then
                            lc_FitExemption = 0
                        Else
                            lc_FitExemption = 18000 - (Int((lc_AdjPayPot - 38000.01D) / 1000) * 1000)
                        End If

                    ' Status 2 keeps 24000 up to 48000 and loses it entirely above 71000.
                    Case 2
                        If lc_AdjPayPot <= 48000 Then
                            lc_FitExemption = 24000
                        ElseIf lc_AdjPayPot > 71000 Then
                            lc_FitExemption = 0
                        Else
                            lc_FitExemption = 23000 - (Int((lc_AdjPayPot - 48000.01D) / 1000) * 1000)
                        End If

                    Case 3
                        lc_FitExemption = 0

                    ' Setting the pay to zero here also makes the tax and credit steps below
                    ' produce zero for status 4.
                    Case 4
                        lc_AdjPayPot = 0
                        lc_FitExemption = 0

                    Case 5
                        ' Status 5 keeps 13000 up to 26000 and loses it entirely above 38000.
                        If lc_AdjPayPot <= 26000 Then
                            lc_FitExemption = 13000
                        ElseIf lc_AdjPayPot > 38000 Then
                            lc_FitExemption = 0
                        Else
                            lc_FitExemption = 12000 - (Int((lc_AdjPayPot - 26000.01D) / 1000) * 1000)
                        End If


                End Select

                ' Annual pay less the exemption. This can go negative at low pay; the tax on it is
                ' then negative, but the credit fraction of 1 at those levels brings the result to
                ' zero.
                lc_Deduction = lc_AdjPayPot - lc_FitExemption

                ' Below each limit the rate is 3%. Above it the excess is taxed at 5% plus a fixed
                ' amount equal to 3% of the limit: 10000 gives 300, 16000 gives 480 and 20000
                ' gives 600. Status 5 uses the status 0 limit. For a taxable 17500 under status 0:
                ' (7500 × 0.05) + 300 = 675.
                Select Case ao_PyDed.MaritalStatus

                    Case 0, 3, 5
                        If lc_Deduction < 10000 Then
                            lc_Deduction = lc_Deduction * 0.03D
                        Else
                            lc_Deduction = ((lc_Deduction - 10000) * 0.05D) + 300
                        End If

                    Case 1
                        If lc_Deduction < 16000 Then
                            lc_Deduction = lc_Deduction * 0.03D
                        Else
                            lc_Deduction = ((lc_Deduction - 16000) * 0.05D) + 480
                        End If

                    Case 2
                        If lc_Deduction < 20000 Then
                            lc_Deduction = lc_Deduction * 0.03D
                        Else
                            lc_Deduction = ((lc_Deduction - 20000) * 0.05D) + 600
                        End If

                    Case 4
                        lc_Deduction = 0

                End Select

                ' Each table maps annual pay, not taxable pay, to the fraction of tax forgiven.
                ' Select Case takes the first clause that matches, and the bands start one cent
                ' above the previous band's top, so values with whole cents fall in exactly one
                ' band.
                Select Case ao_PyDed.MaritalStatus

                    Case 0
                        ' Example: annual 26500 under status 0 falls in 26000.01 To 26500, so the
                        ' fraction is 0.12. With the 675 tax above, that gives 675 × 0.88 = 594
                        ' for the year.
                        Select Case lc_AdjPayPot
                            Case Is <= 12000
                                lc_FitCredit = 1
                            Case 12000.01D To 15000
                                lc_FitCredit = 0.75
                            Case 15000.01D To 15500
                                lc_FitCredit = 0.7
                            Case 15500.01D To 16000
                                lc_FitCredit = 0.65
                            Case 16000.01D To 16500
                                lc_FitCredit = 0.6
                            Case 16500.01D To 17000
                                lc_FitCredit = 0.55
                            Case 17000.01D To 17500
                                lc_FitCredit = 0.5
                            Case 17500.01D To 18000
                                lc_FitCredit = 0.45
                            Case 18000.01D To 18500
                                lc_FitCredit = 0.4
                            Case 18500.01D To 20000
                                lc_FitCredit = 0.35
                            Case 20000.01D To 20500
                                lc_FitCredit = 0.3
                            Case 20500.01D To 21000
                                lc_FitCredit = 0.25
                            Case 21000.01D To 21500
                                lc_FitCredit = 0.2
                            Case 21500.01D To 25000
                                lc_FitCredit = 0.15
                            Case 25000.01D To 25500
                                lc_FitCredit = 0.14
                            Case 25500.01D To 26000
                                lc_FitCredit = 0.13
                            Case 26000.01D To 26500
                                lc_FitCredit = 0.12
                            Case 26500.01D To 27000
                                lc_FitCredit = 0.11
                            Case 27000.01D To 48000
                                lc_FitCredit = 0.1
                            Case 48000.01D To 48500
                                lc_FitCredit = 0.09
                            Case 48500.01D To 49000
                                lc_FitCredit = 0.08
                            Case 49000.01D To 49500
                                lc_FitCredit = 0.07
                            Case 49500.01D To 50000
                                lc_FitCredit = 0.06
                            Case 50000.01D To 50500
                                lc_FitCredit = 0.05
                            Case 50500.01D To 51000
                                lc_FitCredit = 0.04
                            Case 51000.01D To 51500
                                lc_FitCredit = 0.03
                            Case 51500.01D To 52000
                                lc_FitCredit = 0.02
                            Case 52000.01D To 52500
                                lc_FitCredit = 0.01
                            Case Else
                                lc_FitCredit = 0

                        End Select

                    Case 1
                        Select Case lc_AdjPayPot
                            Case Is <= 19000
                                lc_FitCredit = 1
                            Case 19000.01D To 24000
                                lc_FitCredit = 0.75
                            Case 24000.01D To 24500
                                lc_FitCredit = 0.7
                            Case 24500.01D To 25000
                                lc_FitCredit = 0.65
                            Case 25000.01D To 25500
                                lc_FitCredit = 0.6
                            Case 25500.01D To 26000
                                lc_FitCredit = 0.55
                            Case 26000.01D To 26500
                                lc_FitCredit = 0.5
                            Case 26500.01D To 27000
                                lc_FitCredit = 0.45
                            Case 27000.01D To 27500
                                lc_FitCredit = 0.4
                            Case 27500.01D To 34000
                                lc_FitCredit = 0.35
                            Case 34000.01D To 34500
                                lc_FitCredit = 0.3
                            Case 34500.01D To 35000
                                lc_FitCredit = 0.25
                            Case 35000.01D To 35500
                                lc_FitCredit = 0.2
                            Case 35500.01D To 44000
                                lc_FitCredit = 0.15
                            Case 44000.01D To 44500
                                lc_FitCredit = 0.14
                            Case 44500.01D To 45000
                                lc_FitCredit = 0.13
                            Case 45000.01D To 45500
                                lc_FitCredit = 0.12
                            Case 45500.01D To 46000
                                lc_FitCredit = 0.11
                            Case 46000.01D To 74000
                                lc_FitCredit = 0.1
                            Case 74000.01D To 74500
                                lc_FitCredit = 0.09
                            Case 74500.01D To 75000
                                lc_FitCredit = 0.08
                            Case 75000.01D To 75500
                                lc_FitCredit = 0.07
                            Case 75500.01D To 76000
                                lc_FitCredit = 0.06
                            Case 76000.01D To 76500
                                lc_FitCredit = 0.05
                            Case 76500.01D To 77000
                                lc_FitCredit = 0.04
                            Case 77000.01D To 77500
                                lc_FitCredit = 0.03
                            Case 77500.01D To 78000
                                lc_FitCredit = 0.02
                            Case 78000.01D To 78500
                                lc_FitCredit = 0.01
                            ' 78500 exactly already matched the 0.01 band above, because the first
                            ' matching clause wins; only pay above 78500 reaches this clause and
                            ' gets 0.
                            Case Is >= 78500
                                lc_FitCredit = 0

                        End Select

                    Case 2
                        Select Case lc_AdjPayPot
                            Case Is <= 24000
                                lc_FitCredit = 1
                            Case 24000.01D To 30000
                                lc_FitCredit = 0.75
                            Case 30000.01D To 30500
                                lc_FitCredit = 0.7
                            Case 30500.01D To 31000
                                lc_FitCredit = 0.65
                            Case 31000.01D To 31500
                                lc_FitCredit = 0.6
                            Case 31500.01D To 32000
                                lc_FitCredit = 0.55
                            Case 32000.01D To 32500
                                lc_FitCredit = 0.5
                            Case 32500.01D To 33000
                                lc_FitCredit = 0.45
                            Case 33000.01D To 33500
                                lc_FitCredit = 0.4
                            Case 33500.01D To 40000
                                lc_FitCredit = 0.35
                            Case 40000.01D To 40500
                                lc_FitCredit = 0.3
                            Case 40500.01D To 41000
                                lc_FitCredit = 0.25
                            Case 41000.01D To 41500
                                lc_FitCredit = 0.2
                            Case 41500.01D To 50000
                                lc_FitCredit = 0.15
                            Case 50000.01D To 50500
                                lc_FitCredit = 0.14
                            Case 50500.01D To 51000
                                lc_FitCredit = 0.13
                            Case 51000.01D To 51500
                                lc_FitCredit = 0.12
                            Case 51500.01D To 52000
                                lc_FitCredit = 0.11
                            Case 52000.01D To 96000
                                lc_FitCredit = 0.1
                            Case 96000.01D To 96500
                                lc_FitCredit = 0.09
                            Case 96500.01D To 97000
                                lc_FitCredit = 0.08
                            Case 97000.01D To 97500
                                lc_FitCredit = 0.07
                            Case 97500.01D To 98000
                                lc_FitCredit = 0.06
                            Case 98000.01D To 98500
                                lc_FitCredit = 0.05
                            Case 98500.01D To 99000
                                lc_FitCredit = 0.04
                            Case 99000.01D To 99500
                                lc_FitCredit = 0.03
                            Case 99500.01D To 100000
                                lc_FitCredit = 0.02
                            Case 100000.01D To 100500
                                lc_FitCredit = 0.01
                            Case Is >= 100500
                                lc_FitCredit = 0

                        End Select

                    ' Statuses 3 and 4 get no credit; statuses outside 0 to 5 match no Case and
                    ' keep the initial zero.
                    Case 3, 4
                        lc_FitCredit = 0

                    Case 5
                        Select Case lc_AdjPayPot
                            Case Is <= 13000
                                lc_FitCredit = 1
                            Case 13000.01D To 16300
                                lc_FitCredit = 0.75
                            Case 16300.01D To 16800
                                lc_FitCredit = 0.7
                            Case 16800.01D To 17300
                                lc_FitCredit = 0.65
                            Case 17300.01D To 17800
                                lc_FitCredit = 0.6
                            Case 17800.01D To 18300
                                lc_FitCredit = 0.55
                            Case 18300.01D To 18800
                                lc_FitCredit = 0.5
                            Case 18800.01D To 19300
                                lc_FitCredit = 0.45
                            Case 19300.01D To 19800
                                lc_FitCredit = 0.4
                            Case 19800.01D To 21700
                                lc_FitCredit = 0.35
                            Case 21700.01D To 22200
                                lc_FitCredit = 0.3
                            Case 22200.01D To 22700
                                lc_FitCredit = 0.25
                            Case 22700.01D To 23200
                                lc_FitCredit = 0.2
                            Case 23200.01D To 27100
                                lc_FitCredit = 0.15
                            Case 27100.01D To 27600
                                lc_FitCredit = 0.14
                            Case 27600.01D To 28100
                                lc_FitCredit = 0.13
                            Case 28100.01D To 28600
                                lc_FitCredit = 0.12
                            Case 28600.01D To 29100
                                lc_FitCredit = 0.11
                            Case 29100.01D To 52000
                                lc_FitCredit = 0.1
                            Case 52000.01D To 52500
                                lc_FitCredit = 0.09
                            Case 52500.01D To 53000
                                lc_FitCredit = 0.08
                            Case 53000.01D To 53500
                                lc_FitCredit = 0.07
                            Case 53500.01D To 54000
                                lc_FitCredit = 0.06
                            Case 54000.01D To 54500
                                lc_FitCredit = 0.05
                            Case 54500.01D To 55000
                                lc_FitCredit = 0.04
                            Case 55000.01D To 55500
                                lc_FitCredit = 0.03
                            Case 55500.01D To 56000
                                lc_FitCredit = 0.02
                            Case 56000.01D To 56500
                                lc_FitCredit = 0.01
                            Case Else
                                lc_FitCredit = 0
                        End Select
                End Select

                ' Applies the credit as a reduction of the tax, then divides by the raw Frequency
                ' value. With 594 and a Frequency value of 26 this is about 22.85 per period
                ' before rounding.
                lc_AdjPayPot = lc_Deduction * (1 - lc_FitCredit)
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' DE uses one table for every status. It takes a status-based standard deduction off
            ' the annual pay, brackets with top index 6, subtracts 110 per ExemptionsA from the
            ' bracket result, and divides back.
            Case "DE"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0
                lc_FitBracket(1) = 2000
                lc_FitBracketAlloc(1) = 0.022
                lc_FitBracket(2) = 5000
                lc_FitBracketAlloc(2) = 0.039
                lc_FitBracket(3) = 10000
                lc_FitBracketAlloc(3) = 0.048
                lc_FitBracket(4) = 20000
                lc_FitBracketAlloc(4) = 0.052
                lc_FitBracket(5) = 25000
                lc_FitBracketAlloc(5) = 0.0555
                lc_FitBracket(6) = 60000
                lc_FitBracketAlloc(6) = 0.0595

                ' figure numbers of payprocessing per year
                '52,26,24,12, daily is assumed 300

                li_1 = ae_Frequency
                ' For DE, Daily counts as 300 periods.
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 300
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' standard deduction by marital status
                Select Case ao_PyDed.MaritalStatus
                    ' lc_FitCredit carries the standard deduction here. Statuses 0 and 2 get 3250,
                    ' status 1 gets 6500, and other statuses get none.
                    Case 0
                        lc_FitCredit = 3250
                    Case 1
                        lc_FitCredit = 6500
                    Case 2
                        lc_FitCredit = 3250
                End Select

                lc_AdjPayPot = lc_AdjPayPot - lc_FitCredit

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 6, lc_FitBracket, lc_FitBracketAlloc)

                ' now subtract the regular 110 dollars per exemption
                lc_FitExemption = ao_PyDed.ExemptionsA * 110D
                ' 110 per ExemptionsA comes off the annual bracket result; three exemptions remove
                ' 330 a year.
                lc_AdjPayPot = lc_AdjPayPot - lc_FitExemption

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' DC subtracts 1750 per ExemptionsA from the annual pay at the raw Frequency value,
            ' brackets with top index 3 and divides back.
            Case "DC"
                Select Case ao_PyDed.MaritalStatus
                    ' Statuses 0 and 2 start taxing at 4200, statuses 1 and 3 at 2100, and both
                    ' tables share the upper thresholds. Other statuses leave all four entries at
                    ' zero.
                    Case 0, 2

                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.0
                        lc_FitBracket(1) = 4200
                        lc_FitBracketAlloc(1) = 0.04
                        lc_FitBracket(2) = 10000
                        lc_FitBracketAlloc(2) = 0.06
                        lc_FitBracket(3) = 40000
                        lc_FitBracketAlloc(3) = 0.085

                    Case 1, 3
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.0
                        lc_FitBracket(1) = 2100
                        lc_FitBracketAlloc(1) = 0.04
                        lc_FitBracket(2) = 10000
                        lc_FitBracketAlloc(2) = 0.06
                        lc_FitBracket(3) = 40000
                        lc_FitBracketAlloc(3) = 0.085


                End Select

                ' figure numbers of payprocessing per year

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' this will just take care of the dependents thing
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1750D)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 3, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' GA picks bands by status, subtracts a status standard amount, 2700 per ExemptionsA
            ' and 3000 per ExemptionsB, brackets with top index 5, and divides by the raw
            ' Frequency value.
            Case "GA"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.01
                        lc_FitBracket(1) = 750
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 2250
                        lc_FitBracketAlloc(2) = 0.03
                        lc_FitBracket(3) = 3750
                        lc_FitBracketAlloc(3) = 0.04
                        lc_FitBracket(4) = 5250
                        lc_FitBracketAlloc(4) = 0.05
                        lc_FitBracket(5) = 7000
                        lc_FitBracketAlloc(5) = 0.06
                    Case 1, 3
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.01
                        lc_FitBracket(1) = 500
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 1500
                        lc_FitBracketAlloc(2) = 0.03
                        lc_FitBracket(3) = 2500
                        lc_FitBracketAlloc(3) = 0.04
                        lc_FitBracket(4) = 3500
                        lc_FitBracketAlloc(4) = 0.05
                        lc_FitBracket(5) = 5000
                        lc_FitBracketAlloc(5) = 0.06
                    Case 2, 4
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.01
                        lc_FitBracket(1) = 1000
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 3000
                        lc_FitBracketAlloc(2) = 0.03
                        lc_FitBracket(3) = 5000
                        lc_FitBracketAlloc(3) = 0.04
                        lc_FitBracket(4) = 7000
                        lc_FitBracketAlloc(4) = 0.05
                        lc_FitBracket(5) = 10000
                        lc_FitBracketAlloc(5) = 0.06
                End Select

                ' Change to hardwire this here because changes each year and these should go in the rates table anyway. 
                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' Status 2 deducts 3000, statuses 0 and 4 deduct 2300, and statuses 1 and 3 deduct
                ' 1500. Status codes above 4 get no deduction, and their arrays are zero as well.
                Select Case ao_PyDed.MaritalStatus
                    Case 2
                        lc_AdjPayPot = lc_AdjPayPot - 3000

                    Case 0, 4
                        lc_AdjPayPot = lc_AdjPayPot - 2300

                    Case 1, 3
                        lc_AdjPayPot = lc_AdjPayPot - 1500
                End Select

                ' Example: annual 30000, status 0, two ExemptionsA and one ExemptionsB. This gives
                ' 30000 − 2300 − 5400 − 3000 = 19300 before bracketing.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 2700D)
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsB * 3000D)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' HI zeroes status 3 outright. Otherwise it subtracts 1040 per ExemptionsA from the
            ' annual pay, brackets with top index 6 and divides back.
            Case "HI"
                ' take gross - exemptions then bracket
                Select Case ao_PyDed.MaritalStatus
                    Case 0, 2
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.014
                        lc_FitBracket(1) = 2400
                        lc_FitBracketAlloc(1) = 0.032
                        lc_FitBracket(2) = 4800
                        lc_FitBracketAlloc(2) = 0.055
                        lc_FitBracket(3) = 9600
                        lc_FitBracketAlloc(3) = 0.064
                        lc_FitBracket(4) = 14400
                        lc_FitBracketAlloc(4) = 0.068
                        lc_FitBracket(5) = 19200
                        lc_FitBracketAlloc(5) = 0.072
                        lc_FitBracket(6) = 24000
                        lc_FitBracketAlloc(6) = 0.076
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.014
                        lc_FitBracket(1) = 4800
                        lc_FitBracketAlloc(1) = 0.032
                        lc_FitBracket(2) = 9600
                        lc_FitBracketAlloc(2) = 0.055
                        lc_FitBracket(3) = 19200
                        lc_FitBracketAlloc(3) = 0.064
                        lc_FitBracket(4) = 28800
                        lc_FitBracketAlloc(4) = 0.068
                        lc_FitBracket(5) = 38400
                        lc_FitBracketAlloc(5) = 0.072
                        lc_FitBracket(6) = 48000
                        lc_FitBracketAlloc(6) = 0.076
                End Select

                ' Status 3 skips the whole calculation. Statuses other than 0 to 3 still run it,
                ' but their arrays are all zero.
                If ao_PyDed.MaritalStatus = 3 Then
                    lc_AdjPayPot = 0
                Else
                    lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                    ' Example: annual 26000 with two ExemptionsA leaves 23920 for bracketing.
                    lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1040D)

                    ' Account for bracketing
                    lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 6, lc_FitBracket, lc_FitBracketAlloc)

                    ' figure the pay period amount
                    lc_AdjPayPot = lc_AdjPayPot / ae_Frequency
                End If

            ' ID uses a fixed 3500 per ExemptionsA and counts Daily as 260. The per-period result
            ' is rounded to a whole dollar here and rounded again at the end of the method.
            Case "ID"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 1950
                        lc_FitBracketAlloc(1) = 0.016
                        lc_FitBracket(2) = 3222
                        lc_FitBracketAlloc(2) = 0.036
                        lc_FitBracket(3) = 4494
                        lc_FitBracketAlloc(3) = 0.041
                        lc_FitBracket(4) = 5766
                        lc_FitBracketAlloc(4) = 0.051
                        lc_FitBracket(5) = 7038
                        lc_FitBracketAlloc(5) = 0.061
                        lc_FitBracket(6) = 8310
                        lc_FitBracketAlloc(6) = 0.071
                        lc_FitBracket(7) = 11490
                        lc_FitBracketAlloc(7) = 0.074
                        lc_FitBracket(8) = 27391
                        lc_FitBracketAlloc(8) = 0.078

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 7400
                        lc_FitBracketAlloc(1) = 0.016
                        lc_FitBracket(2) = 9944
                        lc_FitBracketAlloc(2) = 0.036
                        lc_FitBracket(3) = 12488
                        lc_FitBracketAlloc(3) = 0.041
                        lc_FitBracket(4) = 15032
                        lc_FitBracketAlloc(4) = 0.051
                        lc_FitBracket(5) = 17576
                        lc_FitBracketAlloc(5) = 0.061
                        lc_FitBracket(6) = 20120
                        lc_FitBracketAlloc(6) = 0.071
                        lc_FitBracket(7) = 26480
                        lc_FitBracketAlloc(7) = 0.074
                        lc_FitBracket(8) = 58282
                        lc_FitBracketAlloc(8) = 0.078

                End Select

                ' The same per-exemption amount applies to every status; only the band table
                ' changes with status.
                lc_FitExemption = 3500

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                ' figure numbers of payprocessing per year
                '52,26,24,12, daily is assumed 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' Example: annual 40000 with two ExemptionsA leaves 33000 for the nine-band table.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * lc_FitExemption)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 8, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

                ' The value is already whole dollars, so the final cent rounding leaves it
                ' unchanged.
                lc_AdjPayPot = cGen.Round(lc_AdjPayPot, cEnum.Round.Dollar)

            ' IL is flat. The annual pay less 2000 per ExemptionsA and 1000 per ExemptionsB is
            ' divided back to one period and taxed at 3%.
            Case "IL"
                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 2000D)

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsB * 1000D)

                ' Example: Pot 1000 with a Frequency value of 52, one of each exemption. This
                ' gives 52000 − 3000 = 49000, divided by 52 is about 942.31, and 3% of that is
                ' about 28.27.
                lc_AdjPayPot = (lc_AdjPayPot / ae_Frequency) * 0.03

            ' IN follows the same shape as IL, with 1000 per ExemptionsA, 1500 per ExemptionsB and
            ' a 3.4% rate applied per period.
            Case "IN"
                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency


                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1000D)

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsB * 1500D)

                ' A negative remainder gives a negative amount, which the final check sets to
                ' zero.
                lc_AdjPayPot = (lc_AdjPayPot / ae_Frequency) * 0.034

            ' IA uses one nine-band table. It subtracts the annualised ac_FedAmount and a standard
            ' amount that depends on ExemptionsA, brackets, subtracts 40 per ExemptionsA from the
            ' result, and divides by li_1.
            Case "IA"

                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.0036
                lc_FitBracket(1) = 1300
                lc_FitBracketAlloc(1) = 0.0072
                lc_FitBracket(2) = 2600
                lc_FitBracketAlloc(2) = 0.0243
                lc_FitBracket(3) = 5200
                lc_FitBracketAlloc(3) = 0.045
                lc_FitBracket(4) = 11700
                lc_FitBracketAlloc(4) = 0.0612
                lc_FitBracket(5) = 19500
                lc_FitBracketAlloc(5) = 0.0648
                lc_FitBracket(6) = 26000
                lc_FitBracketAlloc(6) = 0.068
                lc_FitBracket(7) = 39000
                lc_FitBracketAlloc(7) = 0.0792
                lc_FitBracket(8) = 58500
                lc_FitBracketAlloc(8) = 0.0898

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' Iowa deducts the federal withholding

                lc_AdjPayPot = lc_AdjPayPot - (ac_FedAmount * li_1)

                ' Two or more ExemptionsA take 4060 off; zero or one takes 1650. Example: annual
                ' 30000 with federal 3000 and two exemptions leaves 22940 for bracketing.
                If ao_PyDed.ExemptionsA >= 2 Then
                    lc_AdjPayPot = lc_AdjPayPot - 4060
                Else
                    lc_AdjPayPot = lc_AdjPayPot - 1650
                End If

                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 8, lc_FitBracket, lc_FitBracketAlloc)

                ' Applied after bracketing, so the 40 per exemption reduces the annual bracket
                ' result directly.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 40)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' KS chooses status 0 or status 1 bands, with a zero-rate first band. It subtracts
            ' 2250 per ExemptionsA, brackets with top index 3 and divides by li_1, with Daily
            ' counted as 260.
            Case "KS"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 3000
                        lc_FitBracketAlloc(1) = 0.035
                        lc_FitBracket(2) = 18000
                        lc_FitBracketAlloc(2) = 0.0625
                        lc_FitBracket(3) = 33000
                        lc_FitBracketAlloc(3) = 0.0645

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 6000
                        lc_FitBracketAlloc(1) = 0.035
                        lc_FitBracket(2) = 36000
                        lc_FitBracketAlloc(2) = 0.0625
                        lc_FitBracket(3) = 66000
                        lc_FitBracketAlloc(3) = 0.0645

                End Select

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' Statuses other than 0 and 1 have all-zero arrays, but the subtraction still
                ' runs.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 2250D)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 3, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' KY uses one six-band table for every status. It takes a flat 2190 off the annual
            ' pay, brackets, then takes 20 per ExemptionsA off the bracket result.
            Case "KY"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.02
                lc_FitBracket(1) = 3000
                lc_FitBracketAlloc(1) = 0.03
                lc_FitBracket(2) = 4000
                lc_FitBracketAlloc(2) = 0.04
                lc_FitBracket(3) = 5000
                lc_FitBracketAlloc(3) = 0.05
                lc_FitBracket(4) = 8000
                lc_FitBracketAlloc(4) = 0.058
                lc_FitBracket(5) = 75000
                lc_FitBracketAlloc(5) = 0.06

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12
                '   daily is based on a 277 working day year

                li_1 = ae_Frequency
                ' For KY, Daily counts as 277 periods, both here and in the final division.
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 277
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                lc_AdjPayPot = lc_AdjPayPot - 2190

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)


                ' Example: annual 40000 gives 37810 going into the bracket step; with three
                ' ExemptionsA, 60 then comes off its result.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 20D)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' LA never calls CalculateBracket. Both paths build the per-period amount from rates
            ' applied directly to Pot, less the same rates applied to the per-period exemption
            ' value of 4500 per ExemptionsA plus 1000 per ExemptionsB.
            Case "LA"

                ' ad_PayDate picks between two formulas. Pay dates in months 1 to 6 use the
                ' three-tier per-period calculation below; months 7 to 12 use the step-rate
                ' calculation in the Else branch.
                If ad_PayDate.Month < 7 Then
                    ' limits depend on the number of exemptions
                    li_ExemptionsA = ao_PyDed.ExemptionsA
                    ' The exemption counts are copied into Integer locals for the first-half
                    ' formula.
                    li_ExemptionsB = ao_PyDed.ExemptionsB

                    ' Zero or one ExemptionsA use tier limits of 12500 and 25000; any other count
                    ' doubles them to 25000 and 50000.
                    If li_ExemptionsA = 0 Or li_ExemptionsA = 1 Then
                        lc_1 = 12500
                        lc_2 = 25000
                    Else
                        lc_1 = 25000
                        lc_2 = 50000
                    End If

                    ' Every tier below compares Pot with an annual limit divided by ae_Frequency,
                    ' so the whole first-half path stays per period.
                    lc_3 = ao_PyDed.Pot
                    ' Base tier: 2.1% of all positive pay.
                    If lc_3 > 0 Then lc_C = lc_3 * 0.021D Else lc_C = 0
                    ' Extra 1.35% on the part of Pot above the first limit per period.
                    If lc_3 > (lc_1 / ae_Frequency) Then lc_D = 0.0135D * (lc_3 - (lc_1 / ae_Frequency)) _
                        Else lc_D = 0

                    ' A further 1.35% on the part above the second limit, so pay above both limits
                    ' bears 2.1% + 1.35% + 1.35%.
                    If lc_3 > (lc_2 / ae_Frequency) Then lc_F = 0.0135D * (lc_3 - (lc_2 / ae_Frequency)) _
                        Else lc_F = 0

                    ' The exemption value per period at the base 2.1% rate. With one ExemptionsA
                    ' and a Frequency value of 26: 4500 / 26 × 0.021 ≈ 3.63.
                    lc_G = 0.021D * (((li_ExemptionsA * 4500D) + (li_ExemptionsB * 1000D)) / ae_Frequency)

                    ' Only exemption value above the first limit earns the extra 1.35% offset. The
                    ' comparison uses the annual total, while the offset is divided per period.
                    If (li_ExemptionsA * 4500) + (li_ExemptionsB * 1000) > lc_1 Then
                        lc_H = 0.0135D * ((((li_ExemptionsA * 4500) + (li_ExemptionsB * 1000)) - lc_1) / _
                            ae_Frequency)
                    Else
                        lc_H = 0
                    End If

                    ' Worked example: Pot 1000, Frequency value 26, one ExemptionsA. C = 21, D ≈
                    ' 0.0135 × (1000 − 480.77) ≈ 7.01, F ≈ 0.0135 × (1000 − 961.54) ≈ 0.52, G ≈
                    ' 3.63 and H = 0, so the result is about 24.89. A negative total becomes 0.
                    If (((lc_C + lc_D) + lc_F) - (lc_G + lc_H)) > 0 Then lc_AdjPayPot = _
                        ((lc_C + lc_D) + lc_F) - (lc_G + lc_H) _
                    Else lc_AdjPayPot = 0

                Else
                    'first lets figure out the exemptions or allowances

                    ' this will just take care of the dependents thing
                    lc_C = 0.021D * (((ao_PyDed.ExemptionsA * 4500D) + (ao_PyDed.ExemptionsB * 1000D)) / _
                        ae_Frequency)

                    ' the stuff over 25000
                    lc_D = 0.016D * ((((ao_PyDed.ExemptionsA * 4500D) + (ao_PyDed.ExemptionsB * 1000D)) - _
                        25000) / ae_Frequency)

                    'this will not let it go negative
                    If lc_D < 0 Then lc_D = 0

                    ' this is the step rate

                    lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                    ' In the second-half path the annual pay chooses the formula. Status 0 uses
                    ' limits of 12500 and 50000 with a middle rate of 1.6%; all other statuses use
                    ' 25000 and 100000 with 1.65%. These results are not floored here, so the
                    ' final check after the Select clamps them.
                    If ao_PyDed.MaritalStatus = 0 Then
                        If lc_AdjPayPot <= 12500 Then
                            ' Only the base rate applies, less the exemption offsets computed
                            ' above.
                            lc_AdjPayPot = 0.021D * ao_PyDed.Pot - (lc_C + lc_D)
                        ElseIf (lc_AdjPayPot > 12500 And lc_AdjPayPot <= 50000) Then
                            ' Adds 1.6% on Pot above 12500 per period. With a Frequency value of
                            ' 26, that is the part above about 480.77.
                            lc_AdjPayPot = 0.021D * ao_PyDed.Pot + 0.016D * (ao_PyDed.Pot - 12500D / _
                                ae_Frequency) - (lc_C + lc_D)
                        Else
                            lc_AdjPayPot = 0.021D * ao_PyDed.Pot + 0.016D * (ao_PyDed.Pot - 12500D / _
                                ae_Frequency) + 0.0135D * (ao_PyDed.Pot - 50000D / ae_Frequency) - (lc_C + lc_D)
                        End If

                    Else
                        ' Same three tiers for statuses other than 0, with doubled limits.
                        If lc_AdjPayPot <= 25000 Then
                            lc_AdjPayPot = 0.021D * ao_PyDed.Pot - (lc_C + lc_D)
                        ElseIf (lc_AdjPayPot > 25000 And lc_AdjPayPot <= 100000) Then
                            lc_AdjPayPot = 0.021D * ao_PyDed.Pot + 0.0165D * (ao_PyDed.Pot - 25000D / _
                                ae_Frequency) - (lc_C + lc_D)
                        Else
                            lc_AdjPayPot = 0.021D * ao_PyDed.Pot + 0.0165D * (ao_PyDed.Pot - 25000D / _
                                ae_Frequency) + 0.0135D * (ao_PyDed.Pot - 100000D / ae_Frequency) - (lc_C + lc_D)
                        End If
                    End If
                End If

            ' ME chooses status 0 or status 1 bands. It subtracts 2850 per ExemptionsA, brackets
            ' with top index 4, drops annual results under 40, divides by li_1 and rounds to a
            ' whole dollar.
            Case "ME"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 2850
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 7900
                        lc_FitBracketAlloc(2) = 0.045
                        lc_FitBracket(3) = 12900
                        lc_FitBracketAlloc(3) = 0.07
                        lc_FitBracket(4) = 23000
                        lc_FitBracketAlloc(4) = 0.085

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 6650
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 16800
                        lc_FitBracketAlloc(2) = 0.045
                        lc_FitBracket(3) = 26800
                        lc_FitBracketAlloc(3) = 0.07
                        lc_FitBracket(4) = 47000
                        lc_FitBracketAlloc(4) = 0.085

                End Select

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260


                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' Statuses other than 0 and 1 have zero arrays but still run these steps.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 2850D)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 4, lc_FitBracket, lc_FitBracketAlloc)

                ' should not calculate under a certain amount
                If lc_AdjPayPot < 40 Then lc_AdjPayPot = 0

                ' The 40 cut-off applies to the annual bracket result, before division, so it does
                ' not depend on pay frequency.
                lc_AdjPayPot = lc_AdjPayPot / li_1

                ' The value is already whole dollars, so the final rounding does not change it.
                lc_AdjPayPot = cGen.Round(lc_AdjPayPot, cEnum.Round.Dollar)

            ' MD chooses state bands by status group and a local rate from the code held in
            ' ExemptionsB. It takes a capped percentage deduction and 3200 per ExemptionsA off the
            ' annual pay, zeroes results under 5000, and then applies either the flat local rate
            ' or the state bands with the local rate added to each.
            Case "MD"
                Select Case ao_PyDed.MaritalStatus
                    ' Statuses 3, 4 and 5 get wider second and third bands; every other status,
                    ' including unlisted codes, uses the Case Else table.
                    Case 3, 4, 5
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.0475
                        lc_FitBracket(1) = 200000
                        lc_FitBracketAlloc(1) = 0.05
                        lc_FitBracket(2) = 350000
                        lc_FitBracketAlloc(2) = 0.0525
                        lc_FitBracket(3) = 500000
                        lc_FitBracketAlloc(3) = 0.055
                        lc_FitBracket(4) = 1000000
                        lc_FitBracketAlloc(4) = 0.0625
                    Case Else

                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.0475
                        lc_FitBracket(1) = 150000
                        lc_FitBracketAlloc(1) = 0.05
                        lc_FitBracket(2) = 300000
                        lc_FitBracketAlloc(2) = 0.0525
                        lc_FitBracket(3) = 500000
                        lc_FitBracketAlloc(3) = 0.055
                        lc_FitBracket(4) = 1000000
                        lc_FitBracketAlloc(4) = 0.0625
                End Select

                ' local rate by county code (exemption b)
                ' code 25 uses .03 flat
                Select Case ao_PyDed.ExemptionsB
                    ' ExemptionsB is read as a code here, not as a count. Codes outside 0 to 25
                    ' match no Case, leaving lc_D at zero, so only the state rates apply.
                    Case 0
                        lc_D = 0.0305
                    Case 1
                        lc_D = 0.0256
                    Case 2
                        lc_D = 0.0305
                    Case 3
                        lc_D = 0.0283
                    Case 4
                        lc_D = 0.028
                    Case 5
                        lc_D = 0.0263
                    Case 6
                        lc_D = 0.0305
                    Case 7
                        lc_D = 0.028
                    Case 8
                        lc_D = 0.029
                    Case 9
                        lc_D = 0.0262
                    Case 10
                        lc_D = 0.0296
                    Case 11
                        lc_D = 0.0265
                    Case 12
                        lc_D = 0.0306
                    Case 13
                        lc_D = 0.032
                    Case 14
                        lc_D = 0.0285
                    Case 15
                        lc_D = 0.032
                    Case 16
                        lc_D = 0.032
                    Case 17
                        lc_D = 0.0285
                    Case 18
                        lc_D = 0.03
                    Case 19
                        lc_D = 0.0315
                    Case 20
                        lc_D = 0.0225
                    Case 21
                        lc_D = 0.028
                    Case 22
                        lc_D = 0.031
                    Case 23
                        lc_D = 0.0125
                    Case 24
                        lc_D = 0
                    Case 25
                        lc_D = 0.03
                End Select

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' the deduction can't go over 2000
                ' and can't go under 1500
                lc_C = lc_AdjPayPot * 0.15
                ' 15% of annual pay held between 1500 and 2000: an annual 8000 gives 1500, 12000
                ' gives 1800 and 20000 gives 2000.
                If lc_C > 2000 Then lc_C = 2000
                If lc_C < 1500 Then lc_C = 1500

                ' Example: annual 20000 with one ExemptionsA gives 20000 − 2000 − 3200 = 14800.
                ' The 5000 test below then keeps it.
                lc_AdjPayPot = lc_AdjPayPot - lc_C

                ' figure exemption_reg
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3200)

                ' what is the lowest we can get ?
                If lc_AdjPayPot < 5000 Then lc_AdjPayPot = 0

                ' Code 25 applies only its flat 0.03 to the reduced annual pay and skips the state
                ' bands.
                If ao_PyDed.ExemptionsB = 25 Then
                    lc_AdjPayPot = lc_AdjPayPot * lc_D
                Else
                    ' Every other code adds its local rate to each of the five state rates. For
                    ' code 1, the first band becomes 0.0475 + 0.0256 = 0.0731.
                    For i = 0 To 4
                        lc_FitBracketAlloc(i) += lc_D
                    Next
                    lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 4, lc_FitBracket, lc_FitBracketAlloc)
                End If

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' MA works mostly per period. Low annual pay with exemptions gives zero. Otherwise Pot
            ' is reduced by a FICA and Medicare figure tied to a 2000 yearly limit and by
            ' per-period exemptions, taxed at 5.3%, then reduced by fixed status credits.
            Case "MA"
                'use pot and medicare for exceptions

                lc_C = ao_PyDed.Pot * ae_Frequency

                ' The 8000 test uses annual pay held in lc_C. With no ExemptionsA the test fails,
                ' and low pay is still taxed.
                If lc_C < 8000 And ao_PyDed.ExemptionsA > 0 Then
                    lc_AdjPayPot = 0
                Else

                    ' From here lc_C is reused for the FICA and Medicare figure, and the pay
                    ' figure is per period.
                    lc_AdjPayPot = ao_PyDed.Pot

                    ' reference ac_FICAMedYTD, ac_MedAmount, ac_FICAAmount
                    If ac_FICAMedYTD > 2000 Then
                        ' When ac_FICAMedYTD already exceeds 2000 before this payment, nothing is
                        ' subtracted.
                        lc_C = 0
                    Else
                        If (ac_FICAMedYTD + ac_FICAAmount + ac_MedAmount) <= 2000 Then
                            lc_C = ac_FICAAmount + ac_MedAmount
                        Else
                            ' Example: ac_FICAMedYTD 1900, ac_FICAAmount 80 and ac_MedAmount 30
                            ' total 2010, so 10 is subtracted.
                            lc_C = ac_FICAMedYTD + ac_FICAAmount + ac_MedAmount - 2000
                        End If
                    End If

                    'if the ficamedytd (before this time) goes over 2000 then 0
                    'if the ficamedytd thru this payment goes under 2000 then the whole ficamedamount goes in.
                    'otherwise ficamedytd + amt - 2000 (the amount over)

                    lc_AdjPayPot = lc_AdjPayPot - lc_C


                    ' Example: two ExemptionsA with a Frequency value of 26 remove (2000 + 3400) /
                    ' 26 ≈ 207.69 per period.
                    If ao_PyDed.ExemptionsA > 0 Then
                        '1000 per exemption plus 3400
                        lc_AdjPayPot = lc_AdjPayPot - (((ao_PyDed.ExemptionsA * 1000D) + 3400) / ae_Frequency)
                    End If

                    ' 5.3 percent is charged
                    lc_AdjPayPot = lc_AdjPayPot * 0.053D

                    ' Status 3 satisfies both this test and the next one, so it receives both
                    ' credits, 127.2 and 116.6 per year, each divided per period.
                    If ao_PyDed.MaritalStatus = 1 Or ao_PyDed.MaritalStatus = 3 Then
                        lc_AdjPayPot = lc_AdjPayPot - CDec(127.2 / ae_Frequency)
                    End If
                    If ao_PyDed.MaritalStatus = 2 Or ao_PyDed.MaritalStatus = 3 Then
                        lc_AdjPayPot = lc_AdjPayPot - CDec(116.6 / ae_Frequency)
                    End If

                End If

            ' MI is flat. The annual pay less 3600 per ExemptionsA is multiplied by 4.35% divided
            ' by the raw Frequency value, which annualises and divides back in one step. For
            ' example, 52000 − 3600 = 48400 × 0.0435 / 52 ≈ 40.49.
            Case "MI"

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3600D)

                'flat adj of 0.0435
                lc_AdjPayPot = lc_AdjPayPot * CDec(0.0435 / ae_Frequency)

            ' MN chooses status 0 or status 1 bands, subtracts 3650 per ExemptionsA and brackets
            ' with top index 3.
            Case "MN"

                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 2050
                        lc_FitBracketAlloc(1) = 0.0535
                        lc_FitBracket(2) = 24780
                        lc_FitBracketAlloc(2) = 0.0705
                        lc_FitBracket(3) = 76700
                        lc_FitBracketAlloc(3) = 0.0785

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 7750
                        lc_FitBracketAlloc(1) = 0.0535
                        lc_FitBracket(2) = 40970
                        lc_FitBracketAlloc(2) = 0.0705
                        lc_FitBracket(3) = 139720
                        lc_FitBracketAlloc(3) = 0.0785

                End Select

                li_1 = ae_Frequency
                ' MN counts Daily as 360 periods, unlike most branches here.
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 360
                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 360

                lc_AdjPayPot = ao_PyDed.Pot * li_1

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3650D)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 3, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' MS uses one table, starting at 3% and reaching 5% from 10000. It subtracts
            ' ExemptionsA and a status-based personal exemption from the annual pay, then brackets
            ' with top index 2.
            Case "MS"

                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.03
                lc_FitBracket(1) = 5000
                lc_FitBracketAlloc(1) = 0.04
                lc_FitBracket(2) = 10000
                lc_FitBracketAlloc(2) = 0.05

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' personal exemption by marital status
                Select Case ao_PyDed.MaritalStatus
                    ' Statuses 0 and 2 get 2300, status 1 gets 4600 and status 3 gets 3400; other
                    ' statuses get zero.
                    Case 0
                        lc_FitExemption = 2300
                    Case 1
                        lc_FitExemption = 2300 * 2
                    Case 2
                        lc_FitExemption = 2300
                    Case 3
                        lc_FitExemption = 3400
                End Select

                ' ExemptionsA is subtracted as it stands, with no multiplier, alongside the status
                ' amount.
                lc_AdjPayPot = lc_AdjPayPot - ao_PyDed.ExemptionsA - lc_FitExemption

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 2, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' MO uses one ten-band table. From the annual pay it subtracts a status standard
            ' amount, 2100 for the first ExemptionsA (3500 under status 3) and 1200 for each
            ' further one, plus the annualised ac_FedAmount capped by status. It then brackets
            ' with top index 9 and asks for whole-dollar rounding.
            Case "MO"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.015
                lc_FitBracket(1) = 1000
                lc_FitBracketAlloc(1) = 0.02
                lc_FitBracket(2) = 2000
                lc_FitBracketAlloc(2) = 0.025
                lc_FitBracket(3) = 3000
                lc_FitBracketAlloc(3) = 0.03
                lc_FitBracket(4) = 4000
                lc_FitBracketAlloc(4) = 0.035
                lc_FitBracket(5) = 5000
                lc_FitBracketAlloc(5) = 0.04
                lc_FitBracket(6) = 6000
                lc_FitBracketAlloc(6) = 0.045
                lc_FitBracket(7) = 7000
                lc_FitBracketAlloc(7) = 0.05
                lc_FitBracket(8) = 8000
                lc_FitBracketAlloc(8) = 0.055
                lc_FitBracket(9) = 9000
                lc_FitBracketAlloc(9) = 0.06

                li_1 = ae_Frequency

                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' federal withholding deduction, limited by marital status
                lc_C = ac_FedAmount * li_1

                ' Statuses outside 0 to 3 get none of these deductions and leave the federal
                ' amount uncapped.
                Select Case ao_PyDed.MaritalStatus

                    ' Example: status 0 with three ExemptionsA deducts 5450 + 2100 + 2 × 1200 =
                    ' 9950 before the federal amount.
                    Case 0
                        lc_AdjPayPot = lc_AdjPayPot - 5450

                        If ao_PyDed.ExemptionsA > 0 Then _
                            lc_AdjPayPot = lc_AdjPayPot - 2100

                        'another 1200 allowance for each dependent
                        If ao_PyDed.ExemptionsA > 1 Then _
                            lc_AdjPayPot = lc_AdjPayPot - ((ao_PyDed.ExemptionsA - 1) * 1200)

                        ' The annualised federal deduction is capped at 5000 for statuses 0, 1 and
                        ' 3, and at 10000 for status 2.
                        If lc_C > 5000 Then lc_C = 5000

                    Case 1
                        lc_AdjPayPot = lc_AdjPayPot - 5450
                        ' 2100 deduction for the first exemption
                        If ao_PyDed.ExemptionsA > 0 Then _
                            lc_AdjPayPot = lc_AdjPayPot - 2100

                        'another 1200 allowance for each dependent
                        If ao_PyDed.ExemptionsA > 1 Then _
                            lc_AdjPayPot = lc_AdjPayPot - ((ao_PyDed.ExemptionsA - 1) * 1200)

                        If lc_C > 5000 Then lc_C = 5000



                    ' Status 2 doubles the standard amount to 10900 and uses the higher federal
                    ' cap.
                    Case 2
                        lc_AdjPayPot = lc_AdjPayPot - 10900

                        ' 2100 deduction for the first exemption
                        If ao_PyDed.ExemptionsA > 0 Then _
                            lc_AdjPayPot = lc_AdjPayPot - 2100

                        'another 1200 allowance for each dependent
                        If ao_PyDed.ExemptionsA > 1 Then _
                            lc_AdjPayPot = lc_AdjPayPot - ((ao_PyDed.ExemptionsA - 1) * 1200)

                        If lc_C > 10000 Then lc_C = 10000

                    ' Status 3 has its own 8000 standard amount and a larger first-exemption
                    ' deduction.
                    Case 3
                        lc_AdjPayPot = lc_AdjPayPot - 8000

                        ' 3500 deduction for the first exemption
                        If ao_PyDed.ExemptionsA > 0 Then _
                            lc_AdjPayPot = lc_AdjPayPot - 3500

                        'another 1200 allowance for each dependent
                        If ao_PyDed.ExemptionsA > 1 Then _
                            lc_AdjPayPot = lc_AdjPayPot - ((ao_PyDed.ExemptionsA - 1) * 1200)

                        If lc_C > 5000 Then lc_C = 5000

                End Select


                ' Example: annual 40000, status 0, the 9950 above and federal 6000 capped to 5000
                ' gives 25050 going into the bracket step.
                lc_AdjPayPot = lc_AdjPayPot - lc_C

                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 9, lc_FitBracket, lc_FitBracketAlloc)

                lc_AdjPayPot = lc_AdjPayPot / li_1

                ' Setting Round here makes the shared tail round this amount to a whole dollar.
                ao_PyDed.Round = True

            ' MT uses one four-band table, subtracts 1900 per ExemptionsA from the annual pay at
            ' the raw Frequency value, brackets with top index 3 and asks for whole-dollar
            ' rounding.
            Case "MT"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.018
                lc_FitBracket(1) = 7000
                lc_FitBracketAlloc(1) = 0.044
                lc_FitBracket(2) = 15000
                lc_FitBracketAlloc(2) = 0.06
                lc_FitBracket(3) = 120000
                lc_FitBracketAlloc(3) = 0.066

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency


                ' flat allowance that changes each year to be inflated to whatever they put in the rules package
                ' for allowances
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1900D)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 3, lc_FitBracket, lc_FitBracketAlloc)
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency
                ' The final rounding reads this flag, so the MT amount is stored in whole dollars.
                ao_PyDed.Round = True

            ' NE chooses status 0 or status 1 bands, subtracts 1700 per ExemptionsA and brackets.
            ' When ExemptionsB is zero it raises the result to a minimum that is a percentage of
            ' the annual pay, chosen by pay date.
            Case "NE"

                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 2200
                        lc_FitBracketAlloc(1) = 0.0235
                        lc_FitBracket(2) = 4400
                        lc_FitBracketAlloc(2) = 0.0327
                        lc_FitBracket(3) = 15500
                        lc_FitBracketAlloc(3) = 0.0502
                        lc_FitBracket(4) = 22750
                        lc_FitBracketAlloc(4) = 0.062
                        lc_FitBracket(5) = 29000
                        lc_FitBracketAlloc(5) = 0.0659
                        lc_FitBracket(6) = 55000
                        lc_FitBracketAlloc(6) = 0.0695

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 6450
                        lc_FitBracketAlloc(1) = 0.0235
                        lc_FitBracket(2) = 9450
                        lc_FitBracketAlloc(2) = 0.0327
                        lc_FitBracket(3) = 23750
                        lc_FitBracketAlloc(3) = 0.0502
                        lc_FitBracket(4) = 37000
                        lc_FitBracketAlloc(4) = 0.062
                        lc_FitBracket(5) = 46000
                        lc_FitBracketAlloc(5) = 0.0659
                        lc_FitBracket(6) = 61000
                        lc_FitBracketAlloc(6) = 0.0695
                End Select

                li_1 = ae_Frequency

                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' minimum withholding depends on the pay date
                Select Case ad_PayDate
                    ' Pay dates on or after the date literal use 1.5% of annual pay as the
                    ' minimum; earlier dates use 3%.
                    Case Is >= #4/17/2008#
                        lc_FitExemption = lc_AdjPayPot * 0.015D
                    Case Else
                        lc_FitExemption = lc_AdjPayPot * 0.03D
                End Select


                ' The minimum was computed from the pay before this subtraction, so exemptions do
                ' not lower it.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1700)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 6, lc_FitBracket, lc_FitBracketAlloc)

                ' if zero allowances, then the minimum is FitExemption
                If ao_PyDed.ExemptionsB = 0 Then
                    ' Example: annual 30000 on a later pay date sets a minimum of 450. If the
                    ' bracket result is 400 and ExemptionsB is zero, 450 is used instead.
                    If lc_FitExemption > lc_AdjPayPot Then lc_AdjPayPot = lc_FitExemption
                End If

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' NJ chooses from five status tables, each filled to index 6. It subtracts 1000 per
            ' ExemptionsA and brackets at the raw Frequency value.
            Case "NJ"

                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.015
                        lc_FitBracket(1) = 20000
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 35000
                        lc_FitBracketAlloc(2) = 0.039
                        lc_FitBracket(3) = 40000
                        lc_FitBracketAlloc(3) = 0.061
                        lc_FitBracket(4) = 75000
                        lc_FitBracketAlloc(4) = 0.07
                        lc_FitBracket(5) = 500000
                        lc_FitBracketAlloc(5) = 0.099
                        lc_FitBracket(6) = 999999
                        lc_FitBracketAlloc(6) = 0.099
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.015
                        lc_FitBracket(1) = 20000
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 50000
                        lc_FitBracketAlloc(2) = 0.027
                        lc_FitBracket(3) = 70000
                        lc_FitBracketAlloc(3) = 0.039
                        lc_FitBracket(4) = 80000
                        lc_FitBracketAlloc(4) = 0.061
                        lc_FitBracket(5) = 150000
                        lc_FitBracketAlloc(5) = 0.07
                        lc_FitBracket(6) = 500000
                        lc_FitBracketAlloc(6) = 0.09
                    Case 2
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.015
                        lc_FitBracket(1) = 20000
                        lc_FitBracketAlloc(1) = 0.023
                        lc_FitBracket(2) = 40000
                        lc_FitBracketAlloc(2) = 0.028
                        lc_FitBracket(3) = 50000
                        lc_FitBracketAlloc(3) = 0.035
                        lc_FitBracket(4) = 60000
                        lc_FitBracketAlloc(4) = 0.056
                        lc_FitBracket(5) = 150000
                        lc_FitBracketAlloc(5) = 0.066
                        lc_FitBracket(6) = 500000
                        lc_FitBracketAlloc(6) = 0.099
                    Case 3
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.015
                        lc_FitBracket(1) = 20000
                        lc_FitBracketAlloc(1) = 0.027
                        lc_FitBracket(2) = 40000
                        lc_FitBracketAlloc(2) = 0.034
                        lc_FitBracket(3) = 50000
                        lc_FitBracketAlloc(3) = 0.043
                        lc_FitBracket(4) = 60000
                        lc_FitBracketAlloc(4) = 0.056
                        lc_FitBracket(5) = 150000
                        lc_FitBracketAlloc(5) = 0.065
                        lc_FitBracket(6) = 500000
                        lc_FitBracketAlloc(6) = 0.099
                    ' Status 4 has five distinct bands. Indexes 5 and 6 repeat one threshold and
                    ' rate so that the array is filled up to the index 6 passed below.
                    Case 4
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.015
                        lc_FitBracket(1) = 20000
                        lc_FitBracketAlloc(1) = 0.02
                        lc_FitBracket(2) = 35000
                        lc_FitBracketAlloc(2) = 0.058
                        lc_FitBracket(3) = 100000
                        lc_FitBracketAlloc(3) = 0.065
                        lc_FitBracket(4) = 500000
                        lc_FitBracketAlloc(4) = 0.099
                        lc_FitBracket(5) = 9999999
                        lc_FitBracketAlloc(5) = 0.099
                        lc_FitBracket(6) = 9999999
                        lc_FitBracketAlloc(6) = 0.099

                End Select

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' Statuses outside 0 to 4 have zero arrays, but the subtraction still runs.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1000)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 6, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' NM chooses status 0 or status 1 bands with a zero-rate first band. It subtracts 3650
            ' per ExemptionsA, brackets with top index 4 and divides by li_1, with Daily counted
            ' as 260.
            Case "NM"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 2050
                        lc_FitBracketAlloc(1) = 0.017
                        lc_FitBracket(2) = 7550
                        lc_FitBracketAlloc(2) = 0.032
                        lc_FitBracket(3) = 13050
                        lc_FitBracketAlloc(3) = 0.047
                        lc_FitBracket(4) = 18050
                        lc_FitBracketAlloc(4) = 0.049
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 7750
                        lc_FitBracketAlloc(1) = 0.017
                        lc_FitBracket(2) = 15750
                        lc_FitBracketAlloc(2) = 0.032
                        lc_FitBracket(3) = 23750
                        lc_FitBracketAlloc(3) = 0.047
                        lc_FitBracket(4) = 31750
                        lc_FitBracketAlloc(4) = 0.049
                End Select

                li_1 = ae_Frequency

                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3650)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 4, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' NY status 0 and status 1 tables hold identical values; other statuses leave all
            ' eight entries at zero.
            Case "NY"

                Select Case ao_PyDed.MaritalStatus

                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.04
                        lc_FitBracket(1) = 8000
                        lc_FitBracketAlloc(1) = 0.045
                        lc_FitBracket(2) = 11000
                        lc_FitBracketAlloc(2) = 0.0525
                        lc_FitBracket(3) = 13000
                        lc_FitBracketAlloc(3) = 0.059
                        lc_FitBracket(4) = 20000
                        lc_FitBracketAlloc(4) = 0.0685
                        lc_FitBracket(5) = 90000
                        lc_FitBracketAlloc(5) = 0.0764
                        lc_FitBracket(6) = 100000
                        lc_FitBracketAlloc(6) = 0.0814
                        lc_FitBracket(7) = 150000
                        lc_FitBracketAlloc(7) = 0.0735
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.04
                        lc_FitBracket(1) = 8000
                        lc_FitBracketAlloc(1) = 0.045
                        lc_FitBracket(2) = 11000
                        lc_FitBracketAlloc(2) = 0.0525
                        lc_FitBracket(3) = 13000
                        lc_FitBracketAlloc(3) = 0.059
                        lc_FitBracket(4) = 20000
                        lc_FitBracketAlloc(4) = 0.0685
                        lc_FitBracket(5) = 90000
                        lc_FitBracketAlloc(5) = 0.0764
                        lc_FitBracket(6) = 100000
                        lc_FitBracketAlloc(6) = 0.0814
                        lc_FitBracket(7) = 150000
                        lc_FitBracketAlloc(7) = 0.0735
                End Select

                li_1 = ae_Frequency

                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                'deduction is 6975 for single and 7475 for anything else
                If ao_PyDed.MaritalStatus = 0 Then
                    ' Status 0 deducts 6975. Every other status deducts 7475, including statuses
                    ' that have no bands filled.
                    lc_AdjPayPot = lc_AdjPayPot - 6975
                Else
                    lc_AdjPayPot = lc_AdjPayPot - 7475
                End If

                ' this is a 1000 per exemption
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1000)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 7, lc_FitBracket, lc_FitBracketAlloc)


                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' NC chooses bands by status. It subtracts a status exemption and a per-ExemptionsA
            ' amount that falls from 2500 to 2000 at high annual pay, brackets with top index 2,
            ' and rounds the per-period result to a whole dollar.
            Case "NC"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.06
                        lc_FitBracket(1) = 12750
                        lc_FitBracketAlloc(1) = 0.07
                        lc_FitBracket(2) = 60000
                        lc_FitBracketAlloc(2) = 0.0775
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.06
                        lc_FitBracket(1) = 10625
                        lc_FitBracketAlloc(1) = 0.07
                        lc_FitBracket(2) = 50000
                        lc_FitBracketAlloc(2) = 0.0775
                    Case 2
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.06
                        lc_FitBracket(1) = 17000
                        lc_FitBracketAlloc(1) = 0.07
                        lc_FitBracket(2) = 80000
                        lc_FitBracketAlloc(2) = 0.0775
                End Select

                li_1 = ae_Frequency

                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1
                ' Default per-exemption amount, kept for statuses outside 0 to 2, which also get
                ' no status exemption.
                lc_C = 2500

                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitExemption = 3000
                        If lc_AdjPayPot >= 60000 Then
                            lc_C = 2000
                        End If
                    Case 1
                        lc_FitExemption = 3000
                        If lc_AdjPayPot >= 50000 Then
                            lc_C = 2000
                        End If
                    Case 2
                        lc_FitExemption = 4400
                        If lc_AdjPayPot >= 80000 Then
                            lc_C = 2000
                        End If
                End Select

                ' Example: status 0, annual 65000, two ExemptionsA. The 60000 test selects 2000
                ' each, so 65000 − 3000 − 4000 = 58000.
                lc_AdjPayPot = (lc_AdjPayPot - lc_FitExemption) - (ao_PyDed.ExemptionsA * lc_C)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 2, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1
                ' The value is already whole dollars, so the final cent rounding does not change
                ' it.
                lc_AdjPayPot = cGen.Round(lc_AdjPayPot, cEnum.Round.Dollar)

            ' Status 0 uses the lower thresholds; every other status code, listed or not, uses the
            ' higher ones.
            Case "ND"
                ' Rates are different for Married

                If ao_PyDed.MaritalStatus = 0 Then
                    lc_FitBracket(0) = 0
                    lc_FitBracketAlloc(0) = 0
                    lc_FitBracket(1) = 3800
                    lc_FitBracketAlloc(1) = 0.021
                    lc_FitBracket(2) = 36000
                    lc_FitBracketAlloc(2) = 0.0392
                    lc_FitBracket(3) = 76000
                    lc_FitBracketAlloc(3) = 0.0434
                    lc_FitBracket(4) = 173000
                    lc_FitBracketAlloc(4) = 0.0504
                    lc_FitBracket(5) = 375000
                    lc_FitBracketAlloc(5) = 0.0554
                Else
                    lc_FitBracket(0) = 0
                    lc_FitBracketAlloc(0) = 0
                    lc_FitBracket(1) = 9300
                    lc_FitBracketAlloc(1) = 0.021
                    lc_FitBracket(2) = 64000
                    lc_FitBracketAlloc(2) = 0.0392
                    lc_FitBracket(3) = 122000
                    lc_FitBracketAlloc(3) = 0.0434
                    lc_FitBracket(4) = 217000
                    lc_FitBracketAlloc(4) = 0.0504
                    lc_FitBracket(5) = 380000
                    lc_FitBracketAlloc(5) = 0.0554
                End If


                ' figure numbers of payprocessing per year
                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' After bracketing and dividing by the raw Frequency value, a per-period amount
                ' under 1 is set to zero.
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3650)


                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

                ' less than a dollar is not withheld
                If lc_AdjPayPot < 1 Then lc_AdjPayPot = 0

            ' OH uses one eight-band table with no zero-rate band, subtracts 650 per ExemptionsA
            ' and brackets with top index 7.
            Case "OH"
                ' OHIO
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.00638
                lc_FitBracket(1) = 5000
                lc_FitBracketAlloc(1) = 0.01276
                lc_FitBracket(2) = 10000
                lc_FitBracketAlloc(2) = 0.02552
                lc_FitBracket(3) = 15000
                lc_FitBracketAlloc(3) = 0.0319
                lc_FitBracket(4) = 20000
                lc_FitBracketAlloc(4) = 0.03828
                lc_FitBracket(5) = 40000
                lc_FitBracketAlloc(5) = 0.04466
                lc_FitBracket(6) = 80000
                lc_FitBracketAlloc(6) = 0.05103
                lc_FitBracket(7) = 100000
                lc_FitBracketAlloc(7) = 0.06379

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 650)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 7, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' OK uses status 0 bands or a wider Case Else table for every other status. It
            ' subtracts 1000 per ExemptionsA, brackets with top index 7 and asks for whole-dollar
            ' rounding.
            Case "OK"
                Select Case ao_PyDed.MaritalStatus
                    Case 0

                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 4250
                        lc_FitBracketAlloc(1) = 0.005
                        lc_FitBracket(2) = 5250
                        lc_FitBracketAlloc(2) = 0.01
                        lc_FitBracket(3) = 6750
                        lc_FitBracketAlloc(3) = 0.02
                        lc_FitBracket(4) = 8000
                        lc_FitBracketAlloc(4) = 0.03
                        lc_FitBracket(5) = 9150
                        lc_FitBracketAlloc(5) = 0.04
                        lc_FitBracket(6) = 11450
                        lc_FitBracketAlloc(6) = 0.05
                        lc_FitBracket(7) = 12950
                        lc_FitBracketAlloc(7) = 0.055

                    Case Else
                        'MARRIED JOINLY//WIDOWER WITH CHILDREN//HEAD OF HOUSEHOLD
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 8500
                        lc_FitBracketAlloc(1) = 0.005
                        lc_FitBracket(2) = 10500
                        lc_FitBracketAlloc(2) = 0.01
                        lc_FitBracket(3) = 13500
                        lc_FitBracketAlloc(3) = 0.02
                        lc_FitBracket(4) = 16000
                        lc_FitBracketAlloc(4) = 0.03
                        lc_FitBracket(5) = 18300
                        lc_FitBracketAlloc(5) = 0.04
                        lc_FitBracket(6) = 20700
                        lc_FitBracketAlloc(6) = 0.05
                        lc_FitBracket(7) = 23500
                        lc_FitBracketAlloc(7) = 0.055

                End Select

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1


                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 1000)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 7, lc_FitBracket, lc_FitBracketAlloc)
                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1
                ' Marks the amount for whole-dollar rounding in the shared tail.
                ao_PyDed.Round = True

            ' OR chooses bands from status and exemption count. It subtracts the annualised
            ' ac_FedAmount capped at 5600 and a status standard amount, brackets, then takes 165
            ' per ExemptionsA off the bracket result before dividing.
            Case "OR"

                ' Status 0 with fewer than three ExemptionsA gets the narrow bands; status 0 with
                ' three or more, and every other status, gets the doubled ones.
                If ao_PyDed.MaritalStatus = 0 And ao_PyDed.ExemptionsA < 3 Then

                    lc_FitBracket(0) = 0
                    lc_FitBracketAlloc(0) = 0.05
                    lc_FitBracket(1) = 2850
                    lc_FitBracketAlloc(1) = 0.07
                    lc_FitBracket(2) = 7150
                    lc_FitBracketAlloc(2) = 0.09
                Else

                    lc_FitBracket(0) = 0
                    lc_FitBracketAlloc(0) = 0.05
                    lc_FitBracket(1) = 5700
                    lc_FitBracketAlloc(1) = 0.07
                    lc_FitBracket(2) = 14300
                    lc_FitBracketAlloc(2) = 0.09

                End If

                li_1 = ae_Frequency

                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1
                ' The federal amount is annualised with li_1, so Daily uses 260 here as well.
                lc_Deduction = ac_FedAmount * li_1

                ' Example: ac_FedAmount 250 with a Frequency value of 26 gives 6500, capped to
                ' 5600.
                If lc_Deduction > 5600 Then lc_Deduction = 5600

                lc_AdjPayPot = lc_AdjPayPot - (lc_Deduction)

                ' This choice depends on status alone. Status 0 with three or more exemptions gets
                ' the wide bands but still the 1825 amount.
                If (ao_PyDed.MaritalStatus = 0) Then
                    lc_AdjPayPot = lc_AdjPayPot - 1825
                Else
                    lc_AdjPayPot = lc_AdjPayPot - 3650
                End If

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 2, lc_FitBracket, lc_FitBracketAlloc)

                ' The 165 per exemption comes off the annual bracket result, and the subtraction
                ' and the division are done in one expression.
                lc_AdjPayPot = (lc_AdjPayPot - (ao_PyDed.ExemptionsA * 165)) / li_1

            ' PA applies 3.07% directly to the period's Pot, with no annualising, exemptions or
            ' status.
            Case "PA"
                ' this should be 3.07 rate
                lc_AdjPayPot = ao_PyDed.Pot * 0.0307D

            ' PR chooses from two tables, with status 3 using halved thresholds. It subtracts a
            ' status exemption, 2500 per ExemptionsA and 500 per ExemptionsB, brackets with top
            ' index 3 and divides by li_1.
            Case "PR"
                Select Case ao_PyDed.MaritalStatus
                    Case 0, 1, 2, 4
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.07
                        lc_FitBracket(1) = 17000
                        lc_FitBracketAlloc(1) = 0.14
                        lc_FitBracket(2) = 30000
                        lc_FitBracketAlloc(2) = 0.25
                        lc_FitBracket(3) = 50000
                        lc_FitBracketAlloc(3) = 0.33
                    Case 3
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.07
                        lc_FitBracket(1) = 8500
                        lc_FitBracketAlloc(1) = 0.14
                        lc_FitBracket(2) = 15000
                        lc_FitBracketAlloc(2) = 0.25
                        lc_FitBracket(3) = 25000
                        lc_FitBracketAlloc(3) = 0.33
                End Select

                li_1 = ae_Frequency
                ' For PR, Daily counts as 250 periods.
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 250

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 250

                lc_AdjPayPot = ao_PyDed.Pot * li_1

                ' Status 0 gets 1300, status 1 gets 3000, statuses 2 and 3 get 1500, and every
                ' other status gets 0.
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitExemption = 1300
                    Case 1
                        lc_FitExemption = 3000
                    Case 2, 3
                        lc_FitExemption = 1500
                    Case Else
                        lc_FitExemption = 0
                End Select

                lc_AdjPayPot = lc_AdjPayPot - lc_FitExemption

                ' Example: annual 25000, status 1, two ExemptionsA and one ExemptionsB gives 25000
                ' − 3000 − 5000 − 500 = 16500 before bracketing.
                lc_AdjPayPot = (lc_AdjPayPot - (ao_PyDed.ExemptionsA * 2500)) - (ao_PyDed.ExemptionsB * 500)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 3, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' RI chooses status 0 or status 1 bands with a zero-rate first band, subtracts 3500
            ' per ExemptionsA and brackets with top index 5.
            Case "RI"

                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 2650
                        lc_FitBracketAlloc(1) = 0.0375
                        lc_FitBracket(2) = 34500
                        lc_FitBracketAlloc(2) = 0.07
                        lc_FitBracket(3) = 75500
                        lc_FitBracketAlloc(3) = 0.0775
                        lc_FitBracket(4) = 166500
                        lc_FitBracketAlloc(4) = 0.09
                        lc_FitBracket(5) = 359650
                        lc_FitBracketAlloc(5) = 0.099

                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 6450
                        lc_FitBracketAlloc(1) = 0.0375
                        lc_FitBracket(2) = 60000
                        lc_FitBracketAlloc(2) = 0.07
                        lc_FitBracket(3) = 127750
                        lc_FitBracketAlloc(3) = 0.0775
                        lc_FitBracket(4) = 205950
                        lc_FitBracketAlloc(4) = 0.09
                        lc_FitBracket(5) = 363300
                        lc_FitBracketAlloc(5) = 0.099
                End Select

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260
                lc_AdjPayPot = ao_PyDed.Pot * li_1

                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3500)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' SC uses one six-band table. It subtracts 2300 per ExemptionsA and a 10% deduction
            ' capped at 2600, granted only when ExemptionsA is nonzero, then brackets at the raw
            ' Frequency value.
            Case "SC"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.02
                lc_FitBracket(1) = 2000
                lc_FitBracketAlloc(1) = 0.03
                lc_FitBracket(2) = 4000
                lc_FitBracketAlloc(2) = 0.04
                lc_FitBracket(3) = 6000
                lc_FitBracketAlloc(3) = 0.05
                lc_FitBracket(4) = 8000
                lc_FitBracketAlloc(4) = 0.06
                lc_FitBracket(5) = 10000
                lc_FitBracketAlloc(5) = 0.07

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' Computed before the deduction test, so with zero ExemptionsA both amounts are
                ' zero.
                lc_FitExemption = ao_PyDed.ExemptionsA * 2300

                ' standard deduction of 10% up to 2600 when exemptions are claimed
                If ao_PyDed.ExemptionsA = 0 Then
                    ' Example: annual 30000 with two ExemptionsA gives an exemption of 4600 and a
                    ' deduction of 3000, capped to 2600. That leaves 22800 going into the bracket
                    ' step.
                    lc_Deduction = 0
                Else
                    lc_Deduction = lc_AdjPayPot * 0.1D
                    If lc_Deduction > 2600 Then lc_Deduction = 2600
                End If


                lc_AdjPayPot = lc_AdjPayPot - lc_FitExemption - lc_Deduction

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

            ' UT takes 5% of annual pay as gross tax and subtracts a credit. The credit is a
            ' status base plus 125 per ExemptionsA, reduced by 1.3% of pay above a status
            ' threshold and floored at zero.
            Case "UT"
                ' 125 per exemption

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1
                ' lc_FitExemption holds the 5% gross tax here, not an exemption.
                lc_FitExemption = lc_AdjPayPot * 0.05D

                ' no exemption allowance for daily pay
                lc_FitAlloc = ao_PyDed.ExemptionsA * 125
                ' Any period count of 260, which is the Daily override, drops the per-exemption
                ' part of the credit.
                If li_1 = 260 Then lc_FitAlloc = 0


                ' Status 0 has a base of 250 and a threshold of 12000; status 1 has 375 and 18000.
                ' Other statuses leave lc_A and lc_B at zero, so they get no credit and pay the
                ' full 5%.
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_A = lc_FitAlloc + 250
                        lc_B = lc_AdjPayPot - 12000
                        If lc_B < 0 Then lc_B = 0
                    Case 1
                        lc_A = lc_FitAlloc + 375
                        lc_B = lc_AdjPayPot - 18000
                        If lc_B < 0 Then lc_B = 0
                End Select


                'the credit is reduced on excess earnings
                lc_FitAlloc = lc_B * 0.013D
                ' Example: status 0, annual 20000, two ExemptionsA. The base is 500 and the excess
                ' is 8000 × 0.013 = 104, leaving a credit of 396.
                lc_FitAlloc = lc_A - lc_FitAlloc
                If lc_FitAlloc < 0 Then lc_FitAlloc = 0


                ' Continuing the example: 1000 − 396 = 604 a year, then divided by li_1.
                lc_AdjPayPot = lc_FitExemption - lc_FitAlloc

                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' VT chooses status 0 or status 1 bands with a zero-rate first band, subtracts 3650
            ' per ExemptionsA and brackets with top index 5.
            Case "VT"

                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 2650
                        lc_FitBracketAlloc(1) = 0.036
                        lc_FitBracket(2) = 35400
                        lc_FitBracketAlloc(2) = 0.072
                        lc_FitBracket(3) = 84300
                        lc_FitBracketAlloc(3) = 0.085
                        lc_FitBracket(4) = 173600
                        lc_FitBracketAlloc(4) = 0.09
                        lc_FitBracket(5) = 375000
                        lc_FitBracketAlloc(5) = 0.095
                    Case 1

                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 8000
                        lc_FitBracketAlloc(1) = 0.036
                        lc_FitBracket(2) = 63100
                        lc_FitBracketAlloc(2) = 0.072
                        lc_FitBracket(3) = 144800
                        lc_FitBracketAlloc(3) = 0.085
                        lc_FitBracket(4) = 216600
                        lc_FitBracketAlloc(4) = 0.09
                        lc_FitBracket(5) = 380700
                        lc_FitBracketAlloc(5) = 0.095
                End Select

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                ' taxable income subtract 3650 per allowance

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1


                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 3650)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 5, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' VA uses one four-band table for every status, counts Daily as 300 periods, and
            ' subtracts 3000 plus 930 per ExemptionsA and 800 per ExemptionsB. Example: annual
            ' 40000 with two A and one B leaves 40000 − 3000 − 1860 − 800 = 34340.
            Case "VA"
                lc_FitBracket(0) = 0
                lc_FitBracketAlloc(0) = 0.02
                lc_FitBracket(1) = 3000
                lc_FitBracketAlloc(1) = 0.03
                lc_FitBracket(2) = 5000
                lc_FitBracketAlloc(2) = 0.05
                lc_FitBracket(3) = 17000
                lc_FitBracketAlloc(3) = 0.0575

                'note - this state use personal exemptions
                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 300

                lc_AdjPayPot = ao_PyDed.Pot * li_1
                ' subtract the std deduction
                lc_AdjPayPot = lc_AdjPayPot - 3000
                ' subtract the personal exemption amount
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 930)
                ' Add the age 65 and blind stuff also
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsB * 800)
                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 3, lc_FitBracket, lc_FitBracketAlloc)
                ' figure the pay period amount

                lc_AdjPayPot = lc_AdjPayPot / li_1

            ' WV chooses status 0 or status 1 bands, with status 1 using lower thresholds. It
            ' subtracts 2000 per ExemptionsA, brackets with top index 4 and asks for whole-dollar
            ' rounding.
            Case "WV"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.03
                        lc_FitBracket(1) = 10000
                        lc_FitBracketAlloc(1) = 0.04
                        lc_FitBracket(2) = 25000
                        lc_FitBracketAlloc(2) = 0.045
                        lc_FitBracket(3) = 40000
                        lc_FitBracketAlloc(3) = 0.06
                        lc_FitBracket(4) = 60000
                        lc_FitBracketAlloc(4) = 0.065
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0.03
                        lc_FitBracket(1) = 6000
                        lc_FitBracketAlloc(1) = 0.04
                        lc_FitBracket(2) = 15000
                        lc_FitBracketAlloc(2) = 0.045
                        lc_FitBracket(3) = 24000
                        lc_FitBracketAlloc(3) = 0.06
                        lc_FitBracket(4) = 36000
                        lc_FitBracketAlloc(4) = 0.065
                End Select

                li_1 = ae_Frequency
                If ae_Frequency = cEnum.Frequency.Daily Then li_1 = 260

                ' figure numbers of payprocessing per year
                '52, 26, 24, 12, daily is assumed 260

                lc_AdjPayPot = ao_PyDed.Pot * li_1
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 2000)

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 4, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot / li_1
                ' Marks the amount for whole-dollar rounding in the shared tail.
                ao_PyDed.Round = True

            ' WI brackets the whole annual pay at the raw Frequency value with no exemption
            ' subtracted beforehand. Statuses other than 0 and 1 have zero arrays.
            Case "WI"
                Select Case ao_PyDed.MaritalStatus
                    Case 0
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 4000
                        lc_FitBracketAlloc(1) = 0.046
                        lc_FitBracket(2) = 10620
                        lc_FitBracketAlloc(2) = 0.05154
                        lc_FitBracket(3) = 11825
                        lc_FitBracketAlloc(3) = 0.06888
                        lc_FitBracket(4) = 18629
                        lc_FitBracketAlloc(4) = 0.0728
                        lc_FitBracket(5) = 43953
                        lc_FitBracketAlloc(5) = 0.065
                        lc_FitBracket(6) = 115140
                        lc_FitBracketAlloc(6) = 0.0675
                        lc_FitExemption = 3900
                    Case 1
                        lc_FitBracket(0) = 0
                        lc_FitBracketAlloc(0) = 0
                        lc_FitBracket(1) = 5500
                        lc_FitBracketAlloc(1) = 0.046
                        lc_FitBracket(2) = 13470
                        lc_FitBracketAlloc(2) = 0.0615
                        lc_FitBracket(3) = 14950
                        lc_FitBracketAlloc(3) = 0.0738
                        lc_FitBracket(4) = 20067
                        lc_FitBracketAlloc(4) = 0.078
                        lc_FitBracket(5) = 42450
                        lc_FitBracketAlloc(5) = 0.065
                        lc_FitBracket(6) = 115140
                        lc_FitBracketAlloc(6) = 0.0675
                        lc_FitExemption = 5100
                End Select

                ' figure numbers of payprocessing per year

                lc_AdjPayPot = ao_PyDed.Pot * ae_Frequency

                ' Account for bracketing
                lc_AdjPayPot = CalculateBracket(lc_AdjPayPot, 6, lc_FitBracket, lc_FitBracketAlloc)

                ' figure the pay period amount
                lc_AdjPayPot = lc_AdjPayPot - (ao_PyDed.ExemptionsA * 22)
                ' The 22 per ExemptionsA is taken off the annual bracket result in the step above,
                ' then the total is divided back to one period.
                lc_AdjPayPot = lc_AdjPayPot / ae_Frequency

        End Select

        ' MO, MT, OK and WV set Round, and nothing here clears it. For every other state the value
        ' already held on the object decides between dollar and cent rounding.
        If ao_PyDed.Round Then
            ao_PyDed.Amount = cGen.Round(lc_AdjPayPot, cEnum.Round.Dollar)
        Else
            ao_PyDed.Amount = cGen.Round(lc_AdjPayPot, cEnum.Round.OneCent)
        End If

        ' The clamp runs after rounding, so negative results from any branch, such as large
        ' exemptions or the LA step formulas, are stored as zero.
        If ao_PyDed.Amount < 0 Then
            ao_PyDed.Amount = 0
        End If

    End Sub
#End Region

End Class
