Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace Reports
Partial Friend Class PayCheck

    Public Shared Sub ComputeWithholding(ByVal deduction As Deduction2, ByVal payFrequency As cEnum.Frequency, ByVal grossPay As Decimal, ByVal federalTax As Decimal, ByVal socialSecurity As Decimal, ByVal medicare As Decimal, ByVal ytdFica As Decimal, ByVal payDate As Date)

        Dim flag As Boolean
        Dim Temp1 As Decimal
        Dim Temp2 As Decimal
        Dim limits(11) As Decimal
        Dim rates(11) As Decimal
        Dim Temp4, Temp5 As Decimal
        Dim Temp8, Temp9 As Decimal
        Dim post_income As Decimal
        Dim tf As Integer

        Select Case deduction.TaxState
            Case "AL"
                Select Case deduction.MaritalStatus
                    Case 0, 2, 3, 4
                        limits(0) = 0 : rates(0) = 0.02
                        limits(1) = 500 : rates(1) = 0.04
                        limits(2) = 3000 : rates(2) = 0.05
                    Case 1
                        limits(0) = 0 : rates(0) = 0.02
                        limits(1) = 1000 : rates(1) = 0.04
                        limits(2) = 6000 : rates(2) = 0.05
                End Select

                post_income = deduction.Pot * payFrequency

                Select Case deduction.MaritalStatus
                    Case 0, 2
                        If post_income <= 20499 Then
                            Temp1 = 2500
                        ElseIf post_income <= 30000 Then
                            Temp1 = 2500
                            Temp8 = 20499
                            Do While (Temp8 < post_income)
                                Temp1 = Temp1 - 25
                                Temp8 = Temp8 + 500
                            Loop
                        Else
                            Temp1 = 2000
                        End If
                    Case 4
                        If post_income <= 10249 Then
                            Temp1 = 3750
                        ElseIf post_income <= 15000 Then
                            Temp1 = 3750
                            Temp8 = 10249
                            Do While (Temp8 < post_income)
                                Temp1 = Temp1 - 88
                                Temp8 = Temp8 + 250
                            Loop
                        Else
                            Temp1 = 2000
                        End If
                    Case 1
                        If post_income <= 20499 Then
                            Temp1 = 7500
                        ElseIf post_income <= 30000 Then
                            Temp1 = 7500
                            Temp8 = 20499
                            Do While (Temp8 < post_income)
                                Temp1 = Temp1 - 175
                                Temp8 = Temp8 + 500
                            Loop
                        Else
                            Temp1 = 4000
                        End If
                    Case 3
                        If post_income <= 20499 Then
                            Temp1 = 4700
                        ElseIf post_income <= 30000 Then
                            Temp1 = 4700
                            Temp8 = 20499
                            Do While (Temp8 < post_income)
                                Temp1 = Temp1 - 135
                                Temp8 = Temp8 + 500
                            Loop
                        Else
                            Temp1 = 2000
                        End If
                End Select

                Temp2 = federalTax * payFrequency

                Select Case deduction.MaritalStatus
                    Case 2
                        Temp9 = 0
                    Case 0, 4
                        Temp9 = 1500
                    Case Else
                        Temp9 = 3000
                End Select

                If post_income <= 20000 Then
                    Temp8 = 1000 * deduction.ExemptionsA
                ElseIf post_income <= 100000 Then
                    Temp8 = 500 * deduction.ExemptionsA
                Else
                    Temp8 = 300 * deduction.ExemptionsA
                End If

                post_income = post_income - (Temp1 + Temp2 + Temp9 + Temp8)

                post_income = ComputeBracketTotal(post_income, 2, limits, rates)

                post_income = post_income / payFrequency


            Case "AZ"
                If grossPay = 0 Or grossPay < deduction.Pot Then
                    Temp1 = 1
                Else
                    Temp1 = deduction.Pot / grossPay
                End If
                Temp2 = federalTax * Temp1
                post_income = Temp2 * CDec(deduction.ExemptionsA / 10000)


            Case "AR"
                limits(0) = 0 : rates(0) = 0.01
                limits(1) = 3000 : rates(1) = 0.025
                limits(2) = 6000 : rates(2) = 0.035
                limits(3) = 9000 : rates(3) = 0.045
                limits(4) = 15000 : rates(4) = 0.06
                limits(5) = 25000 : rates(5) = 0.07

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - 2000

                post_income = ComputeBracketTotal(post_income, 5, limits, rates)

                post_income = post_income - (deduction.ExemptionsA * 20)

                post_income = post_income / tf


            Case "CA"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0.01
                        limits(1) = 7168 : rates(1) = 0.02
                        limits(2) = 16994 : rates(2) = 0.04
                        limits(3) = 26821 : rates(3) = 0.06
                        limits(4) = 37233 : rates(4) = 0.08
                        limits(5) = 47055 : rates(5) = 0.093
                        limits(6) = 1000000 : rates(6) = 0.103
                    Case 1
                        limits(0) = 0 : rates(0) = 0.01
                        limits(1) = 14336 : rates(1) = 0.02
                        limits(2) = 33988 : rates(2) = 0.04
                        limits(3) = 53642 : rates(3) = 0.06
                        limits(4) = 74466 : rates(4) = 0.08
                        limits(5) = 94110 : rates(5) = 0.093
                        limits(6) = 1000000 : rates(6) = 0.103
                    Case 2
                        limits(0) = 0 : rates(0) = 0.01
                        limits(1) = 14345 : rates(1) = 0.02
                        limits(2) = 33989 : rates(2) = 0.04
                        limits(3) = 43814 : rates(3) = 0.06
                        limits(4) = 54226 : rates(4) = 0.08
                        limits(5) = 64050 : rates(5) = 0.093
                        limits(6) = 1000000 : rates(6) = 0.103
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf

                flag = True

                Select Case deduction.MaritalStatus
                    Case 0
                        If post_income < 12226 Then
                            post_income = 0
                            flag = False
                        End If
                    Case 1
                        If deduction.ExemptionsA <= 1 Then
                            If post_income < 12226 Then
                                post_income = 0
                                flag = False
                            End If
                        End If
                        If deduction.ExemptionsA >= 2 Then
                            If post_income < 24452 Then
                                post_income = 0
                                flag = False
                            End If
                        End If
                    Case 2
                        If post_income < 24452 Then
                            post_income = 0
                            flag = False
                        End If
                End Select

                If flag Then
                    post_income = post_income - (deduction.ExemptionsB * 1000)
                    Select Case deduction.MaritalStatus
                        Case 0
                            post_income = post_income - 3692
                        Case 1
                            If deduction.ExemptionsA <= 1 Then
                                post_income = post_income - 3692
                            End If
                            If deduction.ExemptionsA >= 2 Then
                                post_income = post_income - 7384
                            End If
                        Case 2
                            post_income = post_income - 7384
                    End Select

                    post_income = ComputeBracketTotal(post_income, 6, limits, rates)

                    post_income = post_income - (99 * deduction.ExemptionsA)

                    post_income = post_income / tf
                End If


            Case "CO"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 1900 : rates(1) = 0.0463
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 7200 : rates(1) = 0.0463
                End Select

                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 3400)


                post_income = ComputeBracketTotal(post_income, 1, limits, rates)


                post_income = post_income / payFrequency


            Case "CT"
                post_income = deduction.Pot * payFrequency

                Select Case deduction.MaritalStatus
                    Case 0
                        If post_income <= 24000 Then
                            Temp1 = 12000
                        ElseIf post_income > 35000 Then
                            Temp1 = 0
                        Else
                            Temp1 = 11000 - (Int((post_income - 24000.01D) / 1000) * 1000)
                        End If
                    Case 1
                        If post_income <= 38000 Then
                            Temp1 = 19000
                        ElseIf post_income > 56000 Then
                            Temp1 = 0
                        Else
                            Temp1 = 18000 - (Int((post_income - 38000.01D) / 1000) * 1000)
                        End If
                    Case 2
                        If post_income <= 48000 Then
                            Temp1 = 24000
                        ElseIf post_income > 71000 Then
                            Temp1 = 0
                        Else
                            Temp1 = 23000 - (Int((post_income - 48000.01D) / 1000) * 1000)
                        End If
                    Case 3
                        Temp1 = 0
                    Case 4
                        post_income = 0
                        Temp1 = 0
                    Case 5
                        If post_income <= 26000 Then
                            Temp1 = 13000
                        ElseIf post_income > 38000 Then
                            Temp1 = 0
                        Else
                            Temp1 = 12000 - (Int((post_income - 26000.01D) / 1000) * 1000)
                        End If
                End Select

                Temp2 = post_income - Temp1

                Select Case deduction.MaritalStatus
                    Case 0, 3, 5
                        If Temp2 < 10000 Then
                            Temp2 = Temp2 * 0.03D
                        Else
                            Temp2 = ((Temp2 - 10000) * 0.05D) + 300
                        End If
                    Case 1
                        If Temp2 < 16000 Then
                            Temp2 = Temp2 * 0.03D
                        Else
                            Temp2 = ((Temp2 - 16000) * 0.05D) + 480
                        End If
                    Case 2
                        If Temp2 < 20000 Then
                            Temp2 = Temp2 * 0.03D
                        Else
                            Temp2 = ((Temp2 - 20000) * 0.05D) + 600
                        End If
                    Case 4
                        Temp2 = 0
                End Select

                Select Case deduction.MaritalStatus
                    Case 0
                        Select Case post_income
                            Case Is <= 12000
                                Temp9 = 1
                            Case 12000.01D To 15000
                                Temp9 = 0.75
                            Case 15000.01D To 15500
                                Temp9 = 0.7
                            Case 15500.01D To 16000
                                Temp9 = 0.65
                            Case 16000.01D To 16500
                                Temp9 = 0.6
                            Case 16500.01D To 17000
                                Temp9 = 0.55
                            Case 17000.01D To 17500
                                Temp9 = 0.5
                            Case 17500.01D To 18000
                                Temp9 = 0.45
                            Case 18000.01D To 18500
                                Temp9 = 0.4
                            Case 18500.01D To 20000
                                Temp9 = 0.35
                            Case 20000.01D To 20500
                                Temp9 = 0.3
                            Case 20500.01D To 21000
                                Temp9 = 0.25
                            Case 21000.01D To 21500
                                Temp9 = 0.2
                            Case 21500.01D To 25000
                                Temp9 = 0.15
                            Case 25000.01D To 25500
                                Temp9 = 0.14
                            Case 25500.01D To 26000
                                Temp9 = 0.13
                            Case 26000.01D To 26500
                                Temp9 = 0.12
                            Case 26500.01D To 27000
                                Temp9 = 0.11
                            Case 27000.01D To 48000
                                Temp9 = 0.1
                            Case 48000.01D To 48500
                                Temp9 = 0.09
                            Case 48500.01D To 49000
                                Temp9 = 0.08
                            Case 49000.01D To 49500
                                Temp9 = 0.07
                            Case 49500.01D To 50000
                                Temp9 = 0.06
                            Case 50000.01D To 50500
                                Temp9 = 0.05
                            Case 50500.01D To 51000
                                Temp9 = 0.04
                            Case 51000.01D To 51500
                                Temp9 = 0.03
                            Case 51500.01D To 52000
                                Temp9 = 0.02
                            Case 52000.01D To 52500
                                Temp9 = 0.01
                            Case Else
                                Temp9 = 0
                        End Select
                    Case 1
                        Select Case post_income
                            Case Is <= 19000
                                Temp9 = 1
                            Case 19000.01D To 24000
                                Temp9 = 0.75
                            Case 24000.01D To 24500
                                Temp9 = 0.7
                            Case 24500.01D To 25000
                                Temp9 = 0.65
                            Case 25000.01D To 25500
                                Temp9 = 0.6
                            Case 25500.01D To 26000
                                Temp9 = 0.55
                            Case 26000.01D To 26500
                                Temp9 = 0.5
                            Case 26500.01D To 27000
                                Temp9 = 0.45
                            Case 27000.01D To 27500
                                Temp9 = 0.4
                            Case 27500.01D To 34000
                                Temp9 = 0.35
                            Case 34000.01D To 34500
                                Temp9 = 0.3
                            Case 34500.01D To 35000
                                Temp9 = 0.25
                            Case 35000.01D To 35500
                                Temp9 = 0.2
                            Case 35500.01D To 44000
                                Temp9 = 0.15
                            Case 44000.01D To 44500
                                Temp9 = 0.14
                            Case 44500.01D To 45000
                                Temp9 = 0.13
                            Case 45000.01D To 45500
                                Temp9 = 0.12
                            Case 45500.01D To 46000
                                Temp9 = 0.11
                            Case 46000.01D To 74000
                                Temp9 = 0.1
                            Case 74000.01D To 74500
                                Temp9 = 0.09
                            Case 74500.01D To 75000
                                Temp9 = 0.08
                            Case 75000.01D To 75500
                                Temp9 = 0.07
                            Case 75500.01D To 76000
                                Temp9 = 0.06
                            Case 76000.01D To 76500
                                Temp9 = 0.05
                            Case 76500.01D To 77000
                                Temp9 = 0.04
                            Case 77000.01D To 77500
                                Temp9 = 0.03
                            Case 77500.01D To 78000
                                Temp9 = 0.02
                            Case 78000.01D To 78500
                                Temp9 = 0.01
                            Case Is >= 78500
                                Temp9 = 0
                        End Select
                    Case 2
                        Select Case post_income
                            Case Is <= 24000
                                Temp9 = 1
                            Case 24000.01D To 30000
                                Temp9 = 0.75
                            Case 30000.01D To 30500
                                Temp9 = 0.7
                            Case 30500.01D To 31000
                                Temp9 = 0.65
                            Case 31000.01D To 31500
                                Temp9 = 0.6
                            Case 31500.01D To 32000
                                Temp9 = 0.55
                            Case 32000.01D To 32500
                                Temp9 = 0.5
                            Case 32500.01D To 33000
                                Temp9 = 0.45
                            Case 33000.01D To 33500
                                Temp9 = 0.4
                            Case 33500.01D To 40000
                                Temp9 = 0.35
                            Case 40000.01D To 40500
                                Temp9 = 0.3
                            Case 40500.01D To 41000
                                Temp9 = 0.25
                            Case 41000.01D To 41500
                                Temp9 = 0.2
                            Case 41500.01D To 50000
                                Temp9 = 0.15
                            Case 50000.01D To 50500
                                Temp9 = 0.14
                            Case 50500.01D To 51000
                                Temp9 = 0.13
                            Case 51000.01D To 51500
                                Temp9 = 0.12
                            Case 51500.01D To 52000
                                Temp9 = 0.11
                            Case 52000.01D To 96000
                                Temp9 = 0.1
                            Case 96000.01D To 96500
                                Temp9 = 0.09
                            Case 96500.01D To 97000
                                Temp9 = 0.08
                            Case 97000.01D To 97500
                                Temp9 = 0.07
                            Case 97500.01D To 98000
                                Temp9 = 0.06
                            Case 98000.01D To 98500
                                Temp9 = 0.05
                            Case 98500.01D To 99000
                                Temp9 = 0.04
                            Case 99000.01D To 99500
                                Temp9 = 0.03
                            Case 99500.01D To 100000
                                Temp9 = 0.02
                            Case 100000.01D To 100500
                                Temp9 = 0.01
                            Case Is >= 100500
                                Temp9 = 0
                        End Select
                    Case 3
                        Temp9 = 0
                    Case 4
                        Temp9 = 0
                    Case 5
                        Select Case post_income
                            Case Is <= 13000
                                Temp9 = 1
                            Case 13000.01D To 16300
                                Temp9 = 0.75
                            Case 16300.01D To 16800
                                Temp9 = 0.7
                            Case 16800.01D To 17300
                                Temp9 = 0.65
                            Case 17300.01D To 17800
                                Temp9 = 0.6
                            Case 17800.01D To 18300
                                Temp9 = 0.55
                            Case 18300.01D To 18800
                                Temp9 = 0.5
                            Case 18800.01D To 19300
                                Temp9 = 0.45
                            Case 19300.01D To 19800
                                Temp9 = 0.4
                            Case 19800.01D To 21700
                                Temp9 = 0.35
                            Case 21700.01D To 22200
                                Temp9 = 0.3
                            Case 22200.01D To 22700
                                Temp9 = 0.25
                            Case 22700.01D To 23200
                                Temp9 = 0.2
                            Case 23200.01D To 27100
                                Temp9 = 0.15
                            Case 27100.01D To 27600
                                Temp9 = 0.14
                            Case 27600.01D To 28100
                                Temp9 = 0.13
                            Case 28100.01D To 28600
                                Temp9 = 0.12
                            Case 28600.01D To 29100
                                Temp9 = 0.11
                            Case 29100.01D To 52000
                                Temp9 = 0.1
                            Case 52000.01D To 52500
                                Temp9 = 0.09
                            Case 52500.01D To 53000
                                Temp9 = 0.08
                            Case 53000.01D To 53500
                                Temp9 = 0.07
                            Case 53500.01D To 54000
                                Temp9 = 0.06
                            Case 54000.01D To 54500
                                Temp9 = 0.05
                            Case 54500.01D To 55000
                                Temp9 = 0.04
                            Case 55000.01D To 55500
                                Temp9 = 0.03
                            Case 55500.01D To 56000
                                Temp9 = 0.02
                            Case 56000.01D To 56500
                                Temp9 = 0.01
                            Case Else
                                Temp9 = 0
                        End Select
                End Select


                post_income = Temp2 * (1 - Temp9)

                post_income = post_income / payFrequency


            Case "DE"
                limits(0) = 0 : rates(0) = 0
                limits(1) = 2000 : rates(1) = 0.022
                limits(2) = 5000 : rates(2) = 0.039
                limits(3) = 10000 : rates(3) = 0.048
                limits(4) = 20000 : rates(4) = 0.052
                limits(5) = 25000 : rates(5) = 0.0555
                limits(6) = 60000 : rates(6) = 0.0595

                If payFrequency = 365 Then
                    tf = 300
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf

                Select Case deduction.MaritalStatus
                    Case 0
                        Temp1 = 3250
                    Case 1
                        Temp1 = 6500
                    Case 2
                        Temp1 = 3250
                End Select

                post_income = post_income - Temp1

                post_income = ComputeBracketTotal(post_income, 6, limits, rates)

                Temp2 = deduction.ExemptionsA * 110

                post_income = post_income - Temp2

                post_income = post_income / tf


            Case "DC"
                Select Case deduction.MaritalStatus
                    Case 0, 2
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 4200 : rates(1) = 0.04
                        limits(2) = 10000 : rates(2) = 0.06
                        limits(3) = 40000 : rates(3) = 0.085
                    Case 1, 3
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2100 : rates(1) = 0.04
                        limits(2) = 10000 : rates(2) = 0.06
                        limits(3) = 40000 : rates(3) = 0.085
                End Select

                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 1750)

                post_income = ComputeBracketTotal(post_income, 3, limits, rates)

                post_income = post_income / payFrequency

            Case "GA"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0.01
                        limits(1) = 750 : rates(1) = 0.02
                        limits(2) = 2250 : rates(2) = 0.03
                        limits(3) = 3750 : rates(3) = 0.04
                        limits(4) = 5250 : rates(4) = 0.05
                        limits(5) = 7000 : rates(5) = 0.06
                    Case 1, 3
                        limits(0) = 0 : rates(0) = 0.01
                        limits(1) = 500 : rates(1) = 0.02
                        limits(2) = 1500 : rates(2) = 0.03
                        limits(3) = 2500 : rates(3) = 0.04
                        limits(4) = 3500 : rates(4) = 0.05
                        limits(5) = 5000 : rates(5) = 0.06
                    Case 2, 4
                        limits(0) = 0 : rates(0) = 0.01
                        limits(1) = 1000 : rates(1) = 0.02
                        limits(2) = 3000 : rates(2) = 0.03
                        limits(3) = 5000 : rates(3) = 0.04
                        limits(4) = 7000 : rates(4) = 0.05
                        limits(5) = 10000 : rates(5) = 0.06
                End Select

                post_income = deduction.Pot * payFrequency

                Select Case deduction.MaritalStatus
                    Case 2
                        post_income = post_income - 3000
                    Case 0, 4
                        post_income = post_income - 2300
                    Case 1, 3
                        post_income = post_income - 1500
                End Select

                post_income = post_income - (deduction.ExemptionsA * 2700)
                post_income = post_income - (deduction.ExemptionsB * 3000)

                post_income = ComputeBracketTotal(post_income, 5, limits, rates)

                post_income = post_income / payFrequency


            Case "HI"
                Select Case deduction.MaritalStatus
                    Case 0, 2
                        limits(0) = 0 : rates(0) = 0.014
                        limits(1) = 2400 : rates(1) = 0.032
                        limits(2) = 4800 : rates(2) = 0.055
                        limits(3) = 9600 : rates(3) = 0.064
                        limits(4) = 14400 : rates(4) = 0.068
                        limits(5) = 19200 : rates(5) = 0.072
                        limits(6) = 24000 : rates(6) = 0.076
                    Case 1
                        limits(0) = 0 : rates(0) = 0.014
                        limits(1) = 4800 : rates(1) = 0.032
                        limits(2) = 9600 : rates(2) = 0.055
                        limits(3) = 19200 : rates(3) = 0.064
                        limits(4) = 28800 : rates(4) = 0.068
                        limits(5) = 38400 : rates(5) = 0.072
                        limits(6) = 48000 : rates(6) = 0.076
                End Select

                If deduction.MaritalStatus = 3 Then
                    post_income = 0
                Else
                    post_income = deduction.Pot * payFrequency
                    post_income = post_income - (deduction.ExemptionsA * 1040)

                    post_income = ComputeBracketTotal(post_income, 6, limits, rates)

                    post_income = post_income / payFrequency
                End If


            Case "ID"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 1950 : rates(1) = 0.016
                        limits(2) = 3222 : rates(2) = 0.036
                        limits(3) = 4494 : rates(3) = 0.041
                        limits(4) = 5766 : rates(4) = 0.051
                        limits(5) = 7038 : rates(5) = 0.061
                        limits(6) = 8310 : rates(6) = 0.071
                        limits(7) = 11490 : rates(7) = 0.074
                        limits(8) = 27391 : rates(8) = 0.078
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 7400 : rates(1) = 0.016
                        limits(2) = 9944 : rates(2) = 0.036
                        limits(3) = 12488 : rates(3) = 0.041
                        limits(4) = 15032 : rates(4) = 0.051
                        limits(5) = 17576 : rates(5) = 0.061
                        limits(6) = 20120 : rates(6) = 0.071
                        limits(7) = 26480 : rates(7) = 0.074
                        limits(8) = 58282 : rates(8) = 0.078
                End Select

                Temp2 = 3500

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf

                post_income = post_income - (deduction.ExemptionsA * Temp2)

                post_income = ComputeBracketTotal(post_income, 8, limits, rates)

                post_income = post_income / tf

                post_income = cGen.Round(post_income, cEnum.Round.Dollar)


            Case "IL"
                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 2000)
                post_income = post_income - (deduction.ExemptionsB * 1000)
                post_income = (post_income / payFrequency) * 0.03


            Case "IN"
                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 1000)
                post_income = post_income - (deduction.ExemptionsB * 1500)
                post_income = (post_income / payFrequency) * 0.034


            Case "IA"
                limits(0) = 0 : rates(0) = 0.0036
                limits(1) = 1300 : rates(1) = 0.0072
                limits(2) = 2600 : rates(2) = 0.0243
                limits(3) = 5200 : rates(3) = 0.045
                limits(4) = 11700 : rates(4) = 0.0612
                limits(5) = 19500 : rates(5) = 0.0648
                limits(6) = 26000 : rates(6) = 0.068
                limits(7) = 39000 : rates(7) = 0.0792
                limits(8) = 58500 : rates(8) = 0.0898

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (federalTax * tf)

                If deduction.ExemptionsA < 2 Then
                    post_income = post_income - 1650
                Else
                    post_income = post_income - 4060
                End If

                post_income = ComputeBracketTotal(post_income, 8, limits, rates)

                post_income = post_income - (deduction.ExemptionsA * 40)

                post_income = post_income / tf


            Case "KS"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 3000 : rates(1) = 0.035
                        limits(2) = 18000 : rates(2) = 0.0625
                        limits(3) = 33000 : rates(3) = 0.0645
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 6000 : rates(1) = 0.035
                        limits(2) = 36000 : rates(2) = 0.0625
                        limits(3) = 66000 : rates(3) = 0.0645
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 2250)

                post_income = ComputeBracketTotal(post_income, 3, limits, rates)
                post_income = post_income / tf

            Case "KY"
                limits(0) = 0 : rates(0) = 0.02
                limits(1) = 3000 : rates(1) = 0.03
                limits(2) = 4000 : rates(2) = 0.04
                limits(3) = 5000 : rates(3) = 0.05
                limits(4) = 8000 : rates(4) = 0.058
                limits(5) = 75000 : rates(5) = 0.06

                If payFrequency = 365 Then
                    tf = 277
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - 2190
                post_income = ComputeBracketTotal(post_income, 5, limits, rates)
                post_income = post_income - (deduction.ExemptionsA * 20)
                post_income = post_income / tf

            Case "LA"
                If payDate.Month < 7 Then

                    Dim exemptA, exemptB As Integer
                    Dim firstLimit, secondLimit, payAmount As Decimal


                    exemptA = deduction.ExemptionsA
                    exemptB = deduction.ExemptionsB
                    If (exemptA = 0) Or (exemptA = 1) Then
                        firstLimit = 12500
                        secondLimit = 25000
                    Else
                        firstLimit = 25000
                        secondLimit = 50000
                    End If
                    payAmount = deduction.Pot


                    If payAmount > 0 Then
                        Temp1 = (payAmount * 0.021D)
                    Else
                        Temp1 = 0
                    End If


                    If payAmount > firstLimit / payFrequency Then
                        Temp2 = (0.0135D * (payAmount - (firstLimit / payFrequency)))
                    Else
                        Temp2 = 0
                    End If


                    If payAmount > secondLimit / payFrequency Then
                        Temp8 = 0.0135D * (payAmount - (secondLimit / payFrequency))
                    Else
                        Temp8 = 0
                    End If


                    Temp9 = 0.021D * (((CDec(exemptA) * 4500) + (CDec(exemptB) * 1000)) / payFrequency)


                    If ((exemptA * 4500) + (exemptB * 1000)) > firstLimit Then
                        Temp4 = 0.0135D * ((((exemptA * 4500 + exemptB * 1000) - firstLimit)) / payFrequency)
                    Else
                        Temp4 = 0
                    End If

                    If (Temp1 + Temp2 + Temp8) - (Temp9 + Temp4) > 0 Then
                        post_income = (Temp1 + Temp2 + Temp8) - (Temp9 + Temp4)

                    Else
                        post_income = 0
                    End If

                Else
                    Temp1 = 0.021D * (((CDec(deduction.ExemptionsA) * 4500) + (CDec(deduction.ExemptionsB) * 1000)) / payFrequency)

                    Temp2 = 0.016D * ((((CDec(deduction.ExemptionsA) * 4500) + (CDec(deduction.ExemptionsB) * 1000)) - 25000) / payFrequency)

                    If Temp2 < 0 Then
                        Temp2 = 0
                    End If

                    post_income = deduction.Pot * payFrequency

                    If deduction.MaritalStatus = 0 Then

                        If post_income <= 12500 Then
                            post_income = (0.021D * deduction.Pot) - (Temp1 + Temp2)
                        ElseIf post_income > 12500 And post_income <= 50000 Then
                            post_income = (0.021D * deduction.Pot) + (0.016D * (deduction.Pot - (12500D / payFrequency))) - (Temp1 + Temp2)
                        Else
                            post_income = (0.021D * deduction.Pot) + (0.016D * (deduction.Pot - (12500D / payFrequency))) + (0.0135D * ((deduction.Pot - 50000D / payFrequency))) - (Temp1 + Temp2)
                        End If
                    Else
                        If post_income <= 25000 Then
                            post_income = (0.021D * deduction.Pot) - (Temp1 + Temp2)
                        ElseIf post_income > 25000 And post_income <= 100000 Then
                            post_income = (0.021D * deduction.Pot) + (0.0165D * ((deduction.Pot - (25000D / payFrequency)))) - (Temp1 + Temp2)
                        Else
                            post_income = (0.021D * deduction.Pot) + (0.0165D * ((deduction.Pot - (25000D / payFrequency)))) + (0.0135D * ((deduction.Pot - (100000D / payFrequency)))) - (Temp1 + Temp2)
                        End If
                    End If

                End If


            Case "ME"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2850 : rates(1) = 0.02
                        limits(2) = 7900 : rates(2) = 0.045
                        limits(3) = 12900 : rates(3) = 0.07
                        limits(4) = 23000 : rates(4) = 0.085
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 6650 : rates(1) = 0.02
                        limits(2) = 16800 : rates(2) = 0.045
                        limits(3) = 26800 : rates(3) = 0.07
                        limits(4) = 47000 : rates(4) = 0.085
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 2850)

                post_income = ComputeBracketTotal(post_income, 4, limits, rates)

                If post_income < 40 Then
                    post_income = 0
                End If

                post_income = post_income / tf

                post_income = cGen.Round(post_income, cEnum.Round.Dollar)

            Case "MD"
                Select Case deduction.MaritalStatus
                    Case 3, 4, 5
                        limits(0) = 0 : rates(0) = 0.0475
                        limits(1) = 200000 : rates(1) = 0.05
                        limits(2) = 350000 : rates(2) = 0.0525
                        limits(3) = 500000 : rates(3) = 0.055
                        limits(4) = 1000000 : rates(4) = 0.0625
                    Case Else
                        limits(0) = 0 : rates(0) = 0.0475
                        limits(1) = 150000 : rates(1) = 0.05
                        limits(2) = 300000 : rates(2) = 0.0525
                        limits(3) = 500000 : rates(3) = 0.055
                        limits(4) = 1000000 : rates(4) = 0.0625
                End Select

                Select Case deduction.ExemptionsB
                    Case 0
                        Temp2 = 0.0305
                    Case 1
                        Temp2 = 0.0256
                    Case 2
                        Temp2 = 0.0305
                    Case 3
                        Temp2 = 0.0283
                    Case 4
                        Temp2 = 0.028
                    Case 5
                        Temp2 = 0.0263
                    Case 6
                        Temp2 = 0.0305
                    Case 7
                        Temp2 = 0.028
                    Case 8
                        Temp2 = 0.029
                    Case 9
                        Temp2 = 0.0262
                    Case 10
                        Temp2 = 0.0296
                    Case 11
                        Temp2 = 0.0265
                    Case 12
                        Temp2 = 0.0306
                    Case 13
                        Temp2 = 0.032
                    Case 14
                        Temp2 = 0.0285
                    Case 15
                        Temp2 = 0.032
                    Case 16
                        Temp2 = 0.032
                    Case 17
                        Temp2 = 0.0285
                    Case 18
                        Temp2 = 0.03
                    Case 19
                        Temp2 = 0.0315
                    Case 20
                        Temp2 = 0.0225
                    Case 21
                        Temp2 = 0.028
                    Case 22
                        Temp2 = 0.031
                    Case 23
                        Temp2 = 0.0125
                    Case 24
                        Temp2 = 0
                    Case 25
                        Temp2 = 0.03
                End Select

                post_income = deduction.Pot * payFrequency

                Temp1 = (post_income * 0.15)

                If Temp1 > 2000 Then
                    Temp1 = 2000
                End If

                If Temp1 < 1500 Then
                    Temp1 = 1500
                End If

                post_income = post_income - Temp1
                post_income = post_income - (deduction.ExemptionsA * 3200)

                If post_income < 5000 Then
                    post_income = 0
                End If

                If deduction.ExemptionsB = 25 Then
                    post_income = post_income * Temp2
                Else
                    Dim rateIndex As Integer
                    For rateIndex = 0 To 4
                        rates(rateIndex) = rates(rateIndex) + Temp2
                    Next

                    post_income = ComputeBracketTotal(post_income, 4, limits, rates)

                End If

                post_income = post_income / payFrequency

            Case "MA"
                Temp1 = deduction.Pot * payFrequency

                If Temp1 < 8000 And deduction.ExemptionsA > 0 Then
                    post_income = 0
                Else
                    post_income = deduction.Pot
                    If ytdFica > 2000 Then
                        Temp1 = 0
                    ElseIf socialSecurity + medicare + ytdFica <= 2000 Then
                        Temp1 = socialSecurity + medicare
                    Else
                        Temp1 = socialSecurity + medicare + ytdFica - 2000
                    End If

                    post_income = post_income - Temp1

                    If deduction.ExemptionsA > 0 Then
                        post_income = post_income - ((CDec(deduction.ExemptionsA) * 1000) + 3400) / payFrequency
                    End If

                    post_income = post_income * 0.053D

                    If deduction.MaritalStatus = 1 Or deduction.MaritalStatus = 3 Then
                        post_income = post_income - CDec(127.2 / payFrequency)
                    End If

                    If deduction.MaritalStatus = 2 Or deduction.MaritalStatus = 3 Then
                        post_income = post_income - CDec(116.6 / payFrequency)
                    End If
                End If

            Case "MI"
                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 3600)
                post_income = post_income * CDec(0.0435 / payFrequency)

            Case "MN"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2050 : rates(1) = 0.0535
                        limits(2) = 24780 : rates(2) = 0.0705
                        limits(3) = 76700 : rates(3) = 0.0785
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 7750 : rates(1) = 0.0535
                        limits(2) = 40970 : rates(2) = 0.0705
                        limits(3) = 139720 : rates(3) = 0.0785
                End Select

                If payFrequency = 365 Then
                    tf = 360
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 3650)
                post_income = ComputeBracketTotal(post_income, 3, limits, rates)
                post_income = post_income / tf

            Case "MS"
                limits(0) = 0 : rates(0) = 0.03
                limits(1) = 5000 : rates(1) = 0.04
                limits(2) = 10000 : rates(2) = 0.05

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf

                Select Case deduction.MaritalStatus
                    Case 0
                        Temp1 = 2300
                    Case 1
                        Temp1 = 4600
                    Case 2
                        Temp1 = 2300
                    Case 3
                        Temp1 = 3400
                End Select

                post_income = post_income - deduction.ExemptionsA - Temp1


                post_income = ComputeBracketTotal(post_income, 2, limits, rates)

                post_income = post_income / tf

            Case "MO"
                limits(0) = 0 : rates(0) = 0.015
                limits(1) = 1000 : rates(1) = 0.02
                limits(2) = 2000 : rates(2) = 0.025
                limits(3) = 3000 : rates(3) = 0.03
                limits(4) = 4000 : rates(4) = 0.035
                limits(5) = 5000 : rates(5) = 0.04
                limits(6) = 6000 : rates(6) = 0.045
                limits(7) = 7000 : rates(7) = 0.05
                limits(8) = 8000 : rates(8) = 0.055
                limits(9) = 9000 : rates(9) = 0.06

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                Temp1 = federalTax * tf

                Select Case deduction.MaritalStatus
                    Case 0
                        post_income = post_income - 5450
                        If deduction.ExemptionsA > 0 Then
                            post_income = post_income - 2100
                        End If

                        If deduction.ExemptionsA > 1 Then
                            post_income = post_income - ((deduction.ExemptionsA - 1) * 1200)
                        End If

                        If Temp1 > 5000 Then
                            Temp1 = 5000
                        End If

                    Case 1
                        post_income = post_income - 5450
                        If deduction.ExemptionsA > 0 Then
                            post_income = post_income - 2100
                        End If

                        If deduction.ExemptionsA > 1 Then
                            post_income = post_income - ((deduction.ExemptionsA - 1) * 1200)
                        End If

                        If Temp1 > 5000 Then
                            Temp1 = 5000
                        End If
                    Case 2
                        post_income = post_income - 10900
                        If deduction.ExemptionsA > 0 Then
                            post_income = post_income - 2100
                        End If

                        If deduction.ExemptionsA > 1 Then
                            post_income = post_income - ((deduction.ExemptionsA - 1) * 1200)
                        End If

                        If Temp1 > 10000 Then
                            Temp1 = 10000
                        End If
                    Case 3
                        post_income = post_income - 8000
                        If deduction.ExemptionsA > 0 Then
                            post_income = post_income - 3500
                        End If

                        If deduction.ExemptionsA > 1 Then
                            post_income = post_income - ((deduction.ExemptionsA - 1) * 1200)
                        End If

                        If Temp1 > 5000 Then
                            Temp1 = 5000
                        End If
                End Select

                post_income = post_income - Temp1

                post_income = ComputeBracketTotal(post_income, 9, limits, rates)

                post_income = post_income / tf
                deduction.Round = True

            Case "MT"
                limits(0) = 0 : rates(0) = 0.018
                limits(1) = 7000 : rates(1) = 0.044
                limits(2) = 15000 : rates(2) = 0.06
                limits(3) = 120000 : rates(3) = 0.066

                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 1900)

                post_income = ComputeBracketTotal(post_income, 3, limits, rates)

                post_income = post_income / payFrequency
                deduction.Round = True


            Case "NE"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2200 : rates(1) = 0.0235
                        limits(2) = 4400 : rates(2) = 0.0327
                        limits(3) = 15500 : rates(3) = 0.0502
                        limits(4) = 22750 : rates(4) = 0.062
                        limits(5) = 29000 : rates(5) = 0.0659
                        limits(6) = 55000 : rates(6) = 0.0695
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 6450 : rates(1) = 0.0235
                        limits(2) = 9450 : rates(2) = 0.0327
                        limits(3) = 23750 : rates(3) = 0.0502
                        limits(4) = 37000 : rates(4) = 0.062
                        limits(5) = 46000 : rates(5) = 0.0659
                        limits(6) = 61000 : rates(6) = 0.0695
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                If payDate >= New Date(2008, 4, 17) Then
                    Temp1 = post_income * 0.015D
                Else
                    Temp1 = post_income * 0.03D
                End If

                post_income = post_income - (deduction.ExemptionsA * 1700)

                post_income = ComputeBracketTotal(post_income, 6, limits, rates)
                If deduction.ExemptionsB = 0 Then
                    If Temp1 > post_income Then
                        post_income = Temp1
                    End If
                End If

                post_income = post_income / tf

            Case "NJ"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0.015
                        limits(1) = 20000 : rates(1) = 0.02
                        limits(2) = 35000 : rates(2) = 0.039
                        limits(3) = 40000 : rates(3) = 0.061
                        limits(4) = 75000 : rates(4) = 0.07
                        limits(5) = 500000 : rates(5) = 0.099
                        limits(6) = 999999 : rates(6) = 0.099
                    Case 1
                        limits(0) = 0 : rates(0) = 0.015
                        limits(1) = 20000 : rates(1) = 0.02
                        limits(2) = 50000 : rates(2) = 0.027
                        limits(3) = 70000 : rates(3) = 0.039
                        limits(4) = 80000 : rates(4) = 0.061
                        limits(5) = 150000 : rates(5) = 0.07
                        limits(6) = 500000 : rates(6) = 0.09
                    Case 2
                        limits(0) = 0 : rates(0) = 0.015
                        limits(1) = 20000 : rates(1) = 0.023
                        limits(2) = 40000 : rates(2) = 0.028
                        limits(3) = 50000 : rates(3) = 0.035
                        limits(4) = 60000 : rates(4) = 0.056
                        limits(5) = 150000 : rates(5) = 0.066
                        limits(6) = 500000 : rates(6) = 0.099
                    Case 3
                        limits(0) = 0 : rates(0) = 0.015
                        limits(1) = 20000 : rates(1) = 0.027
                        limits(2) = 40000 : rates(2) = 0.034
                        limits(3) = 50000 : rates(3) = 0.043
                        limits(4) = 60000 : rates(4) = 0.056
                        limits(5) = 150000 : rates(5) = 0.065
                        limits(6) = 500000 : rates(6) = 0.099
                    Case 4
                        limits(0) = 0 : rates(0) = 0.015
                        limits(1) = 20000 : rates(1) = 0.02
                        limits(2) = 35000 : rates(2) = 0.058
                        limits(3) = 100000 : rates(3) = 0.065
                        limits(4) = 500000 : rates(4) = 0.099
                        limits(5) = 9999999 : rates(5) = 0.099
                        limits(6) = 9999999 : rates(6) = 0.099
                End Select

                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 1000)
                post_income = ComputeBracketTotal(post_income, 6, limits, rates)
                post_income = post_income / payFrequency


            Case "NM"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2050 : rates(1) = 0.017
                        limits(2) = 7550 : rates(2) = 0.032
                        limits(3) = 13050 : rates(3) = 0.047
                        limits(4) = 18050 : rates(4) = 0.049
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 7750 : rates(1) = 0.017
                        limits(2) = 15750 : rates(2) = 0.032
                        limits(3) = 23750 : rates(3) = 0.047
                        limits(4) = 31750 : rates(4) = 0.049
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 3650)
                post_income = ComputeBracketTotal(post_income, 4, limits, rates)
                post_income = post_income / tf


            Case "NY"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0.04
                        limits(1) = 8000 : rates(1) = 0.045
                        limits(2) = 11000 : rates(2) = 0.0525
                        limits(3) = 13000 : rates(3) = 0.059
                        limits(4) = 20000 : rates(4) = 0.0685
                        limits(5) = 90000 : rates(5) = 0.0764
                        limits(6) = 100000 : rates(6) = 0.0814
                        limits(7) = 150000 : rates(7) = 0.0735
                    Case 1
                        limits(0) = 0 : rates(0) = 0.04
                        limits(1) = 8000 : rates(1) = 0.045
                        limits(2) = 11000 : rates(2) = 0.0525
                        limits(3) = 13000 : rates(3) = 0.059
                        limits(4) = 20000 : rates(4) = 0.0685
                        limits(5) = 90000 : rates(5) = 0.0764
                        limits(6) = 100000 : rates(6) = 0.0814
                        limits(7) = 150000 : rates(7) = 0.0735
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                If deduction.MaritalStatus = 0 Then
                    post_income = post_income - 6975
                Else
                    post_income = post_income - 7475
                End If
                post_income = post_income - (deduction.ExemptionsA * 1000)
                post_income = ComputeBracketTotal(post_income, 7, limits, rates)
                post_income = post_income / tf

            Case "NC"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0.06
                        limits(1) = 12750 : rates(1) = 0.07
                        limits(2) = 60000 : rates(2) = 0.0775
                    Case 1
                        limits(0) = 0 : rates(0) = 0.06
                        limits(1) = 10625 : rates(1) = 0.07
                        limits(2) = 50000 : rates(2) = 0.0775
                    Case 2
                        limits(0) = 0 : rates(0) = 0.06
                        limits(1) = 17000 : rates(1) = 0.07
                        limits(2) = 80000 : rates(2) = 0.0775
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                Temp9 = 2500

                Select Case deduction.MaritalStatus
                    Case 0
                        Temp1 = 3000
                        If post_income >= 60000 Then
                            Temp9 = 2000
                        End If
                    Case 1
                        Temp1 = 3000
                        If post_income >= 50000 Then
                            Temp9 = 2000
                        End If
                    Case 2
                        Temp1 = 4400
                        If post_income >= 80000 Then
                            Temp9 = 2000
                        End If
                End Select

                post_income = post_income - Temp1 - (deduction.ExemptionsA * Temp9)

                post_income = ComputeBracketTotal(post_income, 2, limits, rates)

                post_income = post_income / tf

                post_income = cGen.Round(post_income, cEnum.Round.Dollar)

            Case "ND"
                If deduction.MaritalStatus = 0 Then
                    limits(0) = 0 : rates(0) = 0
                    limits(1) = 3800 : rates(1) = 0.021
                    limits(2) = 36000 : rates(2) = 0.0392
                    limits(3) = 76000 : rates(3) = 0.0434
                    limits(4) = 173000 : rates(4) = 0.0504
                    limits(5) = 375000 : rates(5) = 0.0554
                Else
                    limits(0) = 0 : rates(0) = 0
                    limits(1) = 9300 : rates(1) = 0.021
                    limits(2) = 64000 : rates(2) = 0.0392
                    limits(3) = 122000 : rates(3) = 0.0434
                    limits(4) = 217000 : rates(4) = 0.0504
                    limits(5) = 380000 : rates(5) = 0.0554
                End If

                post_income = deduction.Pot * payFrequency
                post_income = post_income - (deduction.ExemptionsA * 3650)
                post_income = ComputeBracketTotal(post_income, 5, limits, rates)
                post_income = post_income / payFrequency
                If post_income < 1 Then
                    post_income = 0
                End If


            Case "OH"
                limits(0) = 0 : rates(0) = 0.00638
                limits(1) = 5000 : rates(1) = 0.01276
                limits(2) = 10000 : rates(2) = 0.02552
                limits(3) = 15000 : rates(3) = 0.0319
                limits(4) = 20000 : rates(4) = 0.03828
                limits(5) = 40000 : rates(5) = 0.04466
                limits(6) = 80000 : rates(6) = 0.05103
                limits(7) = 100000 : rates(7) = 0.06379

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 650)


                post_income = ComputeBracketTotal(post_income, 7, limits, rates)

                post_income = post_income / tf

            Case "OK"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 4250 : rates(1) = 0.005
                        limits(2) = 5250 : rates(2) = 0.01
                        limits(3) = 6750 : rates(3) = 0.02
                        limits(4) = 8000 : rates(4) = 0.03
                        limits(5) = 9150 : rates(5) = 0.04
                        limits(6) = 11450 : rates(6) = 0.05
                        limits(7) = 12950 : rates(7) = 0.055
                    Case Else
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 8500 : rates(1) = 0.005
                        limits(2) = 10500 : rates(2) = 0.01
                        limits(3) = 13500 : rates(3) = 0.02
                        limits(4) = 16000 : rates(4) = 0.03
                        limits(5) = 18300 : rates(5) = 0.04
                        limits(6) = 20700 : rates(6) = 0.05
                        limits(7) = 23500 : rates(7) = 0.055
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 1000)

                post_income = ComputeBracketTotal(post_income, 7, limits, rates)
                post_income = post_income / tf
                deduction.Round = True


            Case "OR"
                If deduction.MaritalStatus = 0 And deduction.ExemptionsA < 3 Then
                    limits(0) = 0 : rates(0) = 0.05
                    limits(1) = 2850 : rates(1) = 0.07
                    limits(2) = 7150 : rates(2) = 0.09
                Else
                    limits(0) = 0 : rates(0) = 0.05
                    limits(1) = 5700 : rates(1) = 0.07
                    limits(2) = 14300 : rates(2) = 0.09
                End If

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                Temp1 = federalTax * tf

                If Temp1 > 5600 Then
                    Temp1 = 5600
                End If

                post_income = post_income - Temp1

                If deduction.MaritalStatus = 0 Then
                    post_income = post_income - 1825
                Else
                    post_income = post_income - 3650
                End If

                post_income = ComputeBracketTotal(post_income, 2, limits, rates)

                post_income = (post_income - (deduction.ExemptionsA * 165)) / tf


            Case "PA"

                post_income = deduction.Pot * 0.0307D

            Case "PR"
                Select Case deduction.MaritalStatus
                    Case 0, 1, 2, 4
                        limits(0) = 0 : rates(0) = 0.07
                        limits(1) = 17000 : rates(1) = 0.14
                        limits(2) = 30000 : rates(2) = 0.25
                        limits(3) = 50000 : rates(3) = 0.33
                    Case 3
                        limits(0) = 0 : rates(0) = 0.07
                        limits(1) = 8500 : rates(1) = 0.14
                        limits(2) = 15000 : rates(2) = 0.25
                        limits(3) = 25000 : rates(3) = 0.33
                End Select

                If payFrequency = 365 Then
                    tf = 250
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf

                Select Case deduction.MaritalStatus
                    Case 0
                        Temp1 = 1300
                    Case 1
                        Temp1 = 3000
                    Case 2, 3
                        Temp1 = 1500
                    Case Else
                        Temp1 = 0
                End Select

                post_income = post_income - Temp1
                post_income = (post_income - (deduction.ExemptionsA * 2500)) - (deduction.ExemptionsB * 500)

                post_income = ComputeBracketTotal(post_income, 3, limits, rates)

                post_income = post_income / tf

            Case "RI"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2650 : rates(1) = 0.0375
                        limits(2) = 34500 : rates(2) = 0.07
                        limits(3) = 75500 : rates(3) = 0.0775
                        limits(4) = 166500 : rates(4) = 0.09
                        limits(5) = 359650 : rates(5) = 0.099
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 6450 : rates(1) = 0.0375
                        limits(2) = 60000 : rates(2) = 0.07
                        limits(3) = 127750 : rates(3) = 0.0775
                        limits(4) = 205950 : rates(4) = 0.09
                        limits(5) = 363300 : rates(5) = 0.099
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 3500)

                post_income = ComputeBracketTotal(post_income, 5, limits, rates)

                post_income = post_income / tf

            Case "SC"
                limits(0) = 0 : rates(0) = 0.02
                limits(1) = 2000 : rates(1) = 0.03
                limits(2) = 4000 : rates(2) = 0.04
                limits(3) = 6000 : rates(3) = 0.05
                limits(4) = 8000 : rates(4) = 0.06
                limits(5) = 10000 : rates(5) = 0.07

                post_income = deduction.Pot * payFrequency
                Temp1 = deduction.ExemptionsA * 2300

                If deduction.ExemptionsA = 0 Then
                    Temp2 = 0
                Else
                    Temp2 = post_income * 0.1D

                    If Temp2 > 2600 Then
                        Temp2 = 2600
                    End If
                End If

                post_income = post_income - Temp1 - Temp2

                post_income = ComputeBracketTotal(post_income, 5, limits, rates)

                post_income = post_income / payFrequency

            Case "UT"
                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                Temp1 = post_income * 0.05D
                Temp2 = deduction.ExemptionsA * 125

                If tf = 260 Then
                    Temp2 = 0
                End If

                Select Case deduction.MaritalStatus
                    Case 0
                        Temp4 = Temp2 + 250
                        Temp5 = post_income - 12000
                        If Temp5 < 0 Then
                            Temp5 = 0
                        End If
                    Case 1
                        Temp4 = Temp2 + 375
                        Temp5 = post_income - 18000
                        If Temp5 < 0 Then
                            Temp5 = 0
                        End If
                End Select

                Temp2 = Temp5 * 0.013D

                Temp2 = Temp4 - Temp2

                If Temp2 < 0 Then
                    Temp2 = 0
                End If

                post_income = Temp1 - Temp2
                post_income = post_income / tf

            Case "VT"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 2650 : rates(1) = 0.036
                        limits(2) = 35400 : rates(2) = 0.072
                        limits(3) = 84300 : rates(3) = 0.085
                        limits(4) = 173600 : rates(4) = 0.09
                        limits(5) = 375000 : rates(5) = 0.095
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 8000 : rates(1) = 0.036
                        limits(2) = 63100 : rates(2) = 0.072
                        limits(3) = 144800 : rates(3) = 0.085
                        limits(4) = 216600 : rates(4) = 0.09
                        limits(5) = 380700 : rates(5) = 0.095
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 3650)

                post_income = ComputeBracketTotal(post_income, 5, limits, rates)

                post_income = post_income / tf

            Case "VA"
                limits(0) = 0 : rates(0) = 0.02
                limits(1) = 3000 : rates(1) = 0.03
                limits(2) = 5000 : rates(2) = 0.05
                limits(3) = 17000 : rates(3) = 0.0575

                If payFrequency = 365 Then
                    tf = 300
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - 3000 - (deduction.ExemptionsA * 930) - (deduction.ExemptionsB * 800)

                post_income = ComputeBracketTotal(post_income, 3, limits, rates)

                post_income = post_income / tf

            Case "WV"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0.03
                        limits(1) = 10000 : rates(1) = 0.04
                        limits(2) = 25000 : rates(2) = 0.045
                        limits(3) = 40000 : rates(3) = 0.06
                        limits(4) = 60000 : rates(4) = 0.065
                    Case 1
                        limits(0) = 0 : rates(0) = 0.03
                        limits(1) = 6000 : rates(1) = 0.04
                        limits(2) = 15000 : rates(2) = 0.045
                        limits(3) = 24000 : rates(3) = 0.06
                        limits(4) = 36000 : rates(4) = 0.065
                End Select

                If payFrequency = 365 Then
                    tf = 260
                Else
                    tf = payFrequency
                End If

                post_income = deduction.Pot * tf
                post_income = post_income - (deduction.ExemptionsA * 2000)

                post_income = ComputeBracketTotal(post_income, 4, limits, rates)

                post_income = post_income / tf
                deduction.Round = True

            Case "WI"
                Select Case deduction.MaritalStatus
                    Case 0
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 4000 : rates(1) = 0.046
                        limits(2) = 10620 : rates(2) = 0.05154
                        limits(3) = 11825 : rates(3) = 0.06888
                        limits(4) = 18629 : rates(4) = 0.0728
                        limits(5) = 43953 : rates(5) = 0.065
                        limits(6) = 115140 : rates(6) = 0.0675
                        Temp1 = 3900
                    Case 1
                        limits(0) = 0 : rates(0) = 0
                        limits(1) = 5500 : rates(1) = 0.046
                        limits(2) = 13470 : rates(2) = 0.0615
                        limits(3) = 14950 : rates(3) = 0.0738
                        limits(4) = 20067 : rates(4) = 0.078
                        limits(5) = 42450 : rates(5) = 0.065
                        limits(6) = 115140 : rates(6) = 0.0675
                        Temp1 = 5100
                End Select

                post_income = deduction.Pot * payFrequency
                post_income = post_income - Temp1
                post_income = ComputeBracketTotal(post_income, 6, limits, rates)
                post_income = post_income - (deduction.ExemptionsA * 22)

                post_income = post_income / payFrequency

        End Select


        If deduction.Round Then
            deduction.Amount = cGen.Round(post_income, cEnum.Round.Dollar)
        Else
            deduction.Amount = cGen.Round(post_income, cEnum.Round.Cent)
        End If

        If deduction.Amount < 0 Then
            deduction.Amount = 0
        End If

    End Sub

End Class
End Namespace
