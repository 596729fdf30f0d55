' Saves a pay record and its child lines, handles void, modify and delete by rewriting the stored
' row, and recomputes the pay's totals from its lines. Save reads the existing aPy row through a
' data adapter. It may first rewrite that row as a voided or modified copy. It then writes the
' current fields to that row or to a new one, and saves every inclusion, leave, deduction,
' direct-deposit and job line under the resulting Id. VoidAndModify, VoidOnly and Delete only set
' status and switch fields before calling Save, so Save's branches depend on me_Status being set
' first. Calculate works in stages over the in-memory lists: inclusions build gross pay, hours and
' per-deduction pots, leaves are derived next, deductions run in several ordered passes, and net
' pay is finally split across direct deposits.
Imports PrivaDex.RenbeTix
Imports PrivaDex.RenbeTix.Support

Partial Friend Class clsPy

    ''' <summary>
    ''' Writes this pay to aPy. For Modified and VoidAndModify it first stamps the stored row as the
    ''' superseded record, then clears all Ids so the current data and every child line are inserted
    ''' as new rows; the old Id is kept in li_Id so time entries can be moved to the new record
    ''' afterwards.
    ''' </summary>
    Public Sub Save()

        Dim lb_VoidModify As Boolean = False
        Dim li_Id As Integer

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' The same query serves both updating the existing row and, when mi_Id is 0, giving the
        ' adapter the table's columns so the command builder can insert a new row.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPy WHERE Id =" & mi_Id
        Dim lo_DA As New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        Dim lo_CB As New OleDb.OleDbCommandBuilder(lo_DA)
        Dim lo_DT As New DataTable
        lo_DA.Fill(lo_DT)
        Dim lo_Row As DataRow

        ' Both statuses expect the query to have found the stored row, since Rows(0) is read
        ' directly.
        If me_Status = cEnum.Status.Modified Or me_Status = cEnum.Status.VoidAndModify Then
            lo_Row = lo_DT.Rows(0)
            'save current data to void record
            If me_Status = cEnum.Status.VoidAndModify Then
                me_Status = cEnum.Status.Voided
                mi_CheckNumber = mi_VoidCheckNumber
                Dim ls_Switches As String
                ls_Switches = ms_VoidSwitches
                ' Only Switches and Status are changed on the superseded row here; its other
                ' columns keep their stored values.
                lo_Row("Switches") = ls_Switches
            Else
                me_Status = cEnum.Status.Modified
                Dim ls_Switches As String
                ' For a plain modify the stored row gets the current switches with the Reversal
                ' bit flipped, e.g. set if it was clear.
                If cGen.BitCheck(ms_Switches, cEnum.PySwitches.Reversal) Then
                    ls_Switches = cGen.BitReset(ms_Switches, cEnum.PySwitches.Reversal)
                Else
                    ls_Switches = cGen.BitSet(ms_Switches, cEnum.PySwitches.Reversal)
                End If
                lo_Row("Switches") = ls_Switches
            End If
            lo_Row("Status") = me_Status
            lo_DA.Update(lo_DT)
            ' Marks that the row was split, so the aTm re-link after the child saves runs.
            lb_VoidModify = True

            'lower the manual check number and turn off the reversal bit
            li_Id = mi_Id
            ' A zero Id forces the insert branch below and the @@IDENTITY lookup.
            mi_Id = 0
            ms_Switches = cGen.BitReset(ms_Switches, cEnum.PySwitches.Reversal)
            ' me_Status is Voided here only on the VoidAndModify path, so that replacement gets
            ' check number -1 and switches "00", while a plain modify keeps its check number with
            ' Reversal cleared.
            If me_Status = cEnum.Status.Voided Then
                mi_CheckNumber = -1
                ms_Switches = "00"
            End If
            me_Status = cEnum.Status.Active

            ' Child Ids are zeroed so each line's Save treats it as new; IdPy is reassigned once
            ' the new pay Id is known.
            For Each lo_Inc As clsPyInc In mo_IncAL
                lo_Inc.Id = 0
                lo_Inc.IdPy = 0
            Next lo_Inc

            For Each lo_Lv As clsPyLv In mo_LvAL
                lo_Lv.Id = 0
                lo_Lv.IdPy = 0
            Next lo_Lv

            For Each lo_Ded As clsPyDed In mo_DedAL
                lo_Ded.Id = 0
                lo_Ded.IdPy = 0
            Next lo_Ded

            For Each lo_DD As clsPyDD In mo_DDAL
                lo_DD.Id = 0
                lo_DD.IdPy = 0
            Next lo_DD

            For Each lo_Jb As clsPyJb In mo_JbAL
                lo_Jb.Id = 0
                lo_Jb.IdPy = 0
            Next lo_Jb

        ElseIf me_Status = cEnum.Status.VoidOnly Then
            ' VoidOnly overwrites the same row, taking status, check number and switches from the
            ' void values prepared by VoidOnly.
            me_Status = cEnum.Status.Voided
            mi_CheckNumber = mi_VoidCheckNumber
            ms_Switches = ms_VoidSwitches
        End If

        ' Id 0 means insert; a nonzero Id updates the row fetched at the top, which is also the
        ' path for Deleted and any other status not handled above.
        If mi_Id = 0 Then
            lo_Row = lo_DT.NewRow
        Else
            lo_Row = lo_DT.Rows(0)
        End If

        lo_Row.Item("IdEm") = mi_IdEm
        lo_Row.Item("IdDp") = mi_IdDp
        lo_Row.Item("IdCkAct") = mi_IdCkAct
        ' The row records the signed-in user from go_User rather than a stored field.
        lo_Row.Item("IdUser") = go_User.Id
        lo_Row.Item("PayByJob") = mb_PayByJob
        lo_Row.Item("PayByTime") = mb_PayByTime
        lo_Row.Item("Status") = me_Status
        lo_Row.Item("CheckNumber") = mi_CheckNumber
        lo_Row.Item("Cleared") = mb_Cleared
        lo_Row.Item("GrossPay") = mc_GrossPay
        lo_Row.Item("DDAmount") = mc_DDAmount
        lo_Row.Item("NetPay") = mc_NetPay
        lo_Row.Item("PayDate") = md_PayDate
        lo_Row.Item("BeginDate") = md_BeginDate
        lo_Row.Item("EndDate") = md_EndDate
        lo_Row.Item("Frequency") = me_Frequency
        lo_Row.Item("Weeks") = mc_Weeks
        lo_Row.Item("Switches") = ms_Switches

        If mi_Id = 0 Then lo_DT.Rows.Add(lo_Row)
        ' The command builder generates the INSERT or UPDATE from the SELECT above.
        lo_DA.Update(lo_DT)

        If mi_Id = 0 Then
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPy"
            ' @@IDENTITY returns the last identity value generated on this connection, which is
            ' the row just inserted; the child saves below depend on this Id.
            mi_Id = lo_Cmd.ExecuteScalar
        End If

        'save inclusions
        For Each lo_Inc As clsPyInc In mo_IncAL
            ' Each child line is stamped with the pay Id before saving, so new and existing lines
            ' both point at the current record.
            lo_Inc.IdPy = mi_Id
            lo_Inc.Save()
        Next lo_Inc

        For Each lo_Lv As clsPyLv In mo_LvAL
            lo_Lv.IdPy = mi_Id
            lo_Lv.Save()
        Next lo_Lv

        'save deductions
        For Each lo_Ded As clsPyDed In mo_DedAL
            lo_Ded.IdPy = mi_Id
            lo_Ded.Save()
        Next lo_Ded

        'save DDs
        For Each lo_DD As clsPyDD In mo_DDAL
            lo_DD.IdPy = mi_Id
            lo_DD.Save()
        Next lo_DD

        'save jobs
        For Each lo_Jb As clsPyJb In mo_JbAL
            lo_Jb.IdPy = mi_Id
            lo_Jb.Save()
        Next lo_Jb

        ' After a modify or void-and-modify split, time entries that pointed at the old row
        ' (li_Id) are moved to the replacement row.
        If mb_PayByTime And lb_VoidModify Then
            lo_Cmd.CommandText = "UPDATE aTm SET IdPy  = " & mi_Id & " WHERE IdPy = " & li_Id
            lo_Cmd.ExecuteNonQuery()
        End If

        ' The split branches reset the status to Active, so this runs for VoidOnly and Delete
        ' saves (Voided or Deleted) and any other non-Active status, setting the linked time
        ' entries to status 10.
        If mb_PayByTime AndAlso me_Status <> cEnum.Status.Active Then
            lo_Cmd.CommandText = "UPDATE aTm SET Status = " & 10 & " WHERE IdPy = " & mi_Id
            lo_Cmd.ExecuteNonQuery()
        End If

    End Sub 'Save

    ''' <summary>
    ''' Updates only the CheckNumber column of the stored row, leaving the other columns and child
    ''' lines untouched.
    ''' </summary>
    Public Sub SaveCheckNumber()

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "UPDATE aPy SET CheckNumber = " & mi_CheckNumber & " WHERE Id = " & mi_Id
        lo_Cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Sets or clears one switch bit directly in the database, reading the stored Switches first so
    ''' the other stored bits are kept; ms_Switches in memory is not changed by this.
    ''' </summary>
    Friend Sub ThrowSwitch(ByVal ae_Switch As cEnum.PySwitches, ByVal ab_State As Boolean)

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Switches FROM aPy WHERE Id = " & mi_Id

        Dim ls_Switches As String = lo_Cmd.ExecuteScalar
        ls_Switches = cGen.BitSetAs(ls_Switches, ae_Switch, ab_State)

        ' The new switch string goes in as a positional parameter; OleDb binds it to the ? by
        ' order, not by the name given.
        lo_Cmd.CommandText = "UPDATE aPy SET Switches = ? WHERE ID = " & mi_Id
        lo_Cmd.Parameters.AddWithValue("@Switches", ls_Switches)
        lo_Cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Uses whatever ms_VoidSwitches and mi_VoidCheckNumber already hold, toggling Reversal on the
    ''' switches, then lets Save write them to the old row and insert the current data as a new
    ''' Active record.
    ''' </summary>
    Public Sub VoidAndModify()
        me_Status = Support.cEnum.Status.VoidAndModify
        If cGen.BitCheck(ms_VoidSwitches, cEnum.PySwitches.Reversal) Then
            ms_VoidSwitches = cGen.BitReset(ms_VoidSwitches, cEnum.PySwitches.Reversal)
        Else
            ms_VoidSwitches = cGen.BitSet(ms_VoidSwitches, cEnum.PySwitches.Reversal)
        End If
        Save()
    End Sub

    ''' <summary>
    ''' Copies the current switches and check number into the void fields, flips Reversal on the
    ''' copy, and Save then overwrites this same row with status Voided.
    ''' </summary>
    Public Sub VoidOnly()
        me_Status = Support.cEnum.Status.VoidOnly
        ms_VoidSwitches = ms_Switches
        mi_VoidCheckNumber = mi_CheckNumber
        If cGen.BitCheck(ms_VoidSwitches, cEnum.PySwitches.Reversal) Then
            ms_VoidSwitches = cGen.BitReset(ms_VoidSwitches, cEnum.PySwitches.Reversal)
        Else
            ms_VoidSwitches = cGen.BitSet(ms_VoidSwitches, cEnum.PySwitches.Reversal)
        End If
        Save()
    End Sub

    ''' <summary>
    ''' Flips the Reversal bit in memory and saves with status Deleted; Save takes its plain update
    ''' path for this status, so the row stays in aPy and its linked time entries are flagged.
    ''' </summary>
    Public Sub Delete()
        Me.me_Status = RenbeTix.Support.cEnum.Status.Deleted
        If cGen.BitCheck(Me.ms_Switches, cEnum.PySwitches.Reversal) Then
            ms_Switches = cGen.BitReset(ms_Switches, cEnum.PySwitches.Reversal)
        Else
            ms_Switches = cGen.BitSet(ms_Switches, cEnum.PySwitches.Reversal)
        End If
        Me.Save()
    End Sub

    ''' <summary>
    ''' Loads job lines once per instance; mb_JobsLoaded keeps repeat calls from adding duplicates
    ''' to mo_JbAL. mi_Id must already be set, since the lines are selected by IdPy.
    ''' </summary>
    Public Sub LoadJobs(ByVal ab_GetAbbreviations As Boolean)
        If Not mb_JobsLoaded Then
            'Load PayByJob Lines
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aPyJb WHERE IdPy = " & mi_Id
            Dim lo_DA As New OleDb.OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            Dim lo_DT As New DataTable
            lo_DA.Fill(lo_DT)
            Dim lo_Row As DataRow

            Dim li_Idx As Integer = 0
            For Each lo_Row In lo_DT.Rows
                ' Index is 1-based, following the order in which rows come back from the query.
                li_Idx += 1
                Dim lo_Jb As New clsPyJb(lo_Row.Item("Id"), ab_GetAbbreviations)
                lo_Jb.Index = li_Idx
                mo_JbAL.Add(lo_Jb)
            Next lo_Row

            mb_JobsLoaded = True
        End If
    End Sub 'LoadJobs

    ''' <summary>
    ''' Rebuilds all totals from the in-memory lines. When ab_IncOption is True, hourly, piece and
    ''' percent-of-sales inclusion amounts are recomputed from Hours and Rate; when False their
    ''' stored amounts are kept and only rounded.
    ''' </summary>
    Public Sub Calculate(ByVal ab_IncOption As Boolean)

        ' Holds, per hook slot 0 to 280, how much of the current flagged deduction is still left
        ' to take from paired pots.
        Dim ldec_TaxAction(280) As Decimal

        'Diminish deduction pots
        For Each lo_Ded As clsPyDed In mo_DedAL
            ' Pots restart at 0 because each is rebuilt from the inclusions linked to it; CalcFlag
            ' tracks which deductions the later passes have already run.
            lo_Ded.Pot = 0
            lo_Ded.CalcFlag = False
        Next lo_Ded

        'Calculate inclusions
        For Each lo_Lv As clsPyLv In mo_LvAL
            ' Use leaves with a Calculation below 1000 are zeroed so the inclusion loop can
            ' re-accumulate them; the others keep their stored amount.
            If lo_Lv.UseEarn = cEnum.LvUseEarn.Use Then
                If lo_Lv.Calculation < 1000 Then
                    lo_Lv.Amount = 0
                End If
            End If
        Next lo_Lv

        'Zero the pay totals
        mc_GrossPay = 0
        mc_NetPay = 0
        mc_MinWage = 0
        mc_Hours = 0
        mc_OTHours = 0
        mc_FedPot = 0
        mc_FedAmount = 0
        mc_FICAAmount = 0
        mc_MedAmount = 0
        Dim ldec_NonOTHours As Decimal = 0
        Dim ldec_OTHours As Decimal = 0

        'Run Inclusions
        For Each lo_Inc As clsPyInc In mo_IncAL
            ' Both values are reset for each inclusion, so a deduction's pot gains only this
            ' inclusion's hours or tips on each pass.
            Dim ldec_InclusionHours As Decimal = 0
            Dim ldec_TipDollars As Decimal = 0

            Select Case lo_Inc.Calculation
                Case cEnum.IncCalculation.Hourly
                    ' Example: 40 hours at 12.50 gives 500.00. Hours count toward mc_Hours and are
                    ' split into overtime or regular by the Overtime report bit.
                    If ab_IncOption Then lo_Inc.Amount = System.Decimal.Multiply(lo_Inc.Hours, lo_Inc.Rate)
                    ldec_InclusionHours = lo_Inc.Hours
                    mc_Hours = System.Decimal.Add(mc_Hours, lo_Inc.Hours)
                    If (lo_Inc.ReportCode And cEnum.ReportCode.Overtime) = cEnum.ReportCode.Overtime Then
                        mc_OTHours = System.Decimal.Add(mc_OTHours, lo_Inc.Hours)
                        ldec_OTHours = System.Decimal.Add(ldec_OTHours, lo_Inc.Hours)
                    Else
                        ldec_NonOTHours = System.Decimal.Add(ldec_NonOTHours, lo_Inc.Hours)
                    End If
                Case cEnum.IncCalculation.Piece, cEnum.IncCalculation.HourlyNoCount
                    If ab_IncOption Then lo_Inc.Amount = System.Decimal.Multiply(lo_Inc.Hours, lo_Inc.Rate)
                ' Adds hours to the totals like Hourly but never recomputes the entered amount.
                Case cEnum.IncCalculation.HoursAndAmount
                    ldec_InclusionHours = lo_Inc.Hours
                    mc_Hours = System.Decimal.Add(mc_Hours, lo_Inc.Hours)
                    If (lo_Inc.ReportCode And cEnum.ReportCode.Overtime) = cEnum.ReportCode.Overtime Then
                        mc_OTHours = System.Decimal.Add(mc_OTHours, lo_Inc.Hours)
                        ldec_OTHours = System.Decimal.Add(ldec_OTHours, lo_Inc.Hours)
                    Else
                        ldec_NonOTHours = System.Decimal.Add(ldec_NonOTHours, lo_Inc.Hours)
                    End If
                Case cEnum.IncCalculation.PercentOfSales
                    ' Hours holds the sales figure here: 2000 in sales at rate 5 gives 100.00.
                    If ab_IncOption Then lo_Inc.Amount = System.Decimal.Divide(System.Decimal.Multiply(lo_Inc.Hours, lo_Inc.Rate), 100)
            End Select

            lo_Inc.Amount = cGen.Round(lo_Inc.Amount, cEnum.Round.OneCent)

            'Accumulate tip dollars
            If (lo_Inc.ReportCode And cEnum.ReportCode.Tips) = cEnum.ReportCode.Tips Then
                ldec_TipDollars = lo_Inc.Amount
            End If

            'Accumulate gross pay
            'Accumulate minimum wage if this inclusion subject to minimum wage law
            If (lo_Inc.ReportCode And cEnum.ReportCode.MinWage) = cEnum.ReportCode.MinWage Then
                mc_MinWage = System.Decimal.Add(mc_MinWage, lo_Inc.Amount)
            End If

            ' NonMonetary inclusions still count toward minimum wage, leaves and pots but are kept
            ' out of gross pay.
            If (lo_Inc.ReportCode And cEnum.ReportCode.NonMonetary) <> cEnum.ReportCode.NonMonetary Then
                mc_GrossPay = System.Decimal.Add(mc_GrossPay, lo_Inc.Amount)
            End If

            'Accumulate those earn-linked inclusions
            If lo_Inc.IdCoLv > 0 Then
                ' Only the first Use leave with the same IdCoLv is credited, with hours for
                ' calculation 1 or dollars for calculation 2, because of the Exit For.
                For Each lo_Lv As clsPyLv In mo_LvAL
                    If lo_Lv.IdCoLv = lo_Inc.IdCoLv And lo_Lv.UseEarn = cEnum.LvUseEarn.Use Then
                        Select Case lo_Lv.Calculation
                            Case 1 'hours
                                lo_Lv.Amount = System.Decimal.Add(lo_Lv.Amount, lo_Inc.Hours)
                            Case 2 'dollars
                                lo_Lv.Amount = System.Decimal.Add(lo_Lv.Amount, lo_Inc.Amount)
                        End Select
                        Exit For
                    End If
                Next lo_Lv
            End If

            'Accumulate those deductions linked to this inclusion
            For Each lo_Ded As clsPyDed In mo_DedAL
                ' Each deduction's IdCoDed is a bit position in the inclusion's Flags string.
                ' Calculations 8, 9 and 200 pot hours, 7 pots tip dollars, and the rest pot the
                ' amount. Piece and percent-of-sales inclusions add no hours, since
                ' ldec_InclusionHours stays 0 for them.
                If cGen.BitCheck(lo_Inc.Flags, lo_Ded.IdCoDed) Then
                    Select Case lo_Ded.Calculation
                        Case 8, 9, 200
                            lo_Ded.Pot = System.Decimal.Add(lo_Ded.Pot, ldec_InclusionHours)
                        Case 7
                            lo_Ded.Pot = System.Decimal.Add(lo_Ded.Pot, ldec_TipDollars)
                        Case Else
                            lo_Ded.Pot = System.Decimal.Add(lo_Ded.Pot, lo_Inc.Amount)
                    End Select

                End If
            Next lo_Ded
        Next lo_Inc

        'Calculate Earn-linked inclusion
        For Each lo_Lv As clsPyLv In mo_LvAL
            ' For Earn leaves, calculation 1 is a flat rate, 2 a rate per hour, 3 a percent of
            ' gross and 4 a once-a-year grant.
            If lo_Lv.UseEarn = cEnum.LvUseEarn.Earn Then
                Select Case lo_Lv.Calculation
                    Case 1
                        lo_Lv.Amount = lo_Lv.Rate
                    Case 2
                        If lo_Lv.OvertimeFlag Then
                            ' Example: rate 0.05 with 30 regular and 5 overtime hours gives 1.75
                            ' when OvertimeFlag is set and 1.50 when it is not.
                            lo_Lv.Amount = System.Decimal.Multiply(lo_Lv.Rate, System.Decimal.Add(ldec_NonOTHours, ldec_OTHours))
                        Else
                            lo_Lv.Amount = System.Decimal.Multiply(lo_Lv.Rate, ldec_NonOTHours)
                        End If
                    Case 3
                        lo_Lv.Amount = System.Decimal.Divide(System.Decimal.Multiply(lo_Lv.Rate, mc_GrossPay), 100)
                    Case 4
                        ' The annual grant applies only when the pay date is on or after the
                        ' leave's begin date within the same year; otherwise the leave keeps its
                        ' prior amount.
                        If md_PayDate >= lo_Lv.BeginDate And lo_Lv.BeginDate.Year = md_PayDate.Year Then 'this pay is on or after start date for inclusion
                            Select Case mo_LvYTDAL.Count
                                Case 0 'There are no beginning balances for Inclusions
                                    lo_Lv.Amount = lo_Lv.Rate
                                    lo_Lv.AnnualUpdate = 1
                                Case Else
                                    Dim lb_FoundCoLvInYTDAL As Boolean = False
                                    For Each lo_LvYTD As clsPyLvYTD In mo_LvYTDAL
                                        If lo_LvYTD.IdCoLv = lo_Lv.IdCoLv And lo_LvYTD.UseEarn = cEnum.LvUseEarn.Earn Then
                                            lb_FoundCoLvInYTDAL = True
                                            ' A matching year-to-date entry with AnnualUpdate 0
                                            ' means the grant has not yet been given this year; if
                                            ' it is nonzero, the amount stays as it was.
                                            If lo_LvYTD.AnnualUpdate = 0 Then
                                                lo_Lv.Amount = lo_Lv.Rate
                                                lo_Lv.AnnualUpdate = 1
                                            End If
                                        End If
                                    Next lo_LvYTD
                                    If Not lb_FoundCoLvInYTDAL Then 'not all beginning balances have been entered allow update for remaining inclusions
                                        lo_Lv.Amount = lo_Lv.Rate
                                        lo_Lv.AnnualUpdate = 1
                                    End If
                            End Select

                        Else  'do not calculate inclusion amount
                        End If
                End Select
                ' Earn leaves are rounded before CalculateMaxBalance receives them.
                lo_Lv.Amount = cGen.Round(lo_Lv.Amount, cEnum.Round.OneCent)
                CalculateMaxBalance(lo_Lv)
            Else 'not an earn-linked inclusion
                lo_Lv.Amount = cGen.Round(lo_Lv.Amount, cEnum.Round.OneCent)
            End If
        Next lo_Lv

        'Handle flag flag
        For Each lo_Ded As clsPyDed In mo_DedAL
            ' Only deductions whose Flags string differs from 70 '0' characters, meaning they
            ' reduce other deductions' pots, run in this first pass, and only employee-paid ones
            ' not already calculated.
            If lo_Ded.Flags <> New String("0"c, 70) Then
                If Not lo_Ded.CalcFlag And lo_Ded.Payer = cEnum.DedPayer.Employee Then
                    If lo_Ded.TaxDed = Support.cEnum.TaxDed.Tax Then CalculateWagebase(lo_Ded)
                    CalculateDed(lo_Ded)
                    If lo_Ded.TaxDed = Support.cEnum.TaxDed.Deduction Then CalculateCutoff(lo_Ded)
                    lo_Ded.CalcFlag = True

                    ' Every hook slot starts with the full deduction amount; paired deductions
                    ' sharing a hook then draw it down in list order.
                    For i As Integer = 0 To 280
                        ldec_TaxAction(i) = lo_Ded.Amount
                    Next i

                    For Each lo_Ded2 As clsPyDed In mo_DedAL
                        If cGen.BitCheck(lo_Ded.Flags, lo_Ded2.IdCoDed) Then
                            If lo_Ded2.IsPaired Then
                                ' Example: for amount 100, a first paired pot of 60 drops to 0 and
                                ' leaves 40 in the slot; a second pot of 80 on that hook then
                                ' drops to 40 and the slot goes to 0. Once a slot is 0, later pots
                                ' on that hook are untouched.
                                lo_Ded2.Pot = System.Decimal.Subtract(lo_Ded2.Pot, ldec_TaxAction(lo_Ded2.IdHook))
                                If lo_Ded2.Pot < 0 Then
                                    ldec_TaxAction(lo_Ded2.IdHook) = Math.Abs(lo_Ded2.Pot)
                                    lo_Ded2.Pot = 0
                                Else
                                    ldec_TaxAction(lo_Ded2.IdHook) = 0
                                End If
                            Else
                                Select Case lo_Ded2.Calculation
                                    Case 8, 200
                                        'exclude these calculations do not calculate within calculate all
                                    Case 201, 202, 203, 9
                                        'exclude these calculations do not calculate within calculate all
                                    Case Else
                                        ' Unpaired targets lose the full amount, floored at 0,
                                        ' except the calculations 8, 9, 200 and 201 to 203 listed
                                        ' above.
                                        lo_Ded2.Pot = System.Decimal.Subtract(lo_Ded2.Pot, lo_Ded.Amount)
                                        If lo_Ded2.Pot < 0 Then lo_Ded2.Pot = 0
                                End Select
                            End If
                        End If
                    Next lo_Ded2
                End If
            End If
        Next lo_Ded

        'Calculate anchored deductions
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                ' Anchored deductions run next. Fed and FedFixed add both pot and amount to the
                ' federal totals, FedAdd adds only its amount, and FICA_E alone gets a wage base
                ' before its calculation.
                Select Case lo_Ded.Anchor
                    Case Support.cEnum.DedAnchor.Fed, Support.cEnum.DedAnchor.FedFixed
                        CalculateDed(lo_Ded)
                        mc_FedPot = System.Decimal.Add(mc_FedPot, lo_Ded.Pot)
                        mc_FedAmount = System.Decimal.Add(mc_FedAmount, lo_Ded.Amount)
                        lo_Ded.CalcFlag = True
                    Case Support.cEnum.DedAnchor.FedAdd
                        CalculateDed(lo_Ded)
                        mc_FedAmount = System.Decimal.Add(mc_FedAmount, lo_Ded.Amount)
                        lo_Ded.CalcFlag = True
                    Case Support.cEnum.DedAnchor.FICA_E
                        CalculateWagebase(lo_Ded)
                        CalculateDed(lo_Ded)
                        mc_FICAAmount = System.Decimal.Add(mc_FICAAmount, lo_Ded.Amount)
                        lo_Ded.CalcFlag = True
                    Case Support.cEnum.DedAnchor.Medicare_E
                        CalculateDed(lo_Ded)
                        mc_MedAmount = System.Decimal.Add(mc_MedAmount, lo_Ded.Amount)
                        lo_Ded.CalcFlag = True
                End Select
            End If
        Next lo_Ded

        'Run everything else upon wagebase
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                ' Calculations 16 and 17 are held back here; 17 runs in the next pass after the
                ' rest, and 16 is picked up only by the final catch-all loop.
                Select Case lo_Ded.Calculation
                    Case 16 'do not calculate this deduction
                    Case 17 'do not calculate this deduction
                    Case Else
                        If lo_Ded.TaxDed = Support.cEnum.TaxDed.Tax Then CalculateWagebase(lo_Ded)
                        CalculateDed(lo_Ded)
                        If lo_Ded.TaxDed = Support.cEnum.TaxDed.Deduction Then CalculateCutoff(lo_Ded)
                        lo_Ded.CalcFlag = True
                End Select

            End If
        Next lo_Ded

        'Then the deductions held back above
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                Select Case lo_Ded.Calculation
                    Case 16 'do not calculate this deduction
                    Case Else
                        If lo_Ded.TaxDed = Support.cEnum.TaxDed.Tax Then CalculateWagebase(lo_Ded)
                        CalculateDed(lo_Ded)
                        If lo_Ded.TaxDed = Support.cEnum.TaxDed.Deduction Then CalculateCutoff(lo_Ded)
                        lo_Ded.CalcFlag = True
                End Select

            End If
        Next lo_Ded

        ' Anything still not flagged, including calculation 16, is run here, so every deduction
        ' has been calculated once this loop ends.
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                If lo_Ded.TaxDed = Support.cEnum.TaxDed.Tax Then CalculateWagebase(lo_Ded)
                CalculateDed(lo_Ded)
                If lo_Ded.TaxDed = Support.cEnum.TaxDed.Deduction Then CalculateCutoff(lo_Ded)
                lo_Ded.CalcFlag = True
            End If
        Next lo_Ded

        ' Net pay is gross minus employee-paid deductions only; employer-paid amounts do not
        ' reduce it.
        mc_NetPay = mc_GrossPay
        For Each lo_Ded As clsPyDed In mo_DedAL
            If lo_Ded.Payer = cEnum.DedPayer.Employee Then
                mc_NetPay = System.Decimal.Subtract(mc_NetPay, lo_Ded.Amount)
            End If
        Next

        'Calculate DDAmounts
        Dim decRemainingNetPay As Decimal = mc_NetPay
        mc_DDAmount = 0
        ' Deposits are filled in list order from the remaining net pay. Example: with net 1000, a
        ' 300 amount deposit leaves 700, a 50 percent deposit takes 500 of the full net and leaves
        ' 200, and a rate of -1 takes the final 200.
        For Each lo_DD As clsPyDD In mo_DDAL
            Select Case lo_DD.TransactionCode
                Case cEnum.DDTransactionCode.CheckingDeposit, cEnum.DDTransactionCode.SavingsDeposit, cEnum.DDTransactionCode.GeneralLedgerDeposit, cEnum.DDTransactionCode.LoanAccountDeposit
                    Select Case lo_DD.Calculation
                        Case cEnum.DDCalculation.Amount 'dollar amount deposit
                            If lo_DD.Rate = -1 Then
                                lo_DD.Amount = decRemainingNetPay
                                decRemainingNetPay = 0
                            Else
                                ' An amount larger than what is left is cut to the remainder, so
                                ' this deposit takes no more than what remains.
                                If lo_DD.Rate <= decRemainingNetPay Then
                                    lo_DD.Amount = lo_DD.Rate
                                Else
                                    lo_DD.Amount = decRemainingNetPay
                                End If
                                decRemainingNetPay -= lo_DD.Amount
                            End If

                        Case cEnum.DDCalculation.Percent 'percent of net pay (percent stored as 0.0000 vs. 00.000)
                            If lo_DD.Rate = -1 Then
                                lo_DD.Amount = decRemainingNetPay
                                decRemainingNetPay = 0
                            Else
                                ' The percent is applied to the full net pay rather than to the
                                ' remainder, then capped at what is left.
                                lo_DD.Amount = cGen.Round(((lo_DD.Rate / 100) * mc_NetPay), cEnum.Round.OneCent) 'percent of net pay
                                If lo_DD.Amount > decRemainingNetPay Then
                                    lo_DD.Amount = decRemainingNetPay
                                End If
                                decRemainingNetPay -= lo_DD.Amount
                            End If

                    End Select
                Case Else 'debits do no have an effect on net pay or DDAmount
                    lo_DD.Amount = 0
            End Select
            ' Negative results, such as from a negative net pay, are raised to 0 before they are
            ' added to mc_DDAmount.
            If lo_DD.Amount < 0 Then lo_DD.Amount = 0
            mc_DDAmount = System.Decimal.Add(mc_DDAmount, lo_DD.Amount)
        Next lo_DD

    End Sub

End Class 'clsPy
