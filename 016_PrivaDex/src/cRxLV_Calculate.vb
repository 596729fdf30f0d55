' Computes one employee's leave figures for one leave type as of a pay date, all inside the
' constructor, and exposes them through read-only properties. It reads the employee's leave setup,
' sums amounts from aPyLv pay rows dated on or before the pay date, and derives the balance. When
' a carry-over cap exists, it then projects the amount above that cap at December 31 of the
' program year. For per-period earning, this projection counts the pay periods still to come.
Imports PrivaDex.RenbeTix.Support

Friend Class cRxLV_Calculate

   Private mc_BeginningBalance As Decimal
   Private mc_TotalEarned As Decimal
   Private mc_TotalUsed As Decimal
   Private mc_Balance As Decimal
   Private mc_MaxCarryOver As Decimal
   Private mc_UseOrLose As Decimal
   Private md_AccrueDate As Date

   Friend Sub New(ByVal ai_IdCoLv As Integer, ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date)
      ' Calculate balance for leave
      Dim lc_EarnRate As Decimal
      Dim ld_PayDate As Date
      Dim le_EarnCalc As cEnum.LvEarnCalculation

      Dim lo_Cmd As New OleDb.OleDbCommand
      lo_Cmd.Connection = go_Company.Connection

      lo_Cmd.CommandText = _
         "SELECT BeginningBalance, MaxCarryOver, UseOrLoseAdjustment, AccrueDate " & _
         "FROM aEmLv " & _
         "WHERE IdCoLv = " & ai_IdCoLv & " AND IdEm = " & ai_IdEm
      Dim lo_Rs As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
      Dim lj_UseOrLoseAdjustment As Integer
      Try
         ' Only the first matching row is read; with no row the defaults below apply.
         If lo_Rs.HasRows Then
            lo_Rs.Read()
            mc_BeginningBalance = lo_Rs("BeginningBalance")
            mc_MaxCarryOver = lo_Rs("MaxCarryOver")
            md_AccrueDate = lo_Rs("AccrueDate")
            lj_UseOrLoseAdjustment = lo_Rs("UseOrLoseAdjustment")
         Else
            mc_BeginningBalance = 0
            ' -1 marks "no carry-over cap" and is tested again after the sums are taken.
            mc_MaxCarryOver = -1
            ' This date is what AccrueDate returns when the employee has no aEmLv row for this
            ' leave type.
            md_AccrueDate = #1/1/1753#
            lj_UseOrLoseAdjustment = 0
         End If
      Finally
         lo_Rs.Close()
      End Try

      lo_Cmd.CommandText = _
         "SELECT SUM(Amount) AS TotalEarned " & _
         "FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
         "WHERE IdCoLv = " & ai_IdCoLv & " AND " & _
         "UseEarn = " & 1 & " AND IdEm = " & ai_IdEm & " AND Status = " & 1 & " AND " & _
         "PayDate <= ?"
      lo_Cmd.Parameters.Clear()
      lo_Cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = ad_PayDate
      ' SUM yields DBNull when no rows match, so that case becomes zero. The scalar query runs a
      ' second time to fetch a non-null value.
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
         mc_TotalEarned = 0
      Else
         mc_TotalEarned = lo_Cmd.ExecuteScalar
      End If

      ' Same query as above, but for UseEarn 2 rows, which are subtracted from the balance.
      lo_Cmd.CommandText = _
         "SELECT SUM(Amount) AS TotalUsed " & _
         "FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
         "WHERE IdCoLv = " & ai_IdCoLv & " AND " & _
         "UseEarn = " & 2 & " AND IdEm = " & ai_IdEm & " AND Status = " & 1 & " AND " & _
         "PayDate <= ?"
      lo_Cmd.Parameters.Clear()
      lo_Cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = ad_PayDate
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
         mc_TotalUsed = 0
      Else
         mc_TotalUsed = lo_Cmd.ExecuteScalar
      End If
      lo_Cmd.Parameters.Clear()

      ' Example: beginning 10, earned 8, used 3 gives a balance of 15.
      mc_Balance = mc_BeginningBalance + mc_TotalEarned - mc_TotalUsed

      ' Get frequency
      lo_Cmd.CommandText = "SELECT Frequency FROM aEm WHERE Id = " & ai_IdEm
      Dim le_Frequency As cEnum.Frequency = lo_Cmd.ExecuteScalar

      lo_Cmd.CommandText = _
         "SELECT EarnCalculation, Rate FROM aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " & _
         "WHERE aCoLv.Id = " & ai_IdCoLv & " AND aEmLv.IdEm = " & ai_IdEm
      lo_Rs = lo_Cmd.ExecuteReader
      Try
         ' If several rows came back, the last one's rate and calculation win; with none, the rate
         ' stays 0.
         While lo_Rs.Read
            lc_EarnRate = lo_Rs("Rate")
            le_EarnCalc = lo_Rs("EarnCalculation")
         End While
      Finally
         lo_Rs.Close()
      End Try

      If mc_MaxCarryOver = -1 Then
         ' No limit for max carry over
         mc_UseOrLose = -1
      Else
         ' Get use or lose amount
         Dim ld_YearEnd As Date = New Date(CInt(go_Program.Year), 12, 31)
         Select Case le_EarnCalc
            Case cEnum.LvEarnCalculation.ByPeriod
               Dim lj_PeriodsRemaining As Integer = 0
               Select Case le_Frequency
                  ' The first date counted is the pay date after ad_PayDate, so the current period
                  ' is never included.
                  Case cEnum.Frequency.Daily : ld_PayDate = ad_PayDate.AddDays(1)
                  Case cEnum.Frequency.Weekly : ld_PayDate = ad_PayDate.AddDays(7)
                  Case cEnum.Frequency.Biweekly : ld_PayDate = ad_PayDate.AddDays(14)
                  ' Semimonthly steps one month forward, then 15 days back; for example Jan 15
                  ' becomes Feb 15, then Jan 31.
                  Case cEnum.Frequency.Semimonthly : ld_PayDate = ad_PayDate.AddMonths(1).AddDays(-15)
                  Case cEnum.Frequency.Monthly : ld_PayDate = ad_PayDate.AddMonths(1)
                  Case cEnum.Frequency.Quarterly : ld_PayDate = ad_PayDate.AddMonths(3)
                  Case cEnum.Frequency.Semiannually : ld_PayDate = ad_PayDate.AddMonths(6)
                  Case cEnum.Frequency.Annually : ld_PayDate = ad_PayDate.AddMonths(12)
               End Select
               ' Counts the pay dates falling strictly before Dec 31. Example: weekly from Dec 10
               ' counts Dec 17 and Dec 24, then stops at Dec 31, giving 2.
               Do Until ld_PayDate >= ld_YearEnd
                  lj_PeriodsRemaining += 1
                  Select Case le_Frequency
                     Case cEnum.Frequency.Daily : ld_PayDate = ld_PayDate.AddDays(1)
                     Case cEnum.Frequency.Weekly : ld_PayDate = ld_PayDate.AddDays(7)
                     Case cEnum.Frequency.Biweekly : ld_PayDate = ld_PayDate.AddDays(14)
                     Case cEnum.Frequency.Semimonthly : ld_PayDate = ld_PayDate.AddMonths(1).AddDays(-15)
                     Case cEnum.Frequency.Monthly : ld_PayDate = ld_PayDate.AddMonths(1)
                     Case cEnum.Frequency.Quarterly : ld_PayDate = ld_PayDate.AddMonths(3)
                     Case cEnum.Frequency.Semiannually : ld_PayDate = ld_PayDate.AddMonths(6)
                     Case cEnum.Frequency.Annually : ld_PayDate = ld_PayDate.AddMonths(12)
                  End Select
               Loop
               ' The stored adjustment can add or remove periods from the counted total.
               lj_PeriodsRemaining += lj_UseOrLoseAdjustment
               ' Projected balance minus cap. Example: 2 periods at rate 4, balance 15, cap 20
               ' gives 8 + 15 - 20 = 3.
               mc_UseOrLose = lj_PeriodsRemaining * lc_EarnRate + mc_Balance - mc_MaxCarryOver
            Case Else
               ' Other earning methods add nothing for future periods and compare only the current
               ' balance with the cap.
               mc_UseOrLose = mc_Balance - mc_MaxCarryOver
         End Select
         ' A negative result means the cap will not be reached, so nothing is forfeited.
         If mc_UseOrLose < 0 Then mc_UseOrLose = 0
      End If
   End Sub

   Friend ReadOnly Property BeginningBalance() As Decimal
      Get
         Return mc_BeginningBalance
      End Get
   End Property

   Friend ReadOnly Property TotalEarned() As Decimal
      Get
         Return mc_TotalEarned
      End Get
   End Property

   Friend ReadOnly Property TotalUsed() As Decimal
      Get
         Return mc_TotalUsed
      End Get
   End Property

   Friend ReadOnly Property Balance() As Decimal
      Get
         Return mc_Balance
      End Get
   End Property

   ''' <summary>
   ''' Returns -1 when there is no carry-over cap, otherwise zero or more.
   ''' </summary>
   Friend ReadOnly Property UseOrLose() As Decimal
      Get
         Return mc_UseOrLose
      End Get
   End Property

   Friend ReadOnly Property AccrueDate() As Date
      Get
         Return md_AccrueDate
      End Get
   End Property

End Class
