' Adds up stored payroll data over a date range for government reports. BuildPayrollAddup totals
' net pay, incomes and deductions from aPy pays. BuildPaymentAddup totals deposit payments and
' their lines from aPmt. BuildPayTotals totals costs and taxes from aPa records. Each builder
' first sizes its Id-indexed arrays from MAX(Id) queries through MaxId, so a stored Id addresses
' its own slot, then fills them from OleDb queries on AppState.Company.Connection, binding dates
' through SetDateRange and marking filled slots with the Has flags.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports

''' <summary>
''' All members are Shared and the class keeps no state between calls; each builder creates its own
''' command on the company connection and returns its totals as a structure.
''' </summary>
Friend Class AddupCalculator

    Friend Structure PmtAddupType
        ''' <summary>
        ''' Indexed by aCoDpo Id; the line loop in BuildPaymentAddup fills entries from Id 1 upward
        ''' only.
        ''' </summary>
        Dim CoDpoData() As CoDpoAddupType
    End Structure

    Friend Structure CoDpoAddupType
        Dim HasDpoData As Boolean
        Dim TaxDed As TaxDeductionKind
        Dim PaymentAmount As Decimal
        ''' <summary>
        ''' Indexed by aCoDpoLine Id rather than by position within the deposit, so every deposit's
        ''' array is sized to the largest line Id of all deposits.
        ''' </summary>
        Dim LineData() As LineAddupType
    End Structure

    Structure LineAddupType
        Dim HasLineData As Boolean
        ''' <summary>
        ''' Set once any row for the line is a refund and never cleared, while Amount sums refund
        ''' and non-refund rows alike.
        ''' </summary>
        Dim IsRefund As Boolean
        Dim Amount As Decimal
    End Structure

    Friend Structure PaAddupType
        Dim TotalNet As Decimal
        Dim TotalNegativeNet As Decimal
        Dim CmpData() As CmpAddupType
        Dim TaxData() As TaxAddupType
        ''' <summary>
        ''' First index is the calendar month minus one (0 to 11), second the day of the pay date (1
        ''' to 31); day slot 0 stays unused.
        ''' </summary>
        Dim Daily945 As Decimal(,)
    End Structure

    Public Structure CmpAddupType
        Dim HasCmpData As Boolean
        Dim IsNonMonetary As Boolean
        Dim Amount As Decimal
    End Structure

    Friend Structure TaxAddupType
        Dim HasTaxData As Boolean
        Dim HasTaxDataInPay As Boolean
        Dim IdCoDpo As Integer
        Dim IdCoDpoLine As Integer
        Dim TaxDed As TaxDeductionKind
        Dim Anchor As TaxAnchor
        Dim State As String
        Dim Amount As Decimal
    End Structure

    Friend Structure PyAddupType
        Dim TotalNet As Decimal
        Dim TotalNegativeNet As Decimal
        Dim TotalTips As Decimal
        Dim TotalSickPay As Decimal
        Dim TotalSSCSickPay As Decimal
        Dim IncData() As IncAddupType
        Dim DedData() As DedAddupType
        ''' <summary>
        ''' First index is the month within its quarter, (Month - 1) Mod 3, so month 5 gives 1;
        ''' second index is the day 1 to 31.
        ''' </summary>
        Dim Daily941 As Decimal(,)
    End Structure

    Public Structure IncAddupType
        Dim HasIncData As Boolean
        Dim IsNonMonetary As Boolean
        Dim Amount As Decimal
    End Structure

    Friend Structure DedAddupType
        Dim HasDedData As Boolean
        Dim HasDedDataInPay As Boolean
        Dim IdCoDpo As Integer
        Dim IdCoDpoLine As Integer
        Dim Payer As DedPayer
        Dim TaxDed As TaxDeductionKind
        Dim Anchor As DedAnchor
        Dim Calculation As DedCalculation
        ''' <summary>
        ''' Read from the rate column chosen by the quarter of endDate, not from a fixed column.
        ''' </summary>
        Dim Rate As Decimal
        Dim Wagebase As Decimal
        Dim ReportCode As ReportCode
        Dim State As String
        ''' <summary>
        ''' Pot and Amount sum the stored pay deduction rows; Subject and Exempt are only filled
        ''' when BuildPayrollAddup is called with addMedIns True.
        ''' </summary>
        Dim Pot As Decimal
        Dim Amount As Decimal
        Dim Subject As Decimal
        Dim Exempt As Decimal
    End Structure

    '--- sets the date range parameters of a query
    Private Shared Sub SetDateRange(ByVal cmd As OleDb.OleDbCommand, ByVal startDate As Date, ByVal endDate As Date)
        ' OleDb binds ? placeholders by position, so the start date must be added before the end
        ' date; clearing first drops the pair left from an earlier query on the same command.
        cmd.Parameters.Clear()
        cmd.Parameters.Add("@StartDate", OleDb.OleDbType.Date).Value = startDate
        cmd.Parameters.Add("@EndDate", OleDb.OleDbType.Date).Value = endDate
    End Sub

    '--- returns the upper bound for an Id-indexed array from a MAX(Id) result
    Private Shared Function MaxId(ByVal value As Object) As Integer
        ' MAX over an empty table returns DBNull, which maps to 0 so ReDim still creates a single
        ' slot.
        If value Is Nothing OrElse Convert.IsDBNull(value) Then Return 0
        Return CType(value, Integer)
    End Function

    '--- this function adds-up data necessary for pay-related government reports
    Friend Shared Function BuildPayrollAddup(ByVal startDate As Date, ByVal endDate As Date, ByVal addSsc As Boolean, ByVal addMedIns As Boolean) As PyAddupType

        Dim cmd As OleDb.OleDbCommand
        Dim adapter As OleDb.OleDbDataAdapter
        Dim reader As OleDb.OleDbDataReader
        Dim hasSickPay As Boolean
        Dim amount As Decimal
        ' Per month-in-quarter and day pots for the SscGross and Wagebase deds, taxed only after
        ' all pay deds have been read.
        Dim sscPots(2, 31) As Decimal
        Dim sscRate As Decimal
        Dim wagebasePots(2, 31) As Decimal
        Dim wagebaseRate As Decimal
        Dim payDate As Date
        Dim payDay As Integer
        Dim sscDedId As Integer
        Dim dedId As Integer
        Dim incId As Integer
        Dim wagebaseDedId As Integer
        Dim monthIndex As Integer
        Dim payQuarter As Integer
        Dim dedRows() As DataRow
        Dim row As DataRow
        Dim dedRow As DataRow
        Dim table As DataTable
        ' Stays Nothing unless addMedIns is True, and is only read under that same condition.
        Dim medInsTable As DataTable = Nothing
        Dim mnTotal As Decimal
        Dim mnPart As Decimal
        Dim result As PyAddupType

        ' The number returned here is appended to "Rate" in both deduction queries, so a value of
        ' 2 reads column Rate2 as the deduction rate.
        payQuarter = cGen.Quarter(endDate)

        '--- use the next set of code to size arrays prior to use
        cmd = New OleDb.OleDbCommand
        cmd.Connection = AppState.Company.Connection
        cmd.CommandText = "SELECT MAX(Id) FROM aCoInc"
        ' ReDim takes an upper bound, so MAX(Id) = 40 gives slots 0 to 40 and any stored Id
        ' indexes directly. An empty table returns DBNull here, which gives a single slot 0.
        ReDim result.IncData(MaxId(cmd.ExecuteScalar))
        cmd.CommandText = "SELECT MAX(Id) FROM aCoDed"
        ReDim result.DedData(MaxId(cmd.ExecuteScalar))

        '--- initialize arrays
        ReDim result.Daily941(2, 31)

        '--- add up the net pays
        SetDateRange(cmd, startDate, endDate)
        ' Only pays with the stored status count; negative net pays are added both to TotalNet and
        ' to TotalNegativeNet, so TotalNet already includes them.
        cmd.CommandText = _
         "SELECT aPy.NetPay " & _
         "FROM aPy " & _
         "WHERE aPy.PayDate BETWEEN ? AND ? " & _
         "AND aPy.Status = " & CStr(PayStatus.Stored)
        reader = cmd.ExecuteReader
        Do While reader.Read
            amount = CType(reader.Item("NetPay"), Decimal)
            result.TotalNet = result.TotalNet + amount
            If amount < 0D Then
                result.TotalNegativeNet = result.TotalNegativeNet + amount
            End If
        Loop
        ' The reader must be closed before cmd runs another query on the same connection.
        reader.Close()

        '--- this data is only needed if we're looking at med-ins
        If addMedIns Then
            ' This query has no placeholders, so leftover date parameters are removed; it has no
            ' date filter and lists every pay and Medicare-anchored ded pair, later narrowed to
            ' one pay with DataTable.Select.
            cmd.Parameters.Clear()
            cmd.CommandText = _
             "SELECT aPyDed.IdPy, aPyDed.IdCoDed " & _
             "FROM aCoDed " & _
             "INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed " & _
             "WHERE aCoDed.Anchor = " & CStr(DedAnchor.MedicareGross) & " " & _
             "OR aCoDed.Anchor = " & CStr(DedAnchor.MedicareNet) & " " & _
             "OR aCoDed.Anchor = " & CStr(DedAnchor.MedicareFixed) & " " & _
             "OR aCoDed.Anchor = " & CStr(DedAnchor.MedicarePercent) & " " & _
             "OR aCoDed.Anchor = " & CStr(DedAnchor.MedicareCafeteria)
            adapter = New OleDb.OleDbDataAdapter
            adapter.SelectCommand = cmd
            medInsTable = New DataTable
            adapter.Fill(medInsTable)
        End If

        '--- gather up income totals from the payroll
        SetDateRange(cmd, startDate, endDate)
        ' One row per pay income; Flags holds the bit string that is tested against Medicare ded
        ' Ids to build their subject wages.
        cmd.CommandText = _
         "SELECT aPy.Id, aPyInc.IdCoInc, aPyInc.Amount, aPyInc.Calculation, aPyInc.Hours, aPyInc.Flags, aCoInc.ReportCode " & _
         "FROM aPy " & _
         "INNER JOIN (aCoInc " & _
         "INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) " & _
         "ON aPy.Id = aPyInc.IdPy " & _
         "WHERE aPy.PayDate BETWEEN ? AND ? " & _
         "AND aPy.Status = " & CStr(PayStatus.Stored) & " " & _
         "ORDER BY aPy.Id"
        adapter = New OleDb.OleDbDataAdapter
        table = New DataTable
        adapter.SelectCommand = cmd
        adapter.Fill(table)

        '--- first compile regular payroll entries
        hasSickPay = False
        ' hasSickPay records whether any income in range carries the sick-pay report bit; the SSC
        ' sick-pay query further down runs only then.
        For Each row In table.Rows

            '--- let us add to the income type
            incId = CType(row.Item("IdCoInc"), Integer)
            result.IncData(incId).HasIncData = True
            result.IncData(incId).Amount = result.IncData(incId).Amount + CType(row.Item("Amount"), Decimal)

            '--- mark if this inc type is for non-cash wages
            If (CType(row.Item("ReportCode"), Integer) And ReportCode.Item1041NonMonetary) = ReportCode.Item1041NonMonetary Then
                result.IncData(incId).IsNonMonetary = True
            End If
            '--- add for w2s: tips
            If (CType(row.Item("ReportCode"), Integer) And ReportCode.Item941Tips) = ReportCode.Item941Tips Then
                ' ReportCode is a bit set and each test masks one flag, so a single income can add
                ' to tips, sick pay and its own IncData slot at once.
                result.TotalTips = result.TotalTips + CType(row.Item("Amount"), Decimal)
            End If

            '--- add for w2s: sick pay
            If (CType(row.Item("ReportCode"), Integer) And ReportCode.Item941SickPay) = ReportCode.Item941SickPay Then
                result.TotalSickPay = result.TotalSickPay + CType(row.Item("Amount"), Decimal)
                hasSickPay = True
            End If

            '--- for med-ins: add the income to the deds it is subject to
            If addMedIns Then
                ' Selects this pay's Medicare deds; each one whose Id BitCheck finds in the
                ' income's Flags gets the income amount added to its Subject.
                dedRows = medInsTable.Select("IdPy = " & CStr(row.Item("Id")))
                For Each dedRow In dedRows
                    If cGen.BitCheck(CType(row.Item("Flags"), String), CType(dedRow.Item("IdCoDed"), Integer)) Then
                        result.DedData(CType(dedRow.Item("IdCoDed"), Integer)).Subject = result.DedData(CType(dedRow.Item("IdCoDed"), Integer)).Subject + CType(row.Item("Amount"), Decimal)
                    End If
                Next
            End If

        Next

        cmd.Parameters.Clear()
        ' The inner join returns only eligible deds linked to a deposit line; other deds keep
        ' HasDedData False but can still collect pay amounts below.
        cmd.CommandText = _
         "SELECT aCoDed.Id, aCoDed.Payer, aCoDed.TaxDed, aCoDed.Anchor, aCoDed.Calculation, aCoDed.TaxState, aCoDed.Rate" & CStr(payQuarter) & " AS Rate, aCoDed.Wagebase, aCoDed.ReportCode, aCoDpoLine.IdCoDpo, aCoDpoLine.Id AS IdCoDpoLine " & _
         "FROM aCoDpoLine " & _
         "INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " & _
         "WHERE aCoDed.Status = " & CStr(DedStatus.Eligible)
        reader = cmd.ExecuteReader
        Do While reader.Read

            ' Rows are keyed by ded Id, so DedData must already be sized by the MAX(Id) query
            ' before this loop runs.
            dedId = CType(reader.Item("Id"), Integer)
            result.DedData(dedId).HasDedData = True
            result.DedData(dedId).IdCoDpo = CType(reader.Item("IdCoDpo"), Integer)
            result.DedData(dedId).IdCoDpoLine = CType(reader.Item("IdCoDpoLine"), Integer)
            result.DedData(dedId).Payer = CType(reader.Item("Payer"), DedPayer)
            result.DedData(dedId).TaxDed = CType(reader.Item("TaxDed"), TaxDeductionKind)
            result.DedData(dedId).Anchor = CType(reader.Item("Anchor"), DedAnchor)
            result.DedData(dedId).Calculation = CType(reader.Item("Calculation"), DedCalculation)
            result.DedData(dedId).Rate = CType(reader.Item("Rate"), Decimal)
            result.DedData(dedId).Wagebase = CType(reader.Item("Wagebase"), Decimal)
            result.DedData(dedId).ReportCode = CType(reader.Item("ReportCode"), ReportCode)
            result.DedData(dedId).State = CType(reader.Item("TaxState"), String)

        Loop
        reader.Close()

        '--- fetch all actual deds for the pays in the requested date range
        SetDateRange(cmd, startDate, endDate)
        ' The quarter rate is aliased RateX here and is only read for the SscGross and Wagebase
        ' anchors.
        cmd.CommandText = _
         "SELECT aPy.Id, IdCoDed, Pot, Amount, Anchor, PayDate, aPyDed.Flags, Payer, Rate" & CStr(payQuarter) & " AS RateX " & _
         "FROM aPy " & _
         "INNER JOIN (aCoDed " & _
         "INNER JOIN aPyDed " & _
         "ON aCoDed.Id = aPyDed.IdCoDed) " & _
         "ON aPy.Id = aPyDed.IdPy " & _
         "WHERE PayDate BETWEEN ? AND ? " & _
         "AND aPy.Status = " & CStr(PayStatus.Stored)
        adapter = New OleDb.OleDbDataAdapter
        table = New DataTable
        adapter.SelectCommand = cmd
        adapter.Fill(table)
        For Each row In table.Rows

            '--- let's add to the ded type
            dedId = CType(row.Item("IdCoDed"), Integer)
            ' Pot and Amount add up the stored per-pay values; ExternalAccrued deds get Amount
            ' recomputed from Pot after this loop, and the two SSC deds have it replaced by the
            ' daily recompute.
            result.DedData(dedId).HasDedDataInPay = True
            result.DedData(dedId).Pot = result.DedData(dedId).Pot + CType(row.Item("Pot"), Decimal)
            result.DedData(dedId).Amount = result.DedData(dedId).Amount + CType(row.Item("Amount"), Decimal)

            '--- collect the daily totals for the 941
            If addSsc Then

                payDate = CType(row.Item("PayDate"), Date)
                ' Months of different quarters fold together, since months 1, 4, 7 and 10 all map
                ' to index 0.
                monthIndex = (payDate.Month - 1) Mod 3
                payDay = payDate.Day

                Select Case CType(row.Item("Anchor"), DedAnchor)
                    Case DedAnchor.Gross, _
                     DedAnchor.GrossNoFit, _
                     DedAnchor.GrossNoSsc, _
                     DedAnchor.GrossNoFicaNoFitw, _
                     DedAnchor.SickFica, _
                     DedAnchor.SickFitw, _
                     DedAnchor.OnRate, _
                     DedAnchor.BasedOnDeds

                        ' Deds with these anchors go into the daily 941 totals at their stored
                        ' amounts; the two SSC anchors are instead pooled and taxed per day below.
                        result.Daily941(monthIndex, payDay) = result.Daily941(monthIndex, payDay) + CType(row.Item("Amount"), Decimal)

                    ' Only the pot is gathered per day; the rate and ded Id come from the last
                    ' matching row, so with several such deds only the last one's rate and Id are
                    ' used.
                    Case DedAnchor.SscGross

                        '--- fetch rate
                        sscRate = CType(row.Item("RateX"), Decimal)

                        '--- add to totals
                        sscPots(monthIndex, payDay) = sscPots(monthIndex, payDay) + CType(row.Item("Pot"), Decimal)

                        '--- mark which item is w2 dedn
                        sscDedId = CType(row.Item("IdCoDed"), Integer)

                    Case DedAnchor.Wagebase

                        '--- fetch rate
                        wagebaseRate = CType(row.Item("RateX"), Decimal)

                        '--- add to totals
                        wagebasePots(monthIndex, payDay) = wagebasePots(monthIndex, payDay) + CType(row.Item("Pot"), Decimal)

                        '--- mark which item is w2 dedn
                        wagebaseDedId = CType(row.Item("IdCoDed"), Integer)

                End Select
            End If

            '--- for med-ins
            If addMedIns Then
                dedRows = medInsTable.Select("IdPy = " & CStr(row.Item("Id")))
                For Each dedRow In dedRows
                    ' An employee-paid ded flagged for a Medicare ded moves its amount from that
                    ' Medicare ded's Subject into its Exempt, so Subject ends as the included
                    ' income minus such deductions.
                    If cGen.BitCheck(CType(row.Item("Flags"), String), CType(dedRow.Item("IdCoDed"), Integer)) AndAlso _
                     CType(row.Item("Payer"), Integer) = DedPayer.Employee Then
                        result.DedData(CType(dedRow.Item("IdCoDed"), Integer)).Subject = result.DedData(CType(dedRow.Item("IdCoDed"), Integer)).Subject - CType(row.Item("Amount"), Decimal)
                        result.DedData(CType(dedRow.Item("IdCoDed"), Integer)).Exempt = result.DedData(CType(dedRow.Item("IdCoDed"), Integer)).Exempt + CType(row.Item("Amount"), Decimal)
                    End If
                Next
            End If

        Next

        '--- for the 941 calculate the totals from the daily pots gathered in the loop above
        If addSsc Then

            '--- reset the w2 subtotals
            result.DedData(sscDedId).Amount = 0D
            ' The stored amounts summed in the pay loop are discarded so that these two totals
            ' equal the sum of the per-day rounded taxes computed next.
            result.DedData(wagebaseDedId).Amount = 0D

            '--- calculate fica from the daily accumulator arrays, round and total
            For monthIndex = 0 To 2
                ' Each day's pot is taxed and rounded to the cent separately: a pot of 1,000.00 on
                ' day 15 at rate 6.2 adds 62.00 to Daily941 and to the ded total, and empty days
                ' add 0.
                For payDay = 1 To 31

                    '--- first fica amount
                    amount = cGen.Round(sscPots(monthIndex, payDay) * (sscRate / 100D), cEnum.Round.NearestCent)

                    '--- set daily accumulator
                    result.Daily941(monthIndex, payDay) = result.Daily941(monthIndex, payDay) + amount

                    '--- add to the ded total
                    result.DedData(sscDedId).Amount = result.DedData(sscDedId).Amount + amount

                    '--- do the same for the second fica amount
                    amount = cGen.Round(wagebasePots(monthIndex, payDay) * (wagebaseRate / 100D), cEnum.Round.NearestCent)

                    '--- set daily accumulator
                    result.Daily941(monthIndex, payDay) = result.Daily941(monthIndex, payDay) + amount

                    '--- add to the ded total
                    result.DedData(wagebaseDedId).Amount = result.DedData(wagebaseDedId).Amount + amount

                Next
            Next

            '--- see if there's sick pay
            If hasSickPay Then

                '--- add the sick pay subject to ssc
                SetDateRange(cmd, startDate, endDate)
                ' The join pairs each pay's SscGross deds with that pay's incomes; ReportCode >=
                ' the sick-pay flag is only a coarse SQL filter and the exact bit is tested in the
                ' loop.
                cmd.CommandText = _
                 "SELECT aCoInc.ReportCode, aPyInc.Amount, aPyDed.Pot " & _
                 "FROM aCoDed INNER JOIN (aCoInc " & _
                 "INNER JOIN ((aPy " & _
                 "INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy) " & _
                 "INNER JOIN aPyInc ON aPy.Id=aPyInc.IdPy) " & _
                 "ON aCoInc.Id=aPyInc.IdCoInc) " & _
                 "ON aCoDed.Id=aPyDed.IdCoDed " & _
                 "WHERE PayDate BETWEEN ? AND ? " & _
                 "AND aPy.Status = " & CStr(PayStatus.Stored) & " " & _
                 "AND aCoInc.ReportCode >= " & CStr(ReportCode.Item941SickPay) & " " & _
                 "AND aCoDed.Anchor = " & CStr(DedAnchor.SscGross)
                adapter = New OleDb.OleDbDataAdapter
                table = New DataTable
                adapter.SelectCommand = cmd
                adapter.Fill(table)
                For Each row In table.Rows

                    '--- let us look for any sick pay amounts
                    If (CType(row.Item("ReportCode"), Integer) And ReportCode.Item941SickPay) = ReportCode.Item941SickPay Then
                        amount = CType(row.Item("Amount"), Decimal)
                        ' Sick pay counted for SSC is capped at the ded's pot for that pay: 500.00
                        ' of sick pay against a pot of 400.00 adds 400.00.
                        If amount > CType(row.Item("Pot"), Decimal) Then amount = CType(row.Item("Pot"), Decimal)
                        result.TotalSSCSickPay = result.TotalSSCSickPay + amount
                    End If

                Next

            End If

        End If

        '--- do the ded calcs
        For dedId = 0 To result.DedData.GetUpperBound(0)

            '--- make sure it's something we want to calculate here
            If dedId = sscDedId OrElse dedId = wagebaseDedId Then Continue For
            ' Only ExternalAccrued deds are recomputed as Pot times Rate over 100; all other deds
            ' keep the Amount summed from stored pay rows.
            If result.DedData(dedId).Calculation = DedCalculation.ExternalAccrued Then

                '--- watch for Minnesota
                If result.DedData(dedId).Anchor = DedAnchor.MedicareGross AndAlso result.DedData(dedId).State = "MN" Then

                    '--- calculate amount
                    mnPart = cGen.Round(result.DedData(dedId).Pot * result.DedData(dedId).Rate / 100D, cEnum.Round.NearestCent)
                    ' With a pot of 10,000.00 at rate 1.5, mnPart is 150.00, mnTotal starts at
                    ' 150.00, the 0.14 step gives 21.00 and mnTotal reaches 171.00 before the last
                    ' rounded part is added.
                    mnTotal = cGen.Round(mnPart, cEnum.Round.HundredsOfCents)
                    '--- add the Minnesota portion
                    mnPart = cGen.Round(mnPart * 0.14D, cEnum.Round.HundredsOfCents)
                    mnTotal = mnTotal + mnPart
                    mnPart = cGen.Round(mnTotal * 0D, cEnum.Round.HundredsOfCents)
                    result.DedData(dedId).Amount = mnTotal + mnPart

                ElseIf result.DedData(dedId).Anchor = DedAnchor.SickFicaM Then

                    '--- fica m
                    result.DedData(dedId).Amount = cGen.Round(result.DedData(dedId).Pot * result.DedData(dedId).Rate / 100D, cEnum.Round.HundredsOfCents)

                Else

                    '--- normal processing
                    result.DedData(dedId).Amount = cGen.Round(result.DedData(dedId).Pot * result.DedData(dedId).Rate / 100D, cEnum.Round.NearestCent)

                End If

            End If
        Next

        '--- function return value
        Return result

    End Function

    ''' <summary>
    ''' Totals stored payments per deposit and stored payment lines per deposit line for payments
    ''' dated in range; the line totals take one query per deposit Id from 1 to the largest.
    ''' </summary>
    Friend Shared Function BuildPaymentAddup(ByVal startDate As Date, ByVal endDate As Date) As PmtAddupType

        '--- set up the function return value
        Dim result As New PmtAddupType

        '--- int objects
        Dim cmd As OleDb.OleDbCommand
        Dim adapter As OleDb.OleDbDataAdapter
        Dim reader As OleDb.OleDbDataReader
        Dim dpoId As Integer
        Dim lineId As Integer
        Dim row As DataRow
        Dim table As DataTable

        '--- use the next set of code to size arrays prior to use
        cmd = New OleDb.OleDbCommand
        cmd.Connection = AppState.Company.Connection
        cmd.CommandText = "SELECT MAX(Id) FROM aCoDpo"
        ReDim result.CoDpoData(MaxId(cmd.ExecuteScalar))
        ' Every deposit gets a LineData array sized to the largest line Id overall, since lines
        ' are indexed by their own Id; the same MAX query runs once per deposit.
        For i As Integer = 0 To result.CoDpoData.GetUpperBound(0)
            cmd.CommandText = "SELECT MAX(Id) FROM aCoDpoLine"
            ReDim result.CoDpoData(i).LineData(MaxId(cmd.ExecuteScalar))
        Next

        '--- gather up the deposit tax totals for the period
        SetDateRange(cmd, startDate, endDate)
        cmd.CommandText = _
         "SELECT aPmt.IdCoDpo, aPmt.PaymentAmount, aCoDpo.TaxDed  " & _
         "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
         "WHERE aPmt.DateOfPayment BETWEEN ? AND ? " & _
         "AND aPmt.Status = " & CStr(PmtStatus.Stored)
        ' TaxDed comes from the deposit row, so each payment of one deposit writes the same value
        ' while PaymentAmount accumulates.
        reader = cmd.ExecuteReader
        Do While reader.Read
            dpoId = CType(reader.Item("IdCoDpo"), Integer)
            result.CoDpoData(dpoId).HasDpoData = True
            result.CoDpoData(dpoId).TaxDed = CType(reader.Item("TaxDed"), TaxDeductionKind)
            result.CoDpoData(dpoId).PaymentAmount = result.CoDpoData(dpoId).PaymentAmount + CType(reader.Item("PaymentAmount"), Decimal)
        Loop
        reader.Close()

        '--- now get the deposit line totals for the period
        For i As Integer = 1 To result.CoDpoData.GetUpperBound(0)

            '--- run the report
            SetDateRange(cmd, startDate, endDate)
            ' A deposit with no payment lines in range still costs one query and leaves its
            ' LineData at defaults.
            cmd.CommandText = _
             "SELECT aPmtLine.Amount, aPmtLine.IdCoDpoLine, aPmtLine.IsRefund " & _
             "FROM aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) " & _
             "ON aPmt.Id = aPmtLine.IdPmt " & _
             "WHERE aPmt.DateOfPayment BETWEEN ? AND ? " & _
             "AND aCoDpoLine.IdCoDpo = " & CStr(i) & " " & _
             "AND aPmt.Status = " & CStr(PmtStatus.Stored)
            adapter = New OleDb.OleDbDataAdapter
            table = New DataTable
            adapter.SelectCommand = cmd
            adapter.Fill(table)

            '--- fetch the deposit lines
            For Each row In table.Rows
                lineId = CType(row.Item("IdCoDpoLine"), Integer)
                If CType(row.Item("IsRefund"), Boolean) Then
                    result.CoDpoData(i).LineData(lineId).IsRefund = True
                End If
                result.CoDpoData(i).LineData(lineId).HasLineData = True
                result.CoDpoData(i).LineData(lineId).Amount = result.CoDpoData(i).LineData(lineId).Amount + CType(row.Item("Amount"), Decimal)
            Next

        Next

        Return result

    End Function

    ''' <summary>
    ''' Follows the same pattern as BuildPayrollAddup over aPa records: cost and tax amounts per Id,
    ''' plus optional daily totals spanning a whole year rather than a quarter.
    ''' </summary>
    Friend Shared Function BuildPayTotals(ByVal startDate As Date, ByVal endDate As Date, ByVal addDaily As Boolean) As PaAddupType
        '--- set up the function return value
        Dim result As New PaAddupType

        '--- int objects
        Dim cmd As OleDb.OleDbCommand
        Dim adapter As OleDb.OleDbDataAdapter
        Dim reader As OleDb.OleDbDataReader
        Dim amount As Decimal
        Dim payDate As Date
        Dim cmpId As Integer
        Dim taxId As Integer
        Dim row As DataRow
        Dim table As DataTable

        '--- use the next set of code to size arrays prior to use
        cmd = New OleDb.OleDbCommand
        cmd.Connection = AppState.Company.Connection
        cmd.CommandText = "SELECT MAX(Id) FROM aCoCmp"
        ReDim result.CmpData(MaxId(cmd.ExecuteScalar))
        cmd.CommandText = "SELECT MAX(Id) FROM aCoTax"
        ReDim result.TaxData(MaxId(cmd.ExecuteScalar))

        '--- initialize the daily array for the 945
        ReDim result.Daily945(11, 31)

        '--- add up the net pays
        SetDateRange(cmd, startDate, endDate)
        ' As for aPy, negative net amounts are included in TotalNet and also summed separately.
        cmd.CommandText = _
         "SELECT aPa.NetPay " & _
         "FROM aPa " & _
         "WHERE aPa.PayDate BETWEEN ? AND ? " & _
         "AND aPa.Status = " & CStr(PaStatus.Stored)
        reader = cmd.ExecuteReader
        Do While reader.Read
            amount = CType(reader.Item("NetPay"), Decimal)
            result.TotalNet = result.TotalNet + amount
            If amount < 0D Then
                result.TotalNegativeNet = result.TotalNegativeNet + amount
            End If
        Loop
        reader.Close()

        '--- gather up cost total from the payroll
        SetDateRange(cmd, startDate, endDate)
        cmd.CommandText = _
         "SELECT aPaCmp.IdCoCmp, aPaCmp.Amount, aCoCmp.ReportCode " & _
         "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " & _
         "WHERE aPa.PayDate BETWEEN ? AND ? " & _
         "AND aPa.Status = " & CStr(PaStatus.Stored)
        adapter = New OleDb.OleDbDataAdapter
        table = New DataTable
        adapter.SelectCommand = cmd
        adapter.Fill(table)

        '--- compile regular payroll-related cost totals 
        For Each row In table.Rows
            ' CmpData is indexed by aCoCmp Id; IsNonMonetary becomes True when any row for that
            ' cost carries the non-monetary report bit.
            cmpId = CType(row.Item("IdCoCmp"), Integer)
            result.CmpData(cmpId).HasCmpData = True

            '--- mark if this cmp type is for non-cash wages
            If (CType(row.Item("ReportCode"), Integer) And ReportCode.Item1041NonMonetary) = ReportCode.Item1041NonMonetary Then
                result.CmpData(cmpId).IsNonMonetary = True
            End If

            result.CmpData(cmpId).Amount = result.CmpData(cmpId).Amount + CType(row.Item("Amount"), Decimal)

        Next

        '--- let us get the taxes that were eligible at the time of the deposit
        cmd.Parameters.Clear()
        ' Only taxes with status 1 that are linked to a deposit line come back from the inner
        ' join; the others keep HasTaxData False.
        cmd.CommandText = _
         "SELECT aCoTax.Id, aCoTax.TaxDed, aCoTax.TaxState, aCoDpoLine.IdCoDpo, aCoDpoLine.Id AS IdCoDpoLine " & _
         "FROM aCoDpoLine " & _
         "INNER JOIN aCoTax ON aCoDpoLine.Id = aCoTax.IdCoDpoLine " & _
         "WHERE aCoTax.Status = " & CStr(1)
        reader = cmd.ExecuteReader
        Do While reader.Read
            taxId = CType(reader.Item("Id"), Integer)
            result.TaxData(taxId).HasTaxData = True
            result.TaxData(taxId).IdCoDpo = CType(reader.Item("IdCoDpo"), Integer)
            result.TaxData(taxId).IdCoDpoLine = CType(reader.Item("IdCoDpoLine"), Integer)
            result.TaxData(taxId).TaxDed = CType(reader.Item("TaxDed"), TaxDeductionKind)
            result.TaxData(taxId).State = CType(reader.Item("TaxState"), String)
        Loop
        reader.Close()

        '--- let us add all the taxes to the tax totals
        '--- by the pay date of the pays
        SetDateRange(cmd, startDate, endDate)
        cmd.CommandText = _
         "SELECT aPaTax.IdCoTax, aPa.PayDate, aPaTax.Amount, aCoTax.Anchor " & _
         "FROM aPa " & _
         "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) " & _
         "ON aPa.Id = aPaTax.IdPa " & _
         "WHERE aPa.PayDate BETWEEN ? AND ? " & _
         "AND aPa.Status = " & CStr(PaStatus.Stored)
        adapter = New OleDb.OleDbDataAdapter
        table = New DataTable
        adapter.SelectCommand = cmd
        adapter.Fill(table)
        For Each row In table.Rows
            '--- let's add to the tax type
            taxId = CType(row.Item("IdCoTax"), Integer)
            result.TaxData(taxId).HasTaxDataInPay = True
            ' Anchor is set only from pay rows, so a tax seen only in the eligibility query keeps
            ' its default Anchor.
            result.TaxData(taxId).Anchor = CType(row.Item("Anchor"), TaxAnchor)
            result.TaxData(taxId).Amount = result.TaxData(taxId).Amount + CType(row.Item("Amount"), Decimal)

            If addDaily Then
                payDate = CType(row.Item("PayDate"), Date)
                Select Case CType(row.Item("Anchor"), Integer)
                    ' Only these cost and self-employment anchors feed Daily945, indexed by
                    ' calendar month minus one and day, so month 3 day 15 adds to slot (2, 15).
                    Case TaxAnchor.Cost, TaxAnchor.SelfEmploymentCost, TaxAnchor.SelfEmploymentBase
                        '--- add to the daily totals
                        result.Daily945(payDate.Month - 1, payDate.Day) = result.Daily945(payDate.Month - 1, payDate.Day) + CType(row.Item("Amount"), Decimal)
                    Case Else
                End Select
            End If

        Next

        Return result

    End Function

End Class

End Namespace
