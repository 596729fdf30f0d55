' Carries an employee's leave balances and deduction cutoffs, or a recipient's tax cutoffs,
' forward into the new year. Each routine walks a collection on the object passed in, sums amounts
' from open payroll or payment records through the company connection, and saves each changed
' item. The queries use positional ? placeholders, so parameters must be added in placeholder
' order.
Namespace N09S
Public Class clsConNemesis_Employee

    ' Accrue any available leave
    Friend Shared Sub RollOverAccruals(ByVal aoEm As Reports.Employee)

        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = Payroll.AppSession.AppCompany.Connection

        Dim ldc_BeginningBalance As Decimal
        Dim ldc_TotalEarned As Decimal
        Dim ldc_TotalUsed As Decimal


        ' Each leave item is handled on its own; one command object is reused for every query.
        For Each loLv As Reports.EmployeeLeave In aoEm.LvAL

            ' Advance the accrual date forward a year
            Dim ln_Day As Integer = Math.Min(loLv.AccrueDate.Day, Date.DaysInMonth(CInt("2009"), loLv.AccrueDate.Month))
            loLv.AccrueDate = New Date(CInt("2009"), loLv.AccrueDate.Month, ln_Day)

            ldc_BeginningBalance = loLv.BeginningBalance

            lo_Cmd.CommandText = "SELECT SUM(Amount) AS TotalEarned FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy WHERE IdCoLv = ? AND UseEarn = " & CByte(UseEarn.Earned) & " AND IdEm = ? AND aPy.Status = " & CInt(SEnums.rStatus.iOpen)
            ' The command is reused, so parameters are cleared before each query; IdCoLv must be
            ' added before IdEm to match the placeholder order.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.AddWithValue("@IdCoLv", loLv.IdCoLv)
            lo_Cmd.Parameters.AddWithValue("@IdEm", aoEm.Id)
            ' SUM over no matching rows returns DBNull, which is taken as zero. The query runs
            ' once for this check and again to read the value.
            If IsDBNull(lo_Cmd.ExecuteScalar) Then
                ldc_TotalEarned = 0
            Else
                ldc_TotalEarned = CDec(lo_Cmd.ExecuteScalar)
            End If
            lo_Cmd.CommandText = "SELECT SUM(Amount) AS TotalUsed FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy WHERE IdCoLv = ? AND UseEarn = " & CByte(UseEarn.Used) & " AND IdEm = ? AND aPy.Status = " & CInt(SEnums.rStatus.iOpen)
            lo_Cmd.Parameters.Clear()
            lo_Cmd.Parameters.AddWithValue("@IdCoLv", loLv.IdCoLv)
            lo_Cmd.Parameters.AddWithValue("@IdEm", aoEm.Id)
            If IsDBNull(lo_Cmd.ExecuteScalar) Then
                ldc_TotalUsed = 0
            Else
                ldc_TotalUsed = CDec(lo_Cmd.ExecuteScalar)
            End If

            ' Example: a beginning balance of 10, 40 earned and 25 used gives 25.
            loLv.BeginningBalance = ldc_BeginningBalance + ldc_TotalEarned - ldc_TotalUsed

            ' A MaxCarryOver of -1 skips the cap; otherwise a balance of 25 with a cap of 20
            ' becomes 20.
            If loLv.MaxCarryOver <> -1 AndAlso loLv.BeginningBalance > loLv.MaxCarryOver Then
                loLv.BeginningBalance = loLv.MaxCarryOver
            End If

            ' Saves both the advanced accrual date and the new balance.
            loLv.Save()

        Next

    End Sub


    ' Deduct Amount Used from Payroll Cutoff totals (gross)
    Friend Shared Sub ApplyDeductionCutoffs(ByVal aoEm As Reports.Employee)

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ldc_TotalDeducted As Decimal


        For Each loD As Reports.EmployeeDeduction In aoEm.DedAL

            ' Only deductions with both UseCutoff and CarryForward set are changed; all others are
            ' left as they are.
            If loD.UseCutoff AndAlso loD.CarryForward Then

                ' A new command is built for each deduction, so parameters from the previous
                ' deduction do not pile up.
                lo_Cmd = New OleDb.OleDbCommand
                lo_Cmd.Connection = Payroll.AppSession.AppCompany.Connection

                lo_Cmd.CommandText = "SELECT SUM(Amount) AS TotalDeducted FROM aPy" & _
                                    " INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" & _
                                    " WHERE IdCoDed = ?" & _
                                    " AND IdEm = ?" & _
                                    " AND Status = " & CInt(SEnums.rStatus.iOpen)
                lo_Cmd.Parameters.AddWithValue("@IdCoDed", loD.IdCoDed)
                lo_Cmd.Parameters.AddWithValue("@IdEm", aoEm.Id)
                If IsDBNull(lo_Cmd.ExecuteScalar) Then
                    ldc_TotalDeducted = 0
                Else
                    ldc_TotalDeducted = CDec(lo_Cmd.ExecuteScalar)
                End If

                ' Example: a cutoff of 1000 with 1200 deducted gives -200, which the next check
                ' clamps to 0.
                loD.Cutoff -= ldc_TotalDeducted

                If loD.Cutoff < 0 Then
                    loD.Cutoff = 0
                End If

                loD.SaveDeduction()
            End If
        Next


    End Sub


    ' Deduct Amount Paid to Recipients from 1099 Cutoff totals (gross)
    Friend Shared Sub ApplyTaxCutoffs(ByVal aoRc As Reports.Recipient)

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ldc_TotalDeducted As Decimal

        For Each loCD As Reports.TaxItem In aoRc.TaxAL

            ' This follows the same rule as deductions, but sums 1099 payment tax lines for the
            ' recipient.
            If loCD.UseCutoff AndAlso loCD.CarryForward Then

                lo_Cmd = New OleDb.OleDbCommand
                lo_Cmd.Connection = Payroll.AppSession.AppCompany.Connection

                lo_Cmd.CommandText = "SELECT SUM(Amount) AS TotalDeducted FROM aPa" & _
                                    " INNER JOIN aPaTax ON aPa.Id = aPaTax.IdPa" & _
                                    " WHERE IdCoTax = ?" & _
                                    " AND IdRc = ?" & _
                                    " AND Status = " & CInt(SEnums.rStatus.iOpen)
                lo_Cmd.Parameters.AddWithValue("@IdCoTax", loCD.IdCoTax)
                lo_Cmd.Parameters.AddWithValue("@IdRc", aoRc.Id)
                If IsDBNull(lo_Cmd.ExecuteScalar) Then
                    ldc_TotalDeducted = 0
                Else
                    ldc_TotalDeducted = CDec(lo_Cmd.ExecuteScalar)
                End If

                loCD.Cutoff -= ldc_TotalDeducted

                ' The cutoff is never left negative.
                If loCD.Cutoff < 0 Then
                    loCD.Cutoff = 0
                End If

                loCD.Save()

            End If

        Next

    End Sub

End Class
End Namespace
