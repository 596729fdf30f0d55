' Persists a paycheck to the aPy table along with its earnings, leave levels, deductions, direct
' deposits and job rows, and recalculates its totals in memory. Void, Reissue and ToggleHold only
' set _status and switch bits and then call Save. Save branches on _status: it either archives the
' stored row and inserts a copy, rewrites the row as voided, or updates it in place. The new aPy
' Id is read from @@IDENTITY on the shared company connection and passed to every child, so
' children are always saved after the parent row. Calculate fills _grossPay, _netPay and
' _directDepositAmount, which Save writes as they stand.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb

Namespace Reports
Partial Friend Class PayCheck


#Region " Variables "

#End Region


#Region " Methods Database "

    Public Sub Save()
        Dim Adapt As OleDbDataAdapter
        Dim Comm As OleDbCommand
        Dim Rw As DataRow
        Dim Tb As DataTable
        Dim Incm As PayrollIncome
        Dim Ded As Deduction2
        Dim Lv As LeavePolicy
        Dim DDep As DirectDeposit2
        Dim Job As PayrollJob
        Dim CmAdapt As OleDbCommandBuilder
        Dim PvIdPr As Integer
        Dim ClrChk As Boolean = False
        Dim NewSwitches As String


        Comm = New OleDbCommand
        Comm.Connection = AppState.Company.Connection
        ' When _id is 0 the query matches no row and Tb stays empty, ready for the insert below.
        ' The command builder derives the INSERT and UPDATE commands that Adapt.Update uses from
        ' this SELECT.
        Comm.CommandText = "SELECT TOP 1 * FROM aPy WHERE Id =" & _id
        Adapt = New OleDbDataAdapter()
        Adapt.SelectCommand = Comm
        CmAdapt = New OleDbCommandBuilder(Adapt)


        Tb = New DataTable()
        Adapt.Fill(Tb)

        ' Verified and VoidVerified checks are not overwritten in place. The stored row gets its
        ' new status and switch bit (a void also its check number) here, and then the ids are
        ' cleared so the rest of Save inserts a new aPy row and new child rows. Tb.Rows(0) requires
        ' the check to exist already.
        If _status = cEnum.Status.Verified Or _status = cEnum.Status.VoidVerified Then
            Rw = Tb.Rows(0)
            'If the last operation was a verification or VoidVerification
            If _status = cEnum.Status.VoidVerified Then
                'Change the operation from VoidVerification to Void
                _status = Status.Voided
                ' Reissue sets _previousCheckNumber from _checkNumber; the stored row is written
                ' back with that number.
                _checkNumber = _previousCheckNumber
                Rw.Item("CheckNumber") = _checkNumber
                ' Void already flipped bit 2 of _note with this same test, so flipping it again
                ' here writes back the value _note held before Void was called.
                If cGen.BitCheck(_note, 2) Then
                    NewSwitches = cGen.BitReset(_note, 2)
                Else
                    NewSwitches = cGen.BitSet(_note, 2)
                End If
            Else
                _status = Status.Verified
                ' For a verification the stored row takes _switches with bit 2 flipped, while the
                ' copy inserted below gets bit 2 cleared.
                If cGen.BitCheck(_switches, 2) Then
                    NewSwitches = cGen.BitReset(_switches, 2)
                Else
                    NewSwitches = cGen.BitSet(_switches, 2)
                End If
            End If
            Rw.Item("Switches") = NewSwitches
            Rw.Item("Status") = _status
            'Save the changes to the table
            Adapt.Update(Tb)
            'Save the Ids so the children can be updated.
            ClrChk = True
            ' PvIdPr keeps the archived row's id so the time transactions can be moved to the new
            ' row at the end of Save.
            PvIdPr = _id
            _id = 0
            _switches = cGen.BitReset(_switches, 2)
            ' A voided copy is inserted with check number -1, switches "00" and status Added,
            ' while the archived row keeps the check number written above.
            If _status = cEnum.Status.Voided Then
                _checkNumber = -1
                _switches = "00"
            End If
            _status = Status.Added
            ' Every child gets Id 0 and its parent link cleared, so each is saved below with Id 0
            ' and linked to the newly inserted aPy id.
            For Each Incm In _earnings
                Incm.Id = 0
                Incm.IdPy = 0
            Next
            For Each Lv In _earnLevels
                Lv.Id = 0
                Lv.IdPy = 0
            Next
            For Each Ded In _deductions
                Ded.Id = 0
                Ded.IdPy = 0
            Next
            For Each DDep In _directDeposits
                DDep.Id = 0
                DDep.IdPy = 0
            Next
            For Each Job In _adjustments
                Job.Id = 0
                Job.PayrollId = 0
            Next
        ElseIf _status = cEnum.Status.UnVoided Then
            ' A reissue rewrites the existing row in place as Voided. Reissue copied the current
            ' number and switches into _previousCheckNumber and _note, so the row keeps its number
            ' and takes _switches with bit 2 flipped.
            _status = cEnum.Status.Voided
            _checkNumber = _previousCheckNumber
            _switches = _note
        End If

        ' Any other status with a nonzero _id updates the fetched row; a nonzero _id whose row no
        ' longer exists makes Tb.Rows(0) throw.
        If _id = 0 Then
            Rw = Tb.NewRow()
        Else
            Rw = Tb.Rows(0)
        End If
        Rw.Item("IdEm") = _employeeId
        Rw.Item("IdDp") = _departmentId
        Rw.Item("IdCkAct") = _checkAccountId
        ' The current user is stamped on every save, including the inserted copy of an archived
        ' check.
        Rw.Item("IdUser") = AppState.User.Id
        Rw.Item("PayByJob") = _payByJob
        Rw.Item("PayByTime") = _payByTime
        Rw.Item("Status") = _status
        Rw.Item("CheckNumber") = _checkNumber
        Rw.Item("Cleared") = _cleared
        Rw.Item("GrossPay") = _grossPay
        Rw.Item("DDAmount") = _directDepositAmount
        Rw.Item("NetPay") = _netPay
        Rw.Item("PayDate") = _payDate
        Rw.Item("BeginDate") = _beginDate
        Rw.Item("EndDate") = _endDate
        Rw.Item("Frequency") = _frequency
        Rw.Item("Weeks") = _weeks
        Rw.Item("Switches") = _switches
        If _id = 0 Then
            Tb.Rows.Add(Rw)
        End If
        Adapt.Update(Tb)

        'Save the Id if it was an add.
        If _id = 0 Then
            ' @@IDENTITY returns the last identity generated on this connection, so it has to run
            ' right after the insert and before any other insert on the same connection.
            Comm.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPy"
            _id = Comm.ExecuteScalar()
        End If

        ' Children are saved only once _id is known, each taking the current id as its parent
        ' link.
        For Each Incm In _earnings
            Incm.IdPy = _id
            Incm.Save()
        Next
        For Each Lv In _earnLevels
            Lv.IdPy = _id
            Lv.Save()
        Next
        For Each Ded In _deductions
            Ded.IdPy = _id
            Ded.Save()
        Next
        For Each DDep In _directDeposits
            DDep.IdPy = _id
            DDep.Save()
        Next
        For Each Job In _adjustments
            Job.PayrollId = _id
            Job.Save()
        Next

        'Update transactions


        If _payByTime And ClrChk Then
            'Find the Transactions with the old id and update them
            Comm.CommandText = "UPDATE aTm SET IdPy  = " & _id & " WHERE IdPy = " & PvIdPr
            Comm.ExecuteNonQuery()
        End If

#Region " Delete Transactions by Time "

        ' Every save whose final status is not Added sets Status to 10 on this check's time
        ' transactions; this covers a hold, a reissue or an in-place update. The archive paths end
        ' with Added and skip this.
        If _payByTime AndAlso _status <> Status.Added Then
            Comm.CommandText = "UPDATE aTm SET Status = " & 10 & " WHERE IdPy = " & _id
            Comm.ExecuteNonQuery()
        End If

#End Region

    End Sub

    Public Sub UpdateCheckNumber()
        Dim Comm As OleDbCommand

        Comm = New OleDbCommand
        Comm.Connection = AppState.Company.Connection
        ' Writes only the CheckNumber column; with _id 0 no row matches.
        Comm.CommandText = "UPDATE aPy SET CheckNumber = " & _checkNumber & " WHERE Id = " & _id
        Comm.ExecuteNonQuery()

    End Sub
    Friend Sub SetSwitch(ByVal Sw As PySwitches, ByVal State As Boolean)
        Dim Comm As OleDbCommand
        Dim Switches As String
        Comm = New OleDbCommand
        Comm.Connection = AppState.Company.Connection
        ' Reads the stored switches rather than _switches, changes one bit and writes them back,
        ' so the in-memory _switches is left as it was.
        Comm.CommandText = "SELECT Switches FROM aPy WHERE Id = " & _id
        Switches = Comm.ExecuteScalar
        Switches = cGen.BitSetAs(Switches, Sw, State)
        Comm.CommandText = "UPDATE aPy SET Switches = ? WHERE ID = " & _id
        ' OleDb binds ? parameters by position, so the name given here is not used for matching.
        Comm.Parameters.AddWithValue("@Switches", Switches)
        Comm.ExecuteNonQuery()

    End Sub

#End Region

#Region " Methods General "
    Public Sub Void()
        ' Save handles VoidVerified by archiving the current row and inserting a voided copy.
        _status = cEnum.Status.VoidVerified
        If cGen.BitCheck(_note, 2) Then
            _note = cGen.BitReset(_note, 2)
        Else
            _note = cGen.BitSet(_note, 2)
        End If
        Me.Save()
    End Sub

    Public Sub Reissue()
        ' _note takes _switches with bit 2 flipped and _previousCheckNumber takes the current
        ' number; Save's UnVoided branch copies both back, so the row keeps its number.
        _status = cEnum.Status.UnVoided
        _note = _switches
        _previousCheckNumber = _checkNumber
        If cGen.BitCheck(_note, 2) Then
            _note = cGen.BitReset(_note, 2)
        Else
            _note = cGen.BitSet(_note, 2)
        End If
        Me.Save()
    End Sub
    Public Sub ToggleHold()
        ' OnHold matches none of Save's status branches, so the row is updated in place with bit 2
        ' of _switches flipped; calling this again flips the bit back.
        _status = cEnum.Status.OnHold
        If cGen.BitCheck(_switches, 2) Then
            _switches = cGen.BitReset(_switches, 2)
        Else
            _switches = cGen.BitSet(_switches, 2)
        End If
        Me.Save()
    End Sub

    Public Sub LoadJobs(ByVal LoadDetails As Boolean)
        Dim Comm As OleDbCommand
        Dim Adapt As OleDbDataAdapter
        Dim Index As Integer
        Dim Job As PayrollJob
        Dim Rw As DataRow
        Dim Tb As DataTable

        ' The flag makes this run once per instance, appending new PayrollJob objects to
        ' _adjustments. If _id is still 0 nothing is found, but the flag is set anyway.
        If Not _jobsLoaded Then
            Comm = New OleDbCommand
            Comm.Connection = AppState.Company.Connection
            Comm.CommandText = "SELECT Id FROM aPyJb WHERE IdPy = " & _id
            Adapt = New OleDbDataAdapter()
            Adapt.SelectCommand = Comm
            Tb = New DataTable()
            Adapt.Fill(Tb)
            Index = 0
            For Each Rw In Tb.Rows
                ' Index is 1-based in the order the rows come back, since the query has no ORDER
                ' BY.
                Index += 1
                Job = New PayrollJob(CInt(Rw.Item("Id")), LoadDetails)
                Job.Index = Index
                _adjustments.Add(Job)
            Next
            _jobsLoaded = True
        End If
    End Sub

    Public Sub Calculate(ByVal DoAnchor As Boolean)
        Dim Ip As PayrollIncome
        Dim Dp As Deduction2
        Dim Ded As Deduction2
        Dim Bv As LeavePolicy
        Dim LPV As LeaveType
        Dim DDep As DirectDeposit2
        Dim I As Integer
        Dim OdCal(280) As Decimal
        Dim RegularHours As Decimal
        Dim OvertimeHours As Decimal


        ' Reset the Amounts & Pots
        For Each Dp In _deductions
            ' Pots are rebuilt from scratch on every call, and CalcFlag records which deductions
            ' the later passes have already handled.
            Dp.Pot = 0
            Dp.CalcFlag = False
        Next
        For Each Bv In _earnLevels
            If Bv.UseEarn = cEnum.LvUseEarn.Subtract Then
                ' Subtract levels are rebuilt from earnings below, but only those with Calculation
                ' under 1000; higher values keep their amount.
                If Bv.Calculation < 1000 Then
                    Bv.Amount = 0
                End If
            End If
        Next

        'Clear the variables
        _grossPay = 0
        _netPay = 0
        _minWage = 0
        _hours = 0
        _otHours = 0
        ThresholdOne = 0
        ThresholdTwo = 0
        ThresholdThree = 0
        ThresholdFour = 0
        RegularHours = 0
        OvertimeHours = 0

        For Each Ip In _earnings
            Dim InCal As Decimal = 0
            Dim TaxableDedAmount As Decimal = 0
            ' DoAnchor decides whether Amount is recomputed from Hours and Rate; when False the
            ' stored amount is kept and only rounded. FlatAmount and any unlisted calculation
            ' never recompute Amount.
            Select Case Ip.Calculation
                Case cEnum.IncCalculation.Hours
                    ' For example, 40 hours at 15.125 gives 605 before rounding. These hours also
                    ' feed InCal, _hours and the regular or overtime split by ReportCode bit 64.
                    If DoAnchor Then Ip.Amount = Ip.Hours * Ip.Rate
                    InCal = Ip.Hours
                    _hours += Ip.Hours
                    If (Ip.ReportCode And 64) = 64 Then
                        _otHours += Ip.Hours
                        OvertimeHours += Ip.Hours
                    Else
                        RegularHours += Ip.Hours
                    End If
                Case cEnum.IncCalculation.BaseSalary, cEnum.IncCalculation.CostPerFlatAmt
                    ' Salary-type lines recompute Amount but add no hours, so InCal stays 0 for
                    ' them.
                    If DoAnchor Then Ip.Amount = Ip.Hours * Ip.Rate
                Case cEnum.IncCalculation.FlatAmount
                    InCal = Ip.Hours
                    _hours += Ip.Hours
                    If (Ip.ReportCode And 64) = 64 Then
                        _otHours += Ip.Hours
                        OvertimeHours += Ip.Hours
                    Else
                        RegularHours += Ip.Hours
                    End If
                Case cEnum.IncCalculation.PercentOfGross
                    ' Hours acts as the base and Rate as a percent: 2000 at 5 gives 100.
                    If DoAnchor Then Ip.Amount = Ip.Hours * Ip.Rate / 100
            End Select
            Ip.Amount = cGen.Round(Ip.Amount, cEnum.Round.Normal)
            ' ReportCode bits pick the totals: bit 4 makes the line count toward calculation-7
            ' pots, bit 1 adds it to _minWage, and bit 1024 keeps it out of gross pay.
            If (Ip.ReportCode And 4) = 4 Then
                TaxableDedAmount = Ip.Amount
            End If
            If (Ip.ReportCode And 1) = 1 Then
                _minWage += Ip.Amount
            End If
            If (Ip.ReportCode And 1024) <> 1024 Then
                _grossPay += Ip.Amount
            End If
            ' Only the first Subtract level with the same IdCoLv is charged; Exit For stops the
            ' search even when its Calculation is neither 1 nor 2.
            If Ip.IdCoLv > 0 Then
                For Each Bv In _earnLevels
                    If Bv.IdCoLv = Ip.IdCoLv And Bv.UseEarn = cEnum.LvUseEarn.Subtract Then
                        Select Case Bv.Calculation
                            Case 1
                                Bv.Amount += Ip.Hours
                            Case 2
                                Bv.Amount += Ip.Amount
                        End Select
                        Exit For
                    End If
                Next
            End If
            ' A deduction's pot gathers this earning when the earning's Flags has the bit at the
            ' deduction's IdCoDed. Calculations 8, 9 and 200 take InCal, 7 takes the bit-4 amount,
            ' and all others take the rounded Amount.
            For Each Ded In _deductions
                'see if the deduction has the income in its flags then add it to the pot.
                If cGen.BitCheck(Ip.Flags, Ded.IdCoDed) Then
                    Select Case Ded.Calculation
                        Case 8, 9, 200
                            Ded.Pot += InCal
                        Case 7
                            Ded.Pot += TaxableDedAmount
                        Case Else
                            Ded.Pot += Ip.Amount
                    End Select
                End If
            Next
        Next

        ' Runs after the earnings loop so that RegularHours, OvertimeHours and _grossPay are
        ' complete.
        For Each Bv In _earnLevels
            If Bv.UseEarn = cEnum.LvUseEarn.Use Then
                Select Case Bv.Calculation
                    Case 1
                        Bv.Amount = Bv.Rate

                    Case 2

                        ' With Rate 0.05, 40 regular and 5 overtime hours, this gives 2.25 with
                        ' OvertimeFlag and 2.00 without.
                        If Bv.OvertimeFlag Then
                            Bv.Amount = Bv.Rate * (RegularHours + OvertimeHours)
                        Else
                            Bv.Amount = Bv.Rate * RegularHours
                        End If

                    Case 3
                        ' Rate is a percent of gross: 4 on 1000 gives 40.
                        Bv.Amount = Bv.Rate * _grossPay / 100
                    Case 4
                        ' The grant applies only from BeginDate to the end of that calendar year.
                        ' It is skipped when leave totals of this type with Use exist and none has
                        ' AnnualUpdate 0; Amount then keeps its prior value, since Use levels are
                        ' not reset above.
                        If _payDate >= Bv.BeginDate And Bv.BeginDate.Year = _payDate.Year Then
                            If _leaveTotals.Count = 0 Then
                                Bv.Amount = Bv.Rate
                                Bv.AnnualUpdate = 1
                            Else
                                Dim FlagVal As Boolean = False
                                For Each LPV In _leaveTotals
                                    If LPV.LeaveTypeId = Bv.IdCoLv And LPV.UseEarn = cEnum.LvUseEarn.Use Then
                                        FlagVal = True
                                        'If none are flagged for Anual update use it and mark it as updated.
                                        If LPV.AnnualUpdate = 0 Then
                                            Bv.Amount = Bv.Rate
                                            Bv.AnnualUpdate = 1
                                        End If
                                    End If
                                Next
                                'If there wasn't a use for the benefit found in the previous Payroll Entries then use it and mark it as modified.
                                If Not FlagVal Then
                                    Bv.Amount = Bv.Rate
                                    Bv.AnnualUpdate = 1
                                End If
                            End If
                        End If
                End Select
                Bv.Amount = cGen.Round(Bv.Amount, cEnum.Round.Normal)
                ' Only Use levels pass through CapLeaveBalance, and only after rounding.
                CapLeaveBalance(Bv)
            Else
                Bv.Amount = cGen.Round(Bv.Amount, cEnum.Round.Normal)
            End If
        Next

        'Calculate the Positional Taxable Deductions.
        For Each Dp In _deductions
            ' A Flags string of seventy zeros reduces no other pot, so such a deduction waits for
            ' the later passes.
            If Dp.Flags <> New String("0"c, 70) Then
                If Dp.CalcFlag = False And Dp.Payer = cEnum.DedPayer.Employee Then
                    If Dp.TaxDed = cEnum.TaxDeductionKind.Post_Tax Then
                        ' Post-tax deductions have their pot limited before calculation and tax
                        ' deductions their amount after. These positional deductions run in list
                        ' order, so each pot reflects only reductions from positional deductions
                        ' earlier in the list.
                        LimitPotToWagebase(Dp)
                    End If

                    ApplyCalculation(Dp)
                    If Dp.TaxDed = cEnum.TaxDeductionKind.Tax Then
                        LimitAmountToWagebase(Dp)
                    End If
                    Dp.CalcFlag = True
                    ' Every hook slot starts at this deduction's amount, so all deductions sharing
                    ' an IdHook draw from one remainder; IdHook must lie in 0 to 280.
                    For I = 0 To 280
                        OdCal(I) = Dp.Amount
                    Next
                    For Each Ded In _deductions
                        If cGen.BitCheck(Dp.Flags, Ded.IdCoDed) Then
                            If Ded.IsPaired Then
                                ' Paired deductions on the same hook absorb the amount in list
                                ' order. With Amount 100 and pots of 60 then 70, the first pot
                                ' drops to 0 leaving 40, and the second drops to 30 leaving 0.
                                Ded.Pot -= OdCal(Ded.IdHook)
                                If Ded.Pot < 0 Then
                                    OdCal(Ded.IdHook) = Math.Abs(Ded.Pot)
                                    Ded.Pot = 0
                                Else
                                    OdCal(Ded.IdHook) = 0
                                End If
                            Else
                                Select Case Ded.Calculation
                                    Case 8, 200, 201, 202, 203, 9
                                        ' These calculations keep their pot; 8, 9 and 200 were
                                        ' filled with hours from InCal rather than with amounts.
                                        Continue For
                                    Case Else
                                        Ded.Pot -= Dp.Amount
                                        ' Pots never go below zero. Deductions already calculated
                                        ' also have their pot reduced here, but their Amount stays
                                        ' as computed.
                                        If Ded.Pot < 0 Then Ded.Pot = 0
                                End Select
                            End If
                        End If
                    Next
                End If
            End If
        Next

        For Each Dp In _deductions
            If Dp.CalcFlag = False Then
                ' Pending deductions, including employer-paid ones, are taken by Anchor and summed
                ' into the four thresholds. The only wage-base limit here is the pot limit for
                ' YearTransferOnFlag, and deductions with other anchors wait.
                Select Case Dp.Anchor
                    Case cEnum.DedAnchor.TopOrUnique, cEnum.DedAnchor.BottomAndFewerFlags
                        ApplyCalculation(Dp)
                        ThresholdOne += Dp.Pot
                        ThresholdTwo += Dp.Amount
                        Dp.CalcFlag = True
                    Case cEnum.DedAnchor.OnFlagTotal
                        ApplyCalculation(Dp)
                        ThresholdTwo += Dp.Amount
                        Dp.CalcFlag = True
                    Case cEnum.DedAnchor.YearTransferOnFlag
                        LimitPotToWagebase(Dp)
                        ApplyCalculation(Dp)
                        ThresholdThree += Dp.Amount
                        Dp.CalcFlag = True
                    Case cEnum.DedAnchor.OnFlagRemainder
                        ApplyCalculation(Dp)
                        ThresholdFour += Dp.Amount
                        Dp.CalcFlag = True
                End Select
            End If
        Next

        For Each Dp In _deductions
            ' The remaining deductions run in three passes, so calculation 17 comes after every
            ' other calculation and 16 comes last.
            If Dp.CalcFlag = False AndAlso (Not Dp.Calculation = 16 And Not Dp.Calculation = 17) Then
                If Dp.TaxDed = cEnum.TaxDeductionKind.Post_Tax Then
                    LimitPotToWagebase(Dp)
                End If
                ApplyCalculation(Dp)
                If Dp.TaxDed = cEnum.TaxDeductionKind.Tax Then
                    LimitAmountToWagebase(Dp)
                End If
                Dp.CalcFlag = True
            End If
        Next
        For Each Dp In _deductions
            If Dp.CalcFlag = False AndAlso Dp.Calculation <> 16 Then
                If Dp.TaxDed = cEnum.TaxDeductionKind.Post_Tax Then
                    LimitPotToWagebase(Dp)
                End If

                ApplyCalculation(Dp)
                If Dp.TaxDed = cEnum.TaxDeductionKind.Tax Then
                    LimitAmountToWagebase(Dp)
                End If
                Dp.CalcFlag = True
            End If
        Next

        For Each Dp In _deductions
            If Dp.CalcFlag = False Then
                If Dp.TaxDed = cEnum.TaxDeductionKind.Post_Tax Then
                    LimitPotToWagebase(Dp)
                End If

                ApplyCalculation(Dp)
                If Dp.TaxDed = cEnum.TaxDeductionKind.Tax Then
                    LimitAmountToWagebase(Dp)
                End If
                Dp.CalcFlag = True
            End If
        Next
        ' Net pay subtracts only employee-paid deductions; employer-paid amounts stay out.
        _netPay = _grossPay

        For Each Dp In _deductions
            If Dp.Payer = cEnum.DedPayer.Employee Then
                _netPay -= Dp.Amount
            End If
        Next

        'Calculate the DirectDeposits
        Dim RemainingNetPay As Decimal
        RemainingNetPay = _netPay
        _directDepositAmount = 0
        ' Direct deposits share the net pay in list order; a Rate of -1 takes all that remains, so
        ' every later entry gets 0.
        For Each DDep In _directDeposits
            Select Case DDep.TransactionCode
                Case cEnum.DDTransactionCode.Saving, cEnum.DDTransactionCode.Checking, _
                      cEnum.DDTransactionCode.Gov_Deposit, cEnum.DDTransactionCode.Gov_Savings
                    Select Case DDep.Calculation
                        Case cEnum.DDCalculation.PeopleDollarAmount
                            If DDep.Rate = -1 Then
                                DDep.Amount = RemainingNetPay
                                RemainingNetPay = 0
                            Else
                                If DDep.Rate <= RemainingNetPay Then
                                    DDep.Amount = DDep.Rate
                                Else
                                    DDep.Amount = RemainingNetPay
                                End If
                                RemainingNetPay -= DDep.Amount
                            End If
                        Case cEnum.DDCalculation.PeoplePercentAmount
                            If DDep.Rate = -1 Then
                                DDep.Amount = RemainingNetPay
                                RemainingNetPay = 0
                            Else
                                ' Percent uses the full net pay, not what remains, and is then
                                ' capped at the remainder: with net 1000 after a 300 dollar entry,
                                ' 80 percent gives 800, capped at 700.
                                DDep.Amount = cGen.Round(DDep.Rate / 100 * _netPay, cEnum.Round.Normal)
                                If DDep.Amount > RemainingNetPay Then DDep.Amount = RemainingNetPay
                                RemainingNetPay -= DDep.Amount
                            End If
                    End Select
                Case Else
                    ' Other transaction codes get no money.
                    DDep.Amount = 0
            End Select
            ' A negative amount, which arises when the remainder is negative, is floored at 0
            ' before it counts toward _directDepositAmount.
            If DDep.Amount < 0 Then DDep.Amount = 0
            _directDepositAmount += DDep.Amount
        Next
    End Sub

#End Region

End Class
End Namespace
