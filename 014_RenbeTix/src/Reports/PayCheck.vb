' Builds a pay check in memory, either as a new check for an employee and pay period or by
' reloading a saved check with its detail rows. The first constructor reads the employee's
' department, check account, pay-by-job flag and frequency, then fills the earnings, leave,
' deduction and direct deposit lists from the employee's setup rows in company list order. The
' second fills the same lists from the saved check's own rows. Each constructor runs its queries
' through one OleDb command on the company connection, changing the text between queries.
' LoadYearToDate then sums the employee's active checks up to the pay date into income, leave and
' deduction totals.
Namespace Reports
Partial Friend Class PayCheck
  Private _id as Int32
  Private _employeeId As Int32
  Private _departmentId As Int32
  Private _checkAccountId As Int32
  Private _idUser As Int32
  Private _payByJob As Boolean
  Private _payByTime As Boolean
  ''' <summary>
  ''' A new check starts Active, and the year-to-date queries count only checks whose Status equals
  ''' Active.
  ''' </summary>
  Private _status As RenbeTix.Support.cEnum.Status
  ''' <summary>
  ''' Each PayCheck instance holds its own pay date. The constructor sets the cutoff that
  ''' LoadYearToDate uses for that instance.
  ''' </summary>
  Private _payDate As Date
  ''' <summary>
  ''' A new check uses -1 here; a reloaded check takes the stored CheckNumber.
  ''' </summary>
  Private _checkNumber As Int32
  private _cleared As Boolean
  Private _beginDate As DateTime
  Private _endDate As DateTime
  Private _frequency As RenbeTix.Support.cEnum.Frequency
  Private _grossPay As Decimal
  Private _directDepositAmount As Decimal
  Private _netPay As Decimal
  ''' <summary>
  ''' A new check computes this as 52 divided by the frequency value, rounded to a cent; for
  ''' example, 26 gives 2.00 and 12 gives 4.33.
  ''' </summary>
  Private _weeks As Decimal
  ''' <summary>
  ''' A new check starts with "00"; a reloaded check takes the stored Switches text.
  ''' </summary>
  Private _switches As String
  Private _earnings As new System.Collections.ArrayList
  ''' <summary>
  ''' A new check holds two LeavePolicy entries for each active employee leave row, earn first and
  ''' then time. A reloaded check holds one entry per saved leave row.
  ''' </summary>
  Private _earnLevels As new System.Collections.ArrayList
  Private _deductions As new System.Collections.ArrayList
  Private _directDeposits As new System.Collections.ArrayList
  ''' <summary>
  ''' This list and the two below are filled only by LoadYearToDate.
  ''' </summary>
  Private _incomeTotals As new System.Collections.ArrayList
  Private _leaveTotals As new System.Collections.ArrayList
  Private _deductionTotals As new System.Collections.ArrayList
  Private _adjustments As new System.Collections.ArrayList
  private _jobsLoaded As Boolean
  Private ThresholdOne As Decimal
  Private ThresholdTwo As Decimal
  Private ThresholdThree As Decimal
  Private ThresholdFour As Decimal
  ''' <summary>
  ''' LoadYearToDate sets ThresholdFive to the year-to-date amount of deductions anchored to
  ''' commission or bonus.
  ''' </summary>
  Private ThresholdFive As Decimal
  Private _minWage As Decimal
  Private _hours As Decimal
  Private _otHours As Decimal
  Private _previousCheckNumber as Int32
  Private _note As String

  ''' <summary>
  ''' Builds an unsaved check with Id 0 from the employee's current setup, then loads year-to-date
  ''' totals up to the given pay date.
  ''' </summary>
  Public Sub New(ad_PayDate As Date, ad_BeginDate As Date, ad_EndDate As Date, ai_IdEm As Int32)
    Dim loDbc As OleDb.OleDbCommand
    Dim loSqlDac As OleDb.OleDbDataAdapter
    Dim lt_dt As DataTable
    Dim lo_dr As DataRow
    Dim loRe As OleDb.OleDbDataReader
    Dim liIndex As Int32
    Dim loGs As DirectDeposit2
    Dim loGg As Deduction2
    Dim loGu As PayrollIncome
    Dim loGx As LeavePolicy
    Dim li_Quarter As Int32
    
    ' Each Deduction2 built below receives this quarter of the pay date.
    li_Quarter = RenbeTix.Support.cGen.Quarter(ad_PayDate)
    _id = 0 
    _status = RenbeTix.Support.cEnum.Status.Active
    _checkNumber = -1
    _cleared =False
    _grossPay = 0
    _directDepositAmount = 0
    _netPay = 0
    _switches = "00"
    _employeeId = ai_IdEm
    _payDate = ad_PayDate
    _beginDate = ad_BeginDate
    _endDate = ad_EndDate
    loDbc = New OleDb.OleDbCommand
    loDbc.Connection = AppState.Company.Connection
    loDbc.CommandText = "SELECT IdDp, IdCkAct, PayByJob, Frequency FROM aEm WHERE Id = ?"
    ' OleDb binds ? placeholders by position, not by name, so the order in which parameters are
    ' added is what matters.
    loDbc.Parameters.AddWithValue("@Id", ai_IdEm)
    loRe = loDbc.ExecuteReader
    Try
      loRe.Read()
      _departmentId = loRe.Item("IdDp")
      _checkAccountId = loRe.Item("IdCkAct")
      ' The owning user comes from the signed-in user, not from the employee row.
      _idUser = AppState.User.Id
      _payByJob = loRe.Item("PayByJob")
      ' A new check never starts as pay by time, whatever the employee setting.
      _payByTime = false
      _frequency = loRe.Item("Frequency")
    Finally
      loRe.Close
    End Try
    _weeks = RenbeTix.Support.cGen.Round(52 / _frequency, RenbeTix.Support.cEnum.Round.OneCent)
    loDbc.CommandText = "SELECT aEmInc.Id FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc WHERE IdEm = ?" & _
          " ORDER BY aCoInc.ListPosition;"
    ' The @Id parameter from the employee query must go before the income query adds its own
    ' single placeholder value.
    loDbc.Parameters.Clear()
    loDbc.Parameters.AddWithValue("@IdEm", _employeeId)
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      loGu = New PayrollIncome(lo_dr.Item("Id"), _frequency)
      loGu.Index = liIndex
      _earnings.Add(loGu)
    Next
    ' The parameters are not cleared here, so the ? still binds to the employee id added for the
    ' income query. The status filter is concatenated as the enum's numeric value.
    loDbc.CommandText = "SELECT aEmLv.Id FROM aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv WHERE IdEm = ? AND aEmLv.Status = " & RenbeTix.Support.cEnum.Status.Active & " ORDER BY aCoLv.ListPosition;"
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      ' Each leave row yields an earn policy and a time policy with consecutive indexes; for
      ' example, two leave rows give indexes 1, 2, 3 and 4.
      loGx = new LeavePolicy(CInt(lo_dr.Item("Id")), RenbeTix.Support.cEnum.LvUseEarn.LvEarn)
      loGx.Index = liIndex
      _earnLevels.Add(loGx)
      liIndex += 1
      loGx = new LeavePolicy(CInt(lo_dr.Item("Id")), RenbeTix.Support.cEnum.LvUseEarn.LvTime)
      loGx.Index = liIndex
      _earnLevels.Add(loGx)
    Next
    loDbc.CommandText = "SELECT aEmDed.Id, aEmDed.IdCoDed FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed WHERE IdEm = ? AND aCoDed.Status = " & RenbeTix.Support.cEnum.Status.Active & " ORDER BY aCoDed.ListPosition;"
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc 
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      ' Only deductions whose company deduction id passes PermissionFlags are added. The index
      ' advances only for added items, so the indexes stay consecutive.
      if AppState.PermissionFlags(lo_dr.Item("IdCoDed")) Then
        liIndex += 1
        loGg = New Deduction2(lo_dr.Item("Id"), li_Quarter)
        loGg.Index = liIndex
        _deductions.Add(loGg)
      End if
    Next
    loDbc.CommandText = "SELECT Id FROM aEmDD WHERE IdEm = ? AND IsActive <> 0 ORDER BY ListPosition"
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc 
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      ' The running index is passed to the DirectDeposit2 constructor and also assigned to Index.
      loGs = New DirectDeposit2(lo_dr.Item("Id"), liIndex)
      loGs.Index = liIndex
      _directDeposits.Add(loGs)
    Next

    ' A new check always loads year-to-date totals, using _payDate as the cutoff.
    LoadYearToDate()
  End Sub

  ''' <summary>
  ''' Reloads a saved check and its detail rows by check Id. Year-to-date totals are loaded only
  ''' when ab_GetYTD is True.
  ''' </summary>
  Public Sub New(ai_Id As Int32, ab_GetYTD As Boolean)
    Dim loDbc As OleDb.OleDbCommand
    Dim loRe As OleDb.OleDbDataReader
    Dim liIndex As Int32
    Dim loGs As DirectDeposit2
    Dim loGg As Deduction2
    Dim loGu As PayrollIncome
    Dim loGx As LeavePolicy
    Dim loSqlDac As OleDb.OleDbDataAdapter
    Dim lt_dt As DataTable
    Dim lo_dr As DataRow
    
    loDbc = New OleDb.OleDbCommand
    loDbc.Connection = AppState.Company.Connection
    loDbc.CommandText = "SELECT * FROM aPy WHERE Id = ?"
    loDbc.Parameters.AddWithValue("@Id", ai_Id)
    loRe = loDbc.ExecuteReader
    Try

      loRe.Read()
      _id = loRe.Item("Id")
      _employeeId = loRe.Item("IdEm")
      _departmentId = loRe.Item("IdDp")
      _checkAccountId = loRe.Item("IdCkAct")
      _idUser = loRe.Item("IdUser")
      _payByJob = loRe.Item("PayByJob")
      _payByTime = loRe.Item("PayByTime")
      _status = loRe.Item("Status")
      _grossPay = loRe.Item("GrossPay")
      _directDepositAmount = loRe.Item("DDAmount")
      _netPay = loRe.Item("NetPay")
      _payDate = loRe.Item("PayDate")
      _checkNumber = loRe.Item("CheckNumber")
      _cleared = loRe.Item("Cleared")
      _beginDate = loRe.Item("BeginDate")
      _endDate = loRe.Item("EndDate")
      _frequency = loRe.Item("Frequency")
      _weeks = loRe.Item("Weeks")
      _switches = loRe.Item("Switches")
    Finally
      loRe.Close
    End Try
    ' A fresh command starts with no parameters, and the one @IdPy value then serves all four
    ' detail queries.
    loDbc = New OleDb.OleDbCommand
    loDbc.Connection = AppState.Company.Connection
    loDbc.CommandText = "SELECT aPyInc.Id FROM aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc WHERE IdPy = ? ORDER BY aCoInc.ListPosition;"
    loDbc.Parameters.AddWithValue("@IdPy", _id)
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      ' Saved income rows are built without a frequency, unlike the new-check path.
      loGu = New PayrollIncome(lo_dr.Item("Id"))
      loGu.Index = liIndex
      _earnings.Add(loGu)
    Next
    ' Ordering by UseEarn and Id after list position keeps each leave type's saved rows in a
    ' stable order.
    loDbc.CommandText = "SELECT aPyLv.Id FROM aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv WHERE IdPy = ? ORDER BY aCoLv.ListPosition, UseEarn, aPyLv.Id;"
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      ' Here the second argument is the employee id, where the new-check path passes an earn or
      ' time kind.
      loGx = New LeavePolicy(lo_dr.Item("Id"), _employeeId)
      loGx.Index = liIndex
      _earnLevels.Add(loGx)
    Next
    loDbc.CommandText = "SELECT aPyDed.Id FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed WHERE IdPy = ? ORDER BY aCoDed.ListPosition;"
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc 
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      loGg = New Deduction2(lo_dr.Item("Id"))
      loGg.Index = liIndex
      _deductions.Add(loGg)
    Next

    loDbc.CommandText = "SELECT Id FROM aPyDD WHERE IdPy = ? ORDER BY ListPosition"
    loSqlDac = New OleDb.OleDbDataAdapter
    loSqlDac.SelectCommand = loDbc 
    lt_dt = New DataTable
    loSqlDac.Fill(lt_dt)
    liIndex = 0
    For Each lo_dr in lt_dt.Rows
      liIndex += 1
      loGs = New DirectDeposit2(lo_dr.Item("Id"))
      loGs.Index = liIndex
      _directDeposits.Add(loGs)
    Next

    if ab_GetYTD then LoadYearToDate()
  End Sub
  
  ''' <summary>
  ''' Runs three queries over the employee's active checks dated on or before _payDate, which
  ''' includes checks on the pay date itself. Each query appends to its totals list.
  ''' </summary>
  Public Sub LoadYearToDate()
    Dim loDbc As OleDb.OleDbCommand
    Dim loRe As OleDb.OleDbDataReader
    Dim liIdCoInc As Int32 
    Dim loGe As CompanyDeduction
    Dim loGe1 As PayItem = Nothing
    
    loDbc = New OleDb.OleDbCommand
    loDbc.Connection = AppState.Company.Connection
    loDbc.CommandText = "SELECT Title, ListPosition, IdCoInc, NonMonetary, aPyInc.Calculation, " & _
          "aPyInc.Amount, aPyInc.Hours FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON " & _
          "aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.IdEm = ?" & _
          " AND aPy.PayDate <= ? AND aPy.Status = " & _
          RenbeTix.Support.cEnum.Status.Active & " ORDER BY ListPosition, IdCoInc "
    loDbc.Parameters.AddWithValue("@IdEm", _employeeId)
    ' The pay date is bound with an explicit Date type so the comparison is made on dates.
    loDbc.Parameters.Add("@PayDate", OleDb.OleDbType.Date).Value = _payDate
    loRe = loDbc.ExecuteReader
    Try
      ' Zero means no income group has started yet. Ordering by ListPosition and then IdCoInc
      ' keeps each income's rows together, so a change of IdCoInc closes the group. For example,
      ' rows for ids 5, 5 and 8 give two PayItems, and the first one sums two amounts.
      liIdCoInc = 0
      While loRe.Read
        If CInt(loRe.Item("IdCoInc")) <> liIdCoInc Then
          If liIdCoInc <> 0 Then
            _incomeTotals.Add(loGe1)
          End If
          liIdCoInc = loRe.Item("IdCoInc")
          loGe1 = New PayItem()
          loGe1.IdCoInc = loRe.Item("IdCoInc")
          loGe1.Title = loRe.Item("Title")
          loGe1.NonMonetary = loRe.Item("NonMonetary")
        End If
        ' The Hours column holds pieces for Pieces and ByJob calculations. Other calculation kinds
        ' add only to Amount.
        Select Case CInt(loRe.Item("Calculation"))
          case RenbeTix.Support.cEnum.PyCalc.HourlyTime,
               RenbeTix.Support.cEnum.PyCalc.Hours
            loGe1.Hours += CDec(loRe.Item("Hours"))
          case RenbeTix.Support.cEnum.PyCalc.Pieces
            loGe1.Pieces += CDec(loRe.Item("Hours"))
          case RenbeTix.Support.cEnum.PyCalc.ByJob
            loGe1.Pieces += CDec(loRe.Item("Hours"))
        End Select
        loGe1.Amount += CDec(loRe.Item("Amount"))
      End While
    Finally
      loRe.Close
    End Try
    ' Adds the last open group. With no rows, liIdCoInc stays 0 and nothing is added.
    If liIdCoInc <> 0 Then
      _incomeTotals.Add(loGe1)
    End If


    ' The command keeps the two parameters from the income query in the same order, so this and
    ' the deduction query reuse them. Rows are summed per leave type and UseEarn.
    loDbc.CommandText = "SELECT Title, ShortTitle, Abbreviation, ListPosition, IdCoLv, UseEarn, " & _
          "SUM(Amount) as TotalAmount, SUM(AnnualUpdate) as TotalUpdate FROM aPy INNER JOIN " & _
          "(aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) ON aPy.Id = aPyLv.IdPy " & _
          "WHERE aPy.IdEm = ? AND aPy.PayDate <= ? AND aPy.Status = " & _
          RenbeTix.Support.cEnum.Status.Active & " GROUP BY Title, ShortTitle, Abbreviation, " & _
          "ListPosition, IdCoLv, UseEarn ORDER BY ListPosition "


    loRe = loDbc.ExecuteReader
    Try

      Dim loGj As LeaveType
      While loRe.Read
        ' Rows with a null IdCoLv are skipped and produce no LeaveType.
        If Not IsDBNull(loRe.Item("IdCoLv")) Then
          loGj = New LeaveType
          loGj.Title = loRe.Item("Title")
          loGj.ShortTitle = loRe.Item("ShortTitle")
          loGj.Abbreviation = loRe.Item("Abbreviation")
          loGj.LeaveTypeId = loRe.Item("IdCoLv")
          loGj.UseEarn = loRe.Item("UseEarn")
          loGj.AnnualUpdate = loRe.Item("TotalUpdate")
          loGj.Amount = loRe.Item("TotalAmount")
          _leaveTotals.Add(loGj)
        End If
      End While
    Finally
      loRe.Close
    End Try
    loDbc.CommandText = "SELECT Title, ListPosition, IdCoDed, Anchor, Payer, TaxDed, SUM(Pot) AS" & _
          " TotalPot, SUM(Amount) AS TotalAmount FROM aCoDed INNER JOIN (aPy INNER JOIN " & _
          "aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed WHERE aPy.IdEm = ?" & _
          " AND aPy.PayDate <= ? AND aPy.Status = " & RenbeTix.Support.cEnum.Status.Active & _
          " GROUP BY Title, ListPosition, IdCoDed, Anchor, Payer, TaxDed ORDER BY ListPosition"
    loRe = loDbc.ExecuteReader
    Try
      ' ThresholdFive is reset before summing, so it reflects only this pass over the deduction
      ' totals.
      ThresholdFive=0
      While loRe.Read
        loGe = New CompanyDeduction
        loGe.Title = loRe.Item("Title")
        loGe.IdCoDed = loRe.Item("IdCoDed")
        loGe.Payer = loRe.Item("Payer")
        loGe.TaxDed = loRe.Item("TaxDed")
        loGe.Pot = loRe.Item("TotalPot")
        loGe.Amount = loRe.Item("TotalAmount")
        _deductionTotals.Add(loGe)
        ' Only commission and bonus anchors count; for example, a commission total of 100 and a
        ' bonus total of 50 give ThresholdFive 150.
        if CInt(loRe.Item("Anchor")) = RenbeTix.Support.cEnum.DedAnchor.Commission or
           CInt(loRe.Item("Anchor")) = RenbeTix.Support.cEnum.DedAnchor.Bonus then
          ThresholdFive += loGe.Amount
        End if
      End While
    Finally
      loRe.Close
    End Try
  End Sub
End Class
End Namespace
