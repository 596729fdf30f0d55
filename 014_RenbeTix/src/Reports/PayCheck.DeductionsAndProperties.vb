' Computes per-check payroll deductions, caps deductions and leave against yearly limits, rebuilds
' job-based earnings and deductions, and exposes the check's state as properties. The deduction
' formulas turn the period base into a yearly figure: Pot is multiplied by the period count, with
' a frequency of 365 counted as 260. They then subtract exemptions, apply a flat rate or the
' progressive tables summed by ComputeBracketTotal, divide back by the same count and round. The
' wage-base limiters and the leave cap compare this check's values with year-to-date lists held by
' the instance (_deductionTotals, _leaveTotals, _earnLevels). RecalculateAll zeroes earnings and
' job-rated deductions, then rebuilds them from _adjustments. It looks up per-dimension rates
' through the company's OleDb connection, which GetDedRate also uses for quarterly rates.
Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Namespace Reports
Partial Friend Class PayCheck
  ''' <summary>
  ''' Sets D.Amount to the per-period deduction chosen by D.Calculation. Codes 105 and any code not
  ''' listed leave Amount at its default of 0. The result is rounded to whole units when D.Round is
  ''' set and to cents otherwise. It is then floored at zero, so a yearly base pushed below zero by
  ''' exemptions yields no deduction.
  ''' </summary>
  Private Shared Sub CalculateDeduction(ByVal D As Deduction2, ByVal Freq As cEnum.Frequency)
    ' Twelve slots exceed every table here; ComputeBracketTotal also reads the slot just after the
    ' last bracket it is given, so that slot must exist.
    Dim aAmount(11) As Decimal
    Dim aWagebase(11) As Decimal
    Dim Amount As Decimal
    Dim FreqI As Integer
    Select Case D.Calculation
      Case 102
        ' Each aAmount entry is the lower bound of a band, and the aWagebase entry at the same
        ' index is the rate charged from that bound up to the next one.
        Select Case D.MaritalStatus
          Case 0
            aAmount(0) = 0D
            aWagebase(0) = 0.019D
            aAmount(1) = 8000D
            aWagebase(1) = 0.0265D
            aAmount(2) = 8700D
            aWagebase(2) = 0.031D
            aAmount(3) = 15000D
            aWagebase(3) = 0.037D
            aAmount(4) = 25000D
            aWagebase(4) = 0.039D
            aAmount(5) = 60000D
            aWagebase(5) = 0.04D
          Case 1
            aAmount(0) = 0D
            aWagebase(0) = 0.019D
            aAmount(1) = 8000D
            aWagebase(1) = 0.0265D
            aAmount(2) = 8700D
            aWagebase(2) = 0.031D
            aAmount(3) = 15000D
            aWagebase(3) = 0.037D
            aAmount(4) = 25000D
            aWagebase(4) = 0.039D
            aAmount(5) = 60000D
            aWagebase(5) = 0.04D
        End Select
        FreqI = CInt(Freq)
        If CInt(Freq) = 365 Then FreqI = 260
        Amount = D.Pot * FreqI
        If D.MaritalStatus = 0 Then
          Amount -= 5000
        Else
          Amount -= 5500
        End If
        Amount -= D.ExemptionsA * 1000
        ' Example: Pot 1000 at 52 periods, MaritalStatus 0, one exemption gives 52000 - 5000 -
        ' 1000 = 46000. The bands give 152 + 18.55 + 195.3 + 370 + 819 = 1554.85 for the year, or
        ' 29.90 per period before rounding.
        Amount = ComputeBracketTotal(Amount, 5, aAmount, aWagebase)
        Amount /= FreqI
      Case 103
        Select Case D.MaritalStatus
          Case 0
            aAmount(0) = 0D
            aWagebase(0) = 0.04D
            aAmount(1) = 8000D
            aWagebase(1) = 0.045D
            aAmount(2) = 11000D
            aWagebase(2) = 0.0525D
            aAmount(3) = 13000D
            aWagebase(3) = 0.059D
            aAmount(4) = 20000D
            aWagebase(4) = 0.0685D
            aAmount(5) = 90000D
            aWagebase(5) = 0.0764D
            aAmount(6) = 100000D
            aWagebase(6) = 0.0814D
            aAmount(7) = 150000D
            aWagebase(7) = 0.0735D
          Case 1
            aAmount(0) = 0D
            aWagebase(0) = 0.04D
            aAmount(1) = 8000D
            aWagebase(1) = 0.045D
            aAmount(2) = 11000D
            aWagebase(2) = 0.0525D
            aAmount(3) = 13000D
            aWagebase(3) = 0.059D
            aAmount(4) = 20000D
            aWagebase(4) = 0.0685D
            aAmount(5) = 90000D
            aWagebase(5) = 0.0764D
            aAmount(6) = 100000D
            aWagebase(6) = 0.0814D
            aAmount(7) = 150000D
            aWagebase(7) = 0.0735D
        End Select
        FreqI = CInt(Freq)
        If CInt(Freq) = 365 Then FreqI = 260
        Amount = D.Pot * FreqI
        If D.MaritalStatus = 0 Then
          Amount -= 6975
        Else
          Amount -= 7475
        End If
        Amount -= D.ExemptionsA * 1000
        ' Example: Pot 2000 at 26 periods, MaritalStatus 0, no exemptions gives 52000 - 6975 =
        ' 45025. The bands sum to 320 + 135 + 105 + 413 + 1714.21 = 2687.21, the next line scales
        ' that to 268.72, and the per-period amount is about 10.33.
        Amount = ComputeBracketTotal(Amount, 7, aAmount, aWagebase)
        Amount = Amount * 0.1
        Amount /= FreqI
      Case 104
        FreqI = CInt(Freq)
        If CInt(Freq) = 365 Then FreqI = 260
        Amount = D.Pot * FreqI
        ' Select Case takes the first range that matches, so a boundary value such as exactly
        ' 10000 gets the 3000 reduction. Bases above 30000 keep their full value. Example: 15000
        ' becomes 13000, and 13000 * 0.005 = 65 for the year.
        Select Case Amount
          Case 0D To 3999.99D
            Amount = 0D
          Case 3999.99D To 10000D
            Amount -= 3000
          Case 10000D To 20000D
            Amount -= 2000
          Case 20000D To 30000D
            Amount -= 1000
        End Select
        Amount = (Amount * 0.005D) / FreqI
      Case 101
        FreqI = CInt(Freq)
        If CInt(Freq) = 365 Then FreqI = 260
        Amount = D.Pot * FreqI
        ' Example: Pot 2000 at 24 periods, two exemptions, Rate 3 gives 48000 - 1300 = 46700. Then
        ' 46700 * 3 / 100 = 1401 for the year, or 58.375 per period before rounding.
        Amount -= D.ExemptionsA * 650
        Amount = (Amount * D.Rate) / 100
        Amount /= FreqI
      Case 105
        Amount = 0D
      Case 100
        ' As in the other formulas, the 365 frequency is annualized on 260 days. Example: Pot 3000
        ' at 12 periods, one exemption of each kind, Rate 5 gives 36000 - 1000 - 1500 = 33500.
        ' Then 33500 * 5 / 100 = 1675 for the year, or 139.58 per period.
        FreqI = CInt(Freq)
        If CInt(Freq) = 365 Then FreqI = 260
        Amount = (D.Pot * FreqI)
        Amount -= D.ExemptionsA * 1000
        Amount -= D.ExemptionsB * 1500
        Amount = (Amount * D.Rate) / 100
        Amount /= FreqI
    End Select
    If D.Round Then
      D.Amount = cGen.Round(Amount, cEnum.Round.DOWNNEAREST1)
    Else
      D.Amount = cGen.Round(Amount, cEnum.Round.DOWNNEAREST01)
    End If
    If D.Amount < 0 Then D.Amount = 0D
  End Sub
  ''' <summary>
  ''' Walks the bands from index 0, adding each whole band (next bound minus this bound, times its
  ''' rate) until it reaches the band holding W. In that band only the part of W above the bound is
  ''' charged, and band B is open-ended. VB's And and Or evaluate both sides, so aAmount(I + 1) is
  ''' read even when I = B; the arrays therefore need at least B + 2 slots. Bounds must ascend, and
  ''' W below zero counts as zero and returns 0.
  ''' </summary>
  Private Shared Function ComputeBracketTotal(ByVal W As Decimal, ByVal B As Integer, ByVal aAmount() As Decimal, ByVal aWagebase() As Decimal) As Decimal
    Dim mAmount As Decimal
    Dim I As Integer
    mAmount = 0D
    If W < 0 Then W = 0D
    For I = 0 To B
      If (W >= aAmount(I) And W < aAmount(I + 1)) Or (I = B) Then
        mAmount += (W - aAmount(I)) * aWagebase(I)
        Exit For
      Else
        mAmount += (aAmount(I + 1) - aAmount(I)) * aWagebase(I)
      End If
    Next I
    ComputeBracketTotal = mAmount
  End Function
  ''' <summary>
  ''' Caps D.Pot so that this check's base plus the year-to-date base for the same IdCoDed stays
  ''' within D.Wagebase, never going below zero. Only the first matching total is used. Example:
  ''' Wagebase 7000, year-to-date 6500 and Pot 800 give Pot 500; year-to-date 7200 gives 0.
  ''' </summary>
  Private Sub LimitPotToWagebase(ByVal D As Deduction2)
    Dim Sum As Decimal
    Dim ser As CompanyDeduction
    If D.Wagebase < 0 Then Exit Sub
    ' With no year-to-date total for this deduction, Pot is capped at the whole wage base. A
    ' negative wage base means no limit.
    For Each ser In _deductionTotals
      If ser.IdCoDed = D.IdCoDed Then
        Sum = ser.Pot
        If Sum + D.Pot > D.Wagebase Then
          D.Pot = D.Wagebase - Sum
          If D.Pot < 0 Then D.Pot = 0D
        End If
        Exit Sub
      End If
    Next
    If D.Pot > D.Wagebase Then D.Pot = D.Wagebase
  End Sub
  ''' <summary>
  ''' Caps D.Amount against D.Wagebase, skipping Calculation codes above 1000. Every matching
  ''' year-to-date entry is applied in turn, not just the first. The last line also caps the amount
  ''' at the whole wage base whether or not a total matched. Example: Wagebase 100, year-to-date
  ''' Amount 90 and Amount 25 give 10.
  ''' </summary>
  Private Sub LimitAmountToWagebase(ByVal D As Deduction2)
    Dim Sum As Decimal
    Dim ser As CompanyDeduction
    If D.Wagebase < 0 Then Exit Sub
    If D.Calculation > 1000 Then Exit Sub
    If _deductionTotals.Count > 0 Then
      For Each ser In _deductionTotals
        If ser.IdCoDed = D.IdCoDed Then
          Sum = ser.Amount
          If Sum + D.Amount > D.Wagebase Then
            D.Amount = D.Wagebase - Sum
            If D.Amount < 0 Then D.Amount = 0D
          End If
        End If
      Next
    End If
    If D.Amount > D.Wagebase Then D.Amount = D.Wagebase
  End Sub
  Public Shared Function GetDedRate(ByVal D As Deduction2, ByVal DayCur As Date) As Decimal
    Dim mCR As Decimal
    Dim cmdCR As OleDbCommand
    cmdCR = New OleDbCommand
    cmdCR.Connection = AppState.Company.Connection
    cmdCR.CommandText = "SELECT Rate" & cGen.Quarter(DayCur) & " AS Rate FROM aCoDed WHERE Id = ?"
    cmdCR.Parameters.AddWithValue("@Id", D.IdCoDed)
    mCR = CDec(cmdCR.ExecuteScalar)
    ' For TaxState "MN" with Anchor 93, the cent-rounded amount is raised by 14% of itself. A
    ' FICARATE share of that sum is then added, and it is zero at the constant shown. Example:
    ' rate 2 on Pot 1000 gives 20 + 2.8 = 22.8.
    If D.TaxState = "MN" AndAlso D.Anchor = 93 Then
      Dim mPPER As Decimal
      Dim mMNWF As Decimal
      Dim mTemp As Decimal
      Dim mFica As Decimal
      Const FICARATE As Decimal = 0D
      Const MNWFRATE As Decimal = 0.14D
      mPPER = cGen.Round(mCR * D.Pot / 100, cEnum.Round.DOWNNEAREST01)

      mTemp = cGen.Round((mPPER), cEnum.Round.DOWNNEAREST0001)
      mMNWF = cGen.Round((mPPER * MNWFRATE), cEnum.Round.DOWNNEAREST0001)
      mTemp += mMNWF
      mFica = cGen.Round((mTemp * FICARATE), cEnum.Round.DOWNNEAREST0001)
      Return mTemp + mFica
    Else
      ' Anchor 330 keeps four decimal places; every other case is rounded to cents.
      If CInt(D.Anchor) = 330 Then
        Return cGen.Round(mCR * D.Pot / 100, cEnum.Round.DOWNNEAREST0001)
      Else
        Return cGen.Round(mCR * D.Pot / 100, cEnum.Round.DOWNNEAREST01)
      End If
    End If
  End Function
  ''' <summary>
  ''' Projects the leave balance after this check and trims L.Amount by any excess over
  ''' L.MaxBalance; a negative MaxBalance means no cap. The balance starts at BeginningBalance, adds
  ''' year-to-date EARN totals for the same leave type and subtracts the other totals. It then adds
  ''' L.Amount less this check's USE items for that type. Example: 30 + 10 - 5 + (8 - 2) = 41, so
  ''' with MaxBalance 40, L.Amount drops from 8 to 7.
  ''' </summary>
  Private Sub CapLeaveBalance(ByVal L As LeavePolicy)
    Dim BeginningBalance As Decimal
    Dim Amount As Decimal
    Dim U As LeaveType
    Dim A As LeavePolicy
    If L.MaxBalance < 0 Then Exit Sub
    BeginningBalance = L.BeginningBalance
    For Each U In _leaveTotals
      If U.LeaveTypeId = L.IdCoLv Then
        If U.UseEarn = cEnum.LvUseEarn.EARN Then
          BeginningBalance += U.Amount
        Else
          BeginningBalance -= U.Amount
        End If
      End If
    Next
    Amount = L.Amount
    For Each A In _earnLevels
      If A.IdCoLv = L.IdCoLv Then
        If A.UseEarn = cEnum.LvUseEarn.USE Then Amount -= A.Amount
      End If
    Next
    BeginningBalance += Amount
    If BeginningBalance > L.MaxBalance Then
      L.Amount -= BeginningBalance - L.MaxBalance
    End If
  End Sub
  ''' <summary>
  ''' Rebuilds earnings hours, amounts and rates, and deduction codes 201-203 and 211-213, from the
  ''' job entries in _adjustments. These are zeroed first because the later loops only add to them,
  ''' so a second call without the reset would double them.
  ''' </summary>
  Public Sub RecalculateAll()
    Dim s As PayrollIncome
    For Each s In _earnings
      s.Hours = 0
      s.Amount = 0
    Next
    Dim d As Deduction2
    For Each d In _deductions
      Select Case d.Calculation
        Case 201, 202, 203, 211, 212, 213
          d.Amount = 0
          d.Rate = -9999
      End Select
    Next
    Dim D1 As OleDbCommand
    D1 = New OleDbCommand
    D1.Connection = AppState.Company.Connection
    Dim mFound As Boolean
    Dim mTempRate As Decimal
    ' An earning takes the rate of the first job increment with nonzero hours and amount for its
    ' income. It gets -9999 when such increments carry different rates. With no such increment,
    ' the earning keeps whatever rate it already had.
    For Each s In _earnings
      mFound = False
      Dim J As PayrollJob
      For Each J In _adjustments
        Dim K As PayrollJobIncrement
        For Each K In J.JbIncAL
          If K.Hours <> 0 And K.Amount <> 0 Then
            If s.IdCoInc = K.IdCoInc Then
              If mFound = False Then
                mTempRate = K.Rate
                s.Rate = K.Rate
                mFound = True
              Else
                If mTempRate <> K.Rate Then
                  s.Rate = -9999D
                End If
              End If
            End If
          End If
        Next
      Next
    Next
    ' Within each job, only earnings with Calculation 1 or 8 add hours to mJobHours, while every
    ' matching earning adds to mJobAmount. Both totals are then priced at this job's dimension
    ' rates.
    For Each J As PayrollJob In _adjustments
      Dim mJobHours As Decimal = 0
      Dim mJobAmount As Decimal = 0
      For Each s In _earnings
        Dim K As PayrollJobIncrement
        For Each K In J.JbIncAL
          If s.IdCoInc = K.IdCoInc Then
            s.Hours += K.Hours
            s.Amount += K.Amount
            If s.Calculation = 1 Or s.Calculation = 8 Then
              mJobHours += K.Hours
            End If
            mJobAmount += K.Amount
          End If
        Next
      Next
      ' Codes 201-203 charge the job's hours times a rate found by deduction and job dimension 1,
      ' 2 or 3. Codes 211-213 charge that rate as a percentage of the job's amount. Each job's
      ' charge is rounded before being added. Example: 40 hours at 0.5 adds 20.00, and 1000 at 2
      ' adds 20.00.
      For Each d In _deductions
        Select Case d.Calculation
          Case 201
            D1.CommandText = "SELECT Rate FROM aJ1Rate WHERE IdCoDed = ? AND IdJ1 = ?"
            ' The single command is reused for every deduction and job, and OleDb binds ? markers
            ' by position. Without clearing, the earlier query's parameters would stay in front of
            ' the new ones.
            D1.Parameters.Clear()
            D1.Parameters.AddWithValue("@IdCoDed", d.IdCoDed)
            D1.Parameters.AddWithValue("@IdJ1", J.Dimension1Id)
            d.Amount = d.Amount + cGen.Round(mJobHours * CDec(D1.ExecuteScalar), cEnum.Round.DOWNNEAREST01)
          Case 202
            D1.CommandText = "SELECT Rate FROM aJ2Rate WHERE IdCoDed = ? AND IdJ2 = ?"
            D1.Parameters.Clear()
            D1.Parameters.AddWithValue("@IdCoDed", d.IdCoDed)
            D1.Parameters.AddWithValue("@IdJ2", J.Dimension2Id)
            d.Amount = d.Amount + cGen.Round(mJobHours * CDec(D1.ExecuteScalar), cEnum.Round.DOWNNEAREST01)
          Case 203
            D1.CommandText = "SELECT Rate FROM aJ3Rate WHERE IdCoDed = ? AND IdJ3 = ?"
            D1.Parameters.Clear()
            D1.Parameters.AddWithValue("@IdCoDed", d.IdCoDed)
            D1.Parameters.AddWithValue("@IdJ3", J.Dimension3Id)
            d.Amount = d.Amount + cGen.Round(mJobHours * CDec(D1.ExecuteScalar), cEnum.Round.DOWNNEAREST01)
          Case 211
            D1.CommandText = "SELECT Rate FROM aJ1Rate WHERE IdCoDed = ? AND IdJ1 = ?"
            D1.Parameters.Clear()
            D1.Parameters.AddWithValue("@IdCoDed", d.IdCoDed)
            D1.Parameters.AddWithValue("@IdJ1", J.Dimension1Id)
            d.Amount = d.Amount + cGen.Round((mJobAmount * CDec(D1.ExecuteScalar)) / 100, cEnum.Round.DOWNNEAREST01)
          Case 212
            D1.CommandText = "SELECT Rate FROM aJ2Rate WHERE IdCoDed = ? AND IdJ2 = ?"
            D1.Parameters.Clear()
            D1.Parameters.AddWithValue("@IdCoDed", d.IdCoDed)
            D1.Parameters.AddWithValue("@IdJ2", J.Dimension2Id)
            d.Amount = d.Amount + cGen.Round((mJobAmount * CDec(D1.ExecuteScalar)) / 100, cEnum.Round.DOWNNEAREST01)
          Case 213
            D1.CommandText = "SELECT Rate FROM aJ3Rate WHERE IdCoDed = ? AND IdJ3 = ?"
            D1.Parameters.Clear()
            D1.Parameters.AddWithValue("@IdCoDed", d.IdCoDed)
            D1.Parameters.AddWithValue("@IdJ3", J.Dimension3Id)
            d.Amount = d.Amount + cGen.Round((mJobAmount * CDec(D1.ExecuteScalar)) / 100, cEnum.Round.DOWNNEAREST01)
        End Select
      Next 'd
    Next
  End Sub
  Public Property Id() As Integer
    Get
      Return _id
    End Get
    Set(ByVal Value As Integer)
      _id = Value
    End Set
  End Property
  Public Property IdEm() As Integer
    Get
      Return _employeeId
    End Get
    Set(ByVal Value As Integer)
      _employeeId = Value
    End Set
  End Property
  Public Property IdDp() As Integer
    Get
      Return _departmentId
    End Get
    Set(ByVal Value As Integer)
      _departmentId = Value
    End Set
  End Property
  Public Property IdCkAct() As Integer
    Get
      Return _checkAccountId
    End Get
    Set(ByVal Value As Integer)
      _checkAccountId = Value
    End Set
  End Property
  Public Property IdUser() As Integer
    Get
      Return _idUser
    End Get
    Set(ByVal Value As Integer)
      _idUser = Value
    End Set
  End Property
  Public Property PayByJob() As Boolean
    Get
      Return _payByJob
    End Get
    Set(ByVal Value As Boolean)
      _payByJob = Value
    End Set
  End Property
  Public Property PayByTime() As Boolean
    Get
      Return _payByTime
    End Get
    Set(ByVal Value As Boolean)
      _payByTime = Value
    End Set
  End Property
  Friend Property Status() As cEnum.Status
    Get
      Return _status
    End Get
    Set(ByVal Value As cEnum.Status)
      _status = Value
    End Set
  End Property
  Public Property CheckNumber() As Integer
    Get
      Return _checkNumber
    End Get
    Set(ByVal Value As Integer)
      _checkNumber = Value
    End Set
  End Property
  Public Property Cleared() As Boolean
    Get
      Return _cleared
    End Get
    Set(ByVal Value As Boolean)
      _cleared = Value
    End Set
  End Property
  Public Property GrossPay() As Decimal
    Get
      Return _grossPay
    End Get
    Set(ByVal Value As Decimal)
      _grossPay = Value
    End Set
  End Property
  Public Property DDAmount() As Decimal
    Get
      Return _directDepositAmount
    End Get
    Set(ByVal Value As Decimal)
      _directDepositAmount = Value
    End Set
  End Property
  Public Property NetPay() As Decimal
    Get
      Return _netPay
    End Get
    Set(ByVal Value As Decimal)
      _netPay = Value
    End Set
  End Property
  Public ReadOnly Property MinWage() As Decimal
    Get
      Return _minWage
    End Get
  End Property
  Public ReadOnly Property Hours() As Decimal
    Get
      Return _hours
    End Get
  End Property
  Public ReadOnly Property OTHours() As Decimal
    Get
      Return _otHours
    End Get
  End Property
  Public Property PayDate() As Date
    Get
      Return _payDate
    End Get
    Set(ByVal Value As Date)
      _payDate = Value
    End Set
  End Property
  Public Property BeginDate() As Date
    Get
      Return _beginDate
    End Get
    Set(ByVal Value As Date)
      _beginDate = Value
    End Set
  End Property
  Public Property EndDate() As Date
    Get
      Return _endDate
    End Get
    Set(ByVal Value As Date)
      _endDate = Value
    End Set
  End Property
  Public Property Frequency() As cEnum.Frequency
    Get
      Return _frequency
    End Get
    Set(ByVal Value As cEnum.Frequency)
      _frequency = Value
    End Set
  End Property
  Public Property Weeks() As Decimal
    Get
      Return _weeks
    End Get
    Set(ByVal Value As Decimal)
      _weeks = Value
    End Set
  End Property
  Public Property Switches() As String
    Get
      Return _switches
    End Get
    Set(ByVal Value As String)
      _switches = Value
    End Set
  End Property
  ''' <summary>
  ''' ORs in a bit for each kind of earning present: 1 for DEFAULT, VARRATE or RATES, 2 for AMOUNT
  ''' and 4 for SOURCERATE. cGen.HoursAsString then renders the mask. Example: a rate earning plus
  ''' an amount earning give 3.
  ''' </summary>
  Public ReadOnly Property HoursMap() As String
    Get
      Dim aHM As Integer
      Dim d As PayrollIncome
      For Each d In _earnings
        Select Case d.Calculation
          Case cEnum.IncCalculation.DEFAULT, cEnum.IncCalculation.VARRATE, cEnum.IncCalculation.RATES
            aHM = aHM Or 1
          Case cEnum.IncCalculation.AMOUNT
            aHM = aHM Or 2
          Case cEnum.IncCalculation.SOURCERATE
            aHM = aHM Or 4
        End Select
      Next
      Return cGen.HoursAsString(aHM, False)
    End Get
  End Property
  ''' <summary>
  ''' The list properties return the instance's own ArrayList, so callers who add or remove items
  ''' change what RecalculateAll and the limit methods work on. The setters replace the list
  ''' outright.
  ''' </summary>
  Public Property IncAL() As ArrayList
    Get
      Return _earnings
    End Get
    Set(ByVal Value As ArrayList)
      _earnings = Value
    End Set
  End Property
  Public ReadOnly Property IncYTDAL() As ArrayList
    Get
      Return _incomeTotals
    End Get
  End Property
  Public Property LeaveItems() As ArrayList
    Get
      Return _earnLevels
    End Get
    Set(ByVal Value As ArrayList)
      _earnLevels = Value
    End Set
  End Property
  Public ReadOnly Property LeaveYtdItems() As ArrayList
    Get
      Return _leaveTotals
    End Get
  End Property
  Public Property DeductionItems() As ArrayList
    Get
      Return _deductions
    End Get
    Set(ByVal Value As ArrayList)
      _deductions = Value
    End Set
  End Property
  Public ReadOnly Property DeductionYtdItems() As ArrayList
    Get
      Return _deductionTotals
    End Get
  End Property
  Public Property DDAL() As ArrayList
    Get
      Return _directDeposits
    End Get
    Set(ByVal Value As ArrayList)
      _directDeposits = Value
    End Set
  End Property
  Public Property JobEntries() As ArrayList
    Get
      Return _adjustments
    End Get
    Set(ByVal Value As ArrayList)
      _adjustments = Value
    End Set
  End Property
  Public ReadOnly Property JobsLoaded() As Boolean
    Get
      Return _jobsLoaded
    End Get
  End Property
  Public WriteOnly Property VoidCheckNumber() As Integer
    Set(ByVal Value As Integer)
      _previousCheckNumber = Value
    End Set
  End Property
  Public WriteOnly Property VoidSwitches() As String
    Set(ByVal Value As String)
      _note = Value
    End Set
  End Property
  ''' <summary>
  ''' Builds a notice from the check's state. A check number of zero or more counts as assigned, and
  ''' cGen.BitCheck reads bits 0, 1 and 2 of _switches as printed, direct deposit processed and
  ''' exported. Sentences are joined with trailing spaces, and the result is empty when none apply.
  ''' </summary>
  Public ReadOnly Property ModifyText() As String
    Get
      Dim hasCheckNumber As Boolean
      Dim printed As Boolean
      Dim directDepositProcessed As Boolean
      Dim exported As Boolean

      Dim PrintedText As String
      hasCheckNumber = _checkNumber >= 0
      printed = cGen.BitCheck(_switches, 0)
      directDepositProcessed = cGen.BitCheck(_switches, 1)
      exported = cGen.BitCheck(_switches, 2)
      PrintedText = ""
      If hasCheckNumber Or printed Then
        If hasCheckNumber And printed Then
          PrintedText = "This record has been assigned a check number and the check has been printed. "
        ElseIf hasCheckNumber Then
          PrintedText = "This record has been assigned a check number. "
        Else
          PrintedText = "A check for this record has been printed. "
        End If
      End If
      If directDepositProcessed Then PrintedText = PrintedText & _
      "The direct deposit data for this record has already been processed. "
      If exported Then PrintedText = PrintedText & _
      "The data in this record has been exported. "
      Return PrintedText
    End Get
  End Property
End Class
End Namespace
