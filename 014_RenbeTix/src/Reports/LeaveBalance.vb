Namespace Reports
''' <summary>
''' Leave figures for one company leave type and one employee as of a date, all computed in the
''' constructor and exposed read-only.
''' </summary>
Friend Class LeaveBalance
#Region " Declarations "

    Private mBeginningBalance As Decimal '-- contains the beginning balance.
    Private mTotalEarned As Decimal '-- contains the total amount of leave earned.
    Private mTotalUsed As Decimal '-- contains the total amount of leave used.
    Private mBalance As Decimal '-- contians the leave balance.
    Private mMaxCarryOver As Decimal '-- contains the max carryover permitted.
    Private mUseOrLose As Decimal '-- contains the amount of leave that will be forfeited.
    Private mAccrueDate As Date '-- contains the annviersary date for leave accrual.

#End Region

#Region " Methods "

    ''' <summary>
    ''' Runs its queries on the shared connection from AppState.Company. The earned and used totals
    ''' include only Status 1 pay rows dated on or before asOfDate.
    ''' </summary>
    Friend Sub New(ByVal companyLeaveId As Integer, ByVal employeeId As Integer, ByVal asOfDate As Date)

        Dim command As New OleDb.OleDbCommand

        '-- get the connection.
        command.Connection = AppState.Company.Connection

        '-- get leave details.

        '-- set the command text.
        command.CommandText = _
         "SELECT BeginningBalance, MaxCarryOver, UseOrLoseAdjustment, AccrueDate " & _
         "FROM aEmLv " & _
         "WHERE IdCoLv = " & companyLeaveId & " AND IdEm = " & employeeId

        '-- open the datareader.
        Dim reader As OleDb.OleDbDataReader = command.ExecuteReader

        ' Whole pay periods added to or taken from the projected period count before use-or-lose
        ' is calculated.
        Dim useOrLoseAdjustment As Integer

        Try

            '-- check for records.
            If reader.HasRows = True Then

                '-- read first record.
                reader.Read()

                '-- assign properties.
                mBeginningBalance = reader("BeginningBalance")
                ' A value of -1 here means unlimited carryover and makes UseOrLose -1 as well.
                mMaxCarryOver = reader("MaxCarryOver")
                mAccrueDate = reader("AccrueDate")

                useOrLoseAdjustment = reader("UseOrLoseAdjustment")

            Else

                '-- accrue leave default values.
                mBeginningBalance = 0
                ' With no employee leave row, carryover is unlimited and the beginning balance is
                ' zero.
                mMaxCarryOver = -1
                ' The report treats this date as no anniversary and prints an empty field.
                mAccrueDate = #1/1/1753#
                useOrLoseAdjustment = 0

            End If

        Finally

            '-- close the data reader.
            reader.Close()

        End Try

        '-- get the leave earned and used.
        command.CommandText = _
         "SELECT SUM(Amount) AS TotalEarned " & _
         "FROM aPy " & _
         "INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
         "WHERE IdCoLv = " & companyLeaveId & _
         " AND UseEarn = " & 1 & _
         " AND IdEm = " & employeeId & _
         " AND Status = " & 1 & _
         " AND PayDate <= #" & cGen.SqlDate(asOfDate) & "#"

        '-- check for a NULL value.
        If IsDBNull(command.ExecuteScalar) Then

            '-- set to zero.
            mTotalEarned = 0

        Else

            '-- get value.
            mTotalEarned = command.ExecuteScalar

        End If

        ' Same query as the earned total, with UseEarn 2 selecting used rows instead of earned
        ' ones. SUM over no rows returns NULL, hence the check below.
        command.CommandText = _
         "SELECT SUM(Amount) AS TotalUsed " & _
         "FROM aPy " & _
         "INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
         "WHERE IdCoLv = " & companyLeaveId & _
         " AND UseEarn = " & 2 & _
         " AND IdEm = " & employeeId & _
         " AND Status = " & 1 & _
         " AND PayDate <= #" & cGen.SqlDate(asOfDate) & "#"

        '-- check for null value.
        If IsDBNull(command.ExecuteScalar) Then

            mTotalUsed = 0

        Else

            mTotalUsed = command.ExecuteScalar

        End If

        '-- balance.
        mBalance = (mBeginningBalance + mTotalEarned) - mTotalUsed

        '-- get the pay frequency.
        command.CommandText = "SELECT Frequency FROM aEm WHERE Id = " & employeeId

        '-- get the frequency.
        Dim frequency As RenbeTix.Support.cEnum.Frequency = command.ExecuteScalar

        ' Both stay zero when no row matches. If several rows match, the last one read wins.
        Dim rate As Decimal
        Dim earnCalculation As RenbeTix.Support.cEnum.LvEarnCalculation

        '-- get the calculation method and rate.
        command.CommandText = _
         "SELECT EarnCalculation, Rate " & _
         "FROM aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " & _
         "WHERE aCoLv.Id = " & companyLeaveId & _
         " AND aEmLv.IdEm = " & employeeId

        '-- open reader.
        reader = command.ExecuteReader

        Try

            '-- read.
            While reader.Read

                '-- assign properties.
                rate = reader("Rate")
                earnCalculation = reader("EarnCalculation")

            End While

        Finally

            '-- close reader.
            reader.Close()

        End Try

        '-- check for unlimited carryover.
        If mMaxCarryOver = -1 Then

            '-- assign.
            mUseOrLose = -1

        Else

            Dim periods As Integer
            Dim nextDate As Date
            Dim yearEnd As Date = New Date(CInt(AppState.RegistrySettings.Year), 12, 31)

            Select Case earnCalculation

                ' Projects the pay dates left before year end. Example, monthly from 10/31: 11/30
                ' and 12/30 fall before 12/31, so periods is 2. At a rate of 4 per period, a
                ' balance of 30 and a carryover of 40, the forfeiture is 8 + 30 - 40 = -2, clamped
                ' to 0.
                Case RenbeTix.Support.cEnum.LvEarnCalculation.AccrueRate

                    periods = 0
                    Select Case frequency

                        Case RenbeTix.Support.cEnum.Frequency.Days
                            nextDate = asOfDate.AddDays(1)
                        Case RenbeTix.Support.cEnum.Frequency.Weeks
                            nextDate = asOfDate.AddDays(7)
                        Case RenbeTix.Support.cEnum.Frequency.BiWeeks
                            nextDate = asOfDate.AddDays(14)
                        Case RenbeTix.Support.cEnum.Frequency.SemiMonthly
                            nextDate = asOfDate.AddMonths(1)
                            ' Adds about half a month: from 1/1 the next date is 2/1 minus 15
                            ' days, which is 1/17.
                            nextDate = nextDate.AddDays(-15)
                        Case RenbeTix.Support.cEnum.Frequency.Monthly
                            nextDate = asOfDate.AddMonths(1)
                        Case RenbeTix.Support.cEnum.Frequency.Quarterly
                            nextDate = asOfDate.AddMonths(3)
                        Case RenbeTix.Support.cEnum.Frequency.SemiAnnually
                            nextDate = asOfDate.AddMonths(6)
                        Case RenbeTix.Support.cEnum.Frequency.Yearly
                            nextDate = asOfDate.AddMonths(12)

                    End Select

                    ' Strictly before 12/31, so a pay date falling on year end is not counted.
                    Do While nextDate < yearEnd

                        periods += 1
                        Select Case frequency

                            Case RenbeTix.Support.cEnum.Frequency.Days
                                nextDate = nextDate.AddDays(1)
                            Case RenbeTix.Support.cEnum.Frequency.Weeks
                                nextDate = nextDate.AddDays(7)
                            Case RenbeTix.Support.cEnum.Frequency.BiWeeks
                                nextDate = nextDate.AddDays(14)
                            Case RenbeTix.Support.cEnum.Frequency.SemiMonthly
                                nextDate = nextDate.AddMonths(1)
                                nextDate = nextDate.AddDays(-15)
                            Case RenbeTix.Support.cEnum.Frequency.Monthly
                                nextDate = nextDate.AddMonths(1)
                            Case RenbeTix.Support.cEnum.Frequency.Quarterly
                                nextDate = nextDate.AddMonths(3)
                            Case RenbeTix.Support.cEnum.Frequency.SemiAnnually
                                nextDate = nextDate.AddMonths(6)
                            Case RenbeTix.Support.cEnum.Frequency.Yearly
                                nextDate = nextDate.AddMonths(12)

                        End Select

                    Loop

                    '-- add the use or lose adjustment.
                    periods += useOrLoseAdjustment

                    '-- calculate.
                    mUseOrLose = ((periods * rate) + mBalance) - mMaxCarryOver

                ' Other methods project no further earnings, so only the current balance above the
                ' carryover is forfeited.
                Case Else

                    mUseOrLose = mBalance - mMaxCarryOver

            End Select

            '-- check for negative balance.
            If mUseOrLose < 0 Then

                ' Clamped so a computed value is never below zero and -1 keeps meaning unlimited.
                mUseOrLose = 0

            End If

        End If

    End Sub

#End Region

#Region " Properties "

    Friend ReadOnly Property BeginningBalance() As Decimal
        Get
            '-- return value.
            BeginningBalance = mBeginningBalance
        End Get
    End Property

    Friend ReadOnly Property TotalEarned() As Decimal
        Get
            '-- return value.
            TotalEarned = mTotalEarned
        End Get
    End Property

    Friend ReadOnly Property TotalUsed() As Decimal
        Get
            '-- return value.
            TotalUsed = mTotalUsed
        End Get
    End Property

    Friend ReadOnly Property Balance() As Decimal
        Get
            '-- return value.
            Balance = mBalance
        End Get
    End Property

    ''' <summary>
    ''' -1 for unlimited carryover, otherwise zero or more.
    ''' </summary>
    Friend ReadOnly Property UseOrLose() As Decimal
        Get
            '-- return value.
            UseOrLose = mUseOrLose
        End Get
    End Property

    ''' <summary>
    ''' 1/1/1753 when the employee has no leave row for this type.
    ''' </summary>
    Friend ReadOnly Property AccrueDate() As Date
        Get
            '-- return value.
            AccrueDate = mAccrueDate
        End Get
    End Property

#End Region

End Class
End Namespace
