' Exports paid payroll, tax deposit, deduction payment and Form 1099 records for a date range to
' two tab-separated text files, and records how the run went for a log report. WriteExportFile
' reads on/off switches from the export profile and queries records through one shared OleDb
' command. It writes one line per check or direct deposit to a check file, and summed,
' account-mapped lines to a GL file. Each section updates the counters, active flags and
' missing-account list kept in the shared eou field, and the end of the run turns them into a
' result and reason. ShowReport hands that same field to the export log report, so it shows a run
' only after WriteExportFile has filled it.
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Holds only shared members, so the state of one run lives in the class itself and the next run
''' overwrites it.
''' </summary>
Public Class clsEx_Business

#Region " Custom "

    ''' <summary>
    ''' Log of the latest export run: WriteExportFile resets and fills it, and ShowReport reads it.
    ''' Because it is shared, two runs at the same time would mix their counts.
    ''' </summary>
    Private Shared eou As Reports.ExportLogReport.ExLogType

#End Region


#Region " Business "

    ''' <summary>
    ''' Runs the whole export for one profile and date range: the check file first, then the GL
    ''' file, then the result and reason. Failures are reported through eou, not thrown, because the
    ''' Try catches every exception.
    ''' </summary>
    Friend Shared Sub WriteExportFile(ByVal Settings As Reports.ExportProfile, _
                   ByVal DateStart As Date, ByVal DateEnd As Date)

        ' di indexes the outer total arrays and ix indexes the line items inside one payment
        ' total. Every loop starts at 1, so element 0 of each array is never written, and an empty
        ' array with upper bound -1 writes nothing.
        Dim di As Integer
        Dim ix As Integer
        ' Becomes True once check data is written. The GL section then leaves the counters alone,
        ' so each record is counted by the check section only.
        Dim OutputData As Boolean = False

        ' One command serves every query. Its text and parameters are replaced before each use.
        Dim oCmd As New OleDb.OleDbCommand
        ' Holds a file path first, and later the text of one field before it is written.
        Dim strFile As String
        ' Holds query text, and later the account name returned for each GL line.
        Dim strSQL As String
        Dim oAmount As Decimal
        ' Starts as Nothing so the Finally block can tell whether a writer was ever opened.
        Dim sw As IO.StreamWriter = Nothing

        ' The two payroll objects come from different tables: PayCheck from aPy for payroll,
        ' PayRecord from aPa for Form 1099. Their direct-deposit entries come through two separate
        ' types.
        Dim oPy As Reports.PayRecord
        Dim oPaDDac As Reports.DirectDeposit
        Dim oPa As Reports.TaxDeposit
        Dim oPyDDac As Reports.DirectDeposit2
        Dim oPyo As Reports.PayCheck

        Dim drx As DataRow
        ' A new adapter and table are made for each query, so each loop walks only the rows of its
        ' own query.
        Dim DA As OleDb.OleDbDataAdapter
        Dim DT As DataTable

        ' Totals built by AddupCalculator: eaInc for payroll, eaDed for tax and deduction
        ' payments, and eaCmp for Form 1099 pay.
        Dim eaInc As Reports.AddupCalculator.PyAddupType
        Dim eaDed As Reports.AddupCalculator.PmtAddupType
        Dim eaCmp As Reports.AddupCalculator.PaAddupType

        ' connect the cmd which will be used for all fills
        oCmd.Connection = Reports.AppState.Company.Connection

        ' set initial values
        eou.ExportName = "Export to: " & Settings.Title
        ' Counters start at zero and active flags at False, so a section that is switched off
        ' shows in the log as inactive with no records. Result and Reason are not reset here; each
        ' path through the end of the Try sets both.
        eou.DateStart = DateStart
        eou.DateEnd = DateEnd
        eou.IdCkAct = 0
        ' An active flag means a section was switched on, even if it wrote nothing. The check and
        ' GL sections both set the same flags.
        eou.IsPyActive = False
        eou.PyCount = 0
        eou.PySkipped = 0
        eou.IsPmtTaxActive = False
        eou.PmtTaxCount = 0
        eou.PmtTaxSkipped = 0
        eou.IsPmtDedActive = False
        eou.PmtDedCount = 0
        eou.PmtDedSkipped = 0
        eou.IsPaActive = False
        eou.PaCount = 0
        eou.PaSkipped = 0
        ' Cleared here because RecordMissingAccount adds to this list for the whole run, and the
        ' list goes to the log at the end.
        Settings.MissingAccountAL.Clear()

        Try

            ' ******************** Check Data ********************

#Region " Check Data "

            ' The second argument differs by switch: "1" for check data, payroll and GL data, and
            ' "0" for tax deposits, deduction payments and Form 1099.
            If Settings.ReadSetting("Include Check Data", "1") Then

                ' check data is begin output.
                ' we'll use the flag to pass on and tell
                ' the file rc data writer's to not increment 
                ' the total (since we already have)
                OutputData = True

                ' setup file writer
                strFile = Settings.ReadSetting("Check File", "")
                ' A StreamWriter opened on a path creates the file or overwrites an existing one.
                ' An empty path throws, and the run then ends as Fail through the general Catch.
                sw = New IO.StreamWriter(strFile)

                ' export payroll data
                If Settings.ReadSetting("Include Payroll", "1") Then

                    ' is payroll data active
                    eou.IsPyActive = True

                    ' setup sql
                    strSQL = "SELECT Id FROM aPy" & _
                     " WHERE PayDate BETWEEN ? AND ?" & _
                     " AND Status = " & 1

                    ' get pays
                    oCmd.CommandText = strSQL
                    ' Must come after the CommandText change. It clears and re-adds the parameters
                    ' that the two question marks bind to, and BETWEEN includes records dated
                    ' exactly on DateStart or DateEnd.
                    SetDateRange(oCmd, DateStart, DateEnd)
                    DA = New OleDb.OleDbDataAdapter
                    ' The adapter uses oCmd as it stands, so its text and parameters must be set
                    ' before Fill runs.
                    DA.SelectCommand = oCmd
                    DT = New DataTable
                    ' Only the Id column is loaded. Each row is then expanded into a full object
                    ' below, one record at a time.
                    DA.Fill(DT)

                    ' run rc data
                    For Each drx In DT.Rows
                        ' Each check-file row has four tab-separated fields: check number, date as
                        ' MM/dd/yyyy, name as last-first, and amount with two decimals.
                        With drx

                            ' create object
                            oPyo = New Reports.PayCheck(CInt(.Item("Id")), False)

                            ' export net
                            oAmount = CDec(oPyo.NetPay - oPyo.DDAmount)
                            ' The check line carries only the part of net pay not paid by direct
                            ' deposit. With NetPay 1000 and DDAmount 600 it writes 400.00; when
                            ' the two are equal, no check line is written.
                            If oAmount <> 0 Then

                                ' write check number
                                strFile = CStr(oPyo.CheckNumber)
                                ' A negative check number is written as None instead of the
                                ' number.
                                If oPyo.CheckNumber < 0 Then strFile = "None"
                                ' Fields are joined with tabs, and the row ends at the amount,
                                ' which WriteLine closes.
                                sw.Write(strFile + vbTab)

                                ' write check date
                                sw.Write(Format(oPyo.PayDate, "MM/dd/yyyy") + vbTab)

                                ' write employee name
                                sw.Write(Reports.Employee.GetName(oPyo.IdEm, FormatName.LastFirst) + vbTab)

                                ' write amount
                                strFile = Format(oAmount, "0.00")
                                ' A negative amount is written as the word Void instead of the
                                ' figure, so -25 appears as Void.
                                If oAmount < 0 Then strFile = "Void"
                                sw.WriteLine(strFile)

                                ' increment count
                                eou.PyCount += 1

                            End If

                            ' export dd amount
                            For Each oPyDDac In oPyo.DDAL
                                ' Each direct-deposit entry gets its own line with "Direct
                                ' Deposit" in the check-number field. Each line adds one to the
                                ' payroll count, so a pay with a 400.00 check and two deposits
                                ' counts 3.
                                oAmount = oPyDDac.Amount
                                ' check number is set to none
                                ' we still want to include check date and employee name
                                ' write check number
                                sw.Write("Direct Deposit" + vbTab)

                                ' write check date
                                sw.Write(Format(oPyo.PayDate, "MM/dd/yyyy") + vbTab)

                                ' write employee name
                                sw.Write(Reports.Employee.GetName(oPyo.IdEm, FormatName.LastFirst) + vbTab)

                                ' write amount
                                strFile = Format(oAmount, "0.00")
                                ' Direct-deposit lines are written even for a zero amount, unlike
                                ' the check line, which is skipped at zero.
                                If oAmount < 0 Then strFile = "Void"
                                sw.WriteLine(strFile)

                                ' increment count
                                eou.PyCount += 1

                            Next oPyDDac

                        End With
                    Next drx

                End If

                ' export tax payment
                If Settings.ReadSetting("Include Tax Deposits", "0") Then

                    ' is pmt tax active
                    eou.IsPmtTaxActive = True

                    ' setup sql string
                    strSQL = "SELECT Id FROM aPmt" & _
                          " WHERE DateOfPayment BETWEEN ? AND ?" & _
                          " AND Status = " & 1

                    ' get taxes
                    oCmd.CommandText = strSQL
                    ' The tax and deduction sections run the same query over aPmt. The TaxDed test
                    ' inside each loop splits the rows, so a payment is written by at most one of
                    ' the two sections.
                    SetDateRange(oCmd, DateStart, DateEnd)
                    DA = New OleDb.OleDbDataAdapter
                    DA.SelectCommand = oCmd
                    DT = New DataTable
                    DA.Fill(DT)

                    ' run rc data
                    For Each drx In DT.Rows
                        With drx

                            ' create object
                            oPa = New Reports.TaxDeposit(CInt(.Item("Id")), True)

                            ' make sure it's a tax payment
                            If oPa.TaxDed = TaxDeductionKind.Tax Then

                                ' finance check amounts
                                ' we need to finance the check amounts
                                ' and the dd amounts independently as they
                                ' belong in seperate accountts

                                ' export net
                                oAmount = oPa.PaymentAmount - oPa.DDAmount
                                ' With PaymentAmount 500 and DDAmount 200 the check line shows
                                ' 300.00. With DDAmount 500 the check line is skipped, and only
                                ' the deposit line below appears. Unlike payroll, that deposit
                                ' line is written only when DDAmount is above zero.
                                If oAmount <> 0 Then

                                    ' write check number
                                    strFile = CStr(oPa.CheckNumber)
                                    ' The None and Void rules from payroll apply to deposit checks
                                    ' as well.
                                    If oPa.CheckNumber < 0 Then strFile = "None"
                                    sw.Write(strFile + vbTab)

                                    ' write check date
                                    sw.Write(Format(oPa.DateOfPayment, "MM/dd/yyyy") + vbTab)

                                    ' write payee
                                    sw.Write(Reports.DpoRecord.GetPayeeOrTitle(oPa.IdCoDpo) + vbTab)

                                    ' write amount
                                    strFile = Format(oAmount, "0.00")
                                    If oAmount < 0 Then strFile = "Void"
                                    sw.WriteLine(strFile)

                                    ' increment count
                                    eou.PmtTaxCount += 1

                                End If

                                ' export dd amount
                                If oPa.DDAmount > 0 Then

                                    ' check number is set to none
                                    ' we still want to include check date and payee
                                    ' write check number
                                    sw.Write("Direct Deposit" + vbTab)

                                    ' write check date
                                    sw.Write(Format(oPa.DateOfPayment, "MM/dd/yyyy") + vbTab)

                                    ' write payee
                                    sw.Write(Reports.DpoRecord.GetPayeeOrTitle(oPa.IdCoDpo) + vbTab)

                                    ' write amount
                                    strFile = Format(oPa.DDAmount, "0.00")
                                    If oAmount < 0 Then strFile = "Void"
                                    sw.WriteLine(strFile)

                                    ' increment count
                                    eou.PmtTaxCount += 1

                                End If
                            End If
                        End With
                    Next drx

                End If

                ' export deduction payment
                If Settings.ReadSetting("Include Deduction Payments", "0") Then

                    ' is pmt ded active
                    eou.IsPmtDedActive = True

                    ' setup sql string
                    strSQL = "SELECT Id FROM aPmt" & _
                     " WHERE DateOfPayment BETWEEN ? AND ?" & _
                     " AND Status = " & 1

                    ' get payments
                    oCmd.CommandText = strSQL
                    SetDateRange(oCmd, DateStart, DateEnd)
                    DA = New OleDb.OleDbDataAdapter
                    DA.SelectCommand = oCmd
                    DT = New DataTable
                    DA.Fill(DT)

                    ' run rc data
                    For Each drx In DT.Rows
                        With drx

                            ' create object
                            oPa = New Reports.TaxDeposit(CInt(.Item("Id")), True)

                            ' make sure it's a deduction payment
                            If oPa.TaxDed = TaxDeductionKind.Ded Then

                                ' finance check amounts
                                ' we need to finance the check amounts
                                ' and the dd amounts independently as they
                                ' belong in seperate accountts

                                ' export net
                                oAmount = oPa.PaymentAmount - oPa.DDAmount
                                ' Same split as the tax section: the check line carries
                                ' PaymentAmount less DDAmount, and the deposit line carries
                                ' DDAmount. Each line adds one to the deduction count.
                                If oAmount <> 0 Then
                                    ' write check number
                                    strFile = CStr(oPa.CheckNumber)
                                    If oPa.CheckNumber < 0 Then strFile = "None"
                                    sw.Write(strFile + vbTab)

                                    ' write check date
                                    sw.Write(Format(oPa.DateOfPayment, "MM/dd/yyyy") + vbTab)

                                    ' write payee
                                    sw.Write(Reports.DpoRecord.GetPayeeOrTitle(oPa.IdCoDpo) + vbTab)

                                    ' write amount
                                    strFile = Format(oAmount, "0.00")
                                    If oAmount < 0 Then strFile = "Void"
                                    sw.WriteLine(strFile)

                                    ' increment count
                                    eou.PmtDedCount += 1

                                End If

                                ' export dd amount
                                If oPa.DDAmount > 0 Then

                                    ' check number is set to none
                                    ' we still want to include check date and payee
                                    ' write check number
                                    sw.Write("Direct Deposit" + vbTab)

                                    ' write check date
                                    sw.Write(Format(oPa.DateOfPayment, "MM/dd/yyyy") + vbTab)

                                    ' write payee
                                    sw.Write(Reports.DpoRecord.GetPayeeOrTitle(oPa.IdCoDpo) + vbTab)

                                    ' write amount
                                    strFile = Format(oPa.DDAmount, "0.00")
                                    If oAmount < 0 Then strFile = "Void"
                                    sw.WriteLine(strFile)

                                    ' increment count
                                    eou.PmtDedCount += 1

                                End If
                            End If
                        End With
                    Next drx

                End If

                ' export pa data
                If Settings.ReadSetting("Include Form 1099", "0") Then

                    ' is pa active
                    eou.IsPaActive = True

                    ' setup sql string
                    strSQL = "SELECT Id FROM aPa" & _
                          " WHERE PayDate BETWEEN ? AND ?" & _
                          " AND Status = " & 1

                    ' get checks
                    oCmd.CommandText = strSQL
                    ' The Form 1099 section reads aPa rows and names the recipient instead of the
                    ' employee. Otherwise it writes the same check and direct-deposit lines as
                    ' payroll, counted in PaCount.
                    SetDateRange(oCmd, DateStart, DateEnd)
                    DA = New OleDb.OleDbDataAdapter
                    DA.SelectCommand = oCmd
                    DT = New DataTable
                    DA.Fill(DT)

                    ' run rc data
                    ' export payroll data
                    For Each drx In DT.Rows
                        With drx

                            ' create object
                            oPy = New Reports.PayRecord(CInt(.Item("Id")), False)

                            ' export net
                            oAmount = oPy.NetPay - oPy.DDAmount
                            If oAmount <> 0 Then

                                ' write check number
                                strFile = CStr(oPy.CheckNumber)
                                ' The same None rule for negative check numbers applies to
                                ' recipient checks.
                                If oPy.CheckNumber < 0 Then strFile = "None"
                                sw.Write(strFile + vbTab)

                                ' write check date
                                sw.Write(Format(oPy.PayDate, "MM/dd/yyyy") + vbTab)

                                ' write recipient name
                                sw.Write(Reports.Recipient.GetName(oPy.IdRc, FormatName.LastFirst) + vbTab)

                                ' write amount
                                strFile = Format(oAmount, "0.00")
                                If oAmount < 0 Then strFile = "Void"
                                sw.WriteLine(strFile)

                                ' increment count
                                eou.PaCount += 1

                            End If

                            ' export dd amount
                            For Each oPaDDac In oPy.DDAL
                                ' check number is set to none
                                ' we still want to include check date and recipient name

                                ' export dd amount
                                oAmount = oPaDDac.Amount
                                ' write check number
                                sw.Write("Direct Deposit" + vbTab)

                                ' write check date
                                sw.Write(Format(oPy.PayDate, "MM/dd/yyyy") + vbTab)

                                ' write recipient name
                                sw.Write(Reports.Recipient.GetName(oPy.IdRc, FormatName.LastFirst) + vbTab)

                                ' write amount
                                strFile = Format(oAmount, "0.00")
                                ' As in payroll, every direct-deposit entry is written, including
                                ' zero amounts, and each one adds one to PaCount.
                                If oAmount < 0 Then strFile = "Void"
                                sw.WriteLine(strFile)

                                ' increment count
                                eou.PaCount += 1

                            Next oPaDDac

                        End With
                    Next drx

                End If

                ' close rc sw
                sw.Close()

            End If

#End Region

#Region " GL Data "

            ' if checked then export gl data
            If Settings.ReadSetting("Include GL Data", "1") Then

                ' setup file writer
                strFile = Settings.ReadSetting("GL File", "")
                ' Each GL row has a title, an account and two amount columns. Every row fills
                ' exactly one of the two columns and leaves the other empty.
                sw = New IO.StreamWriter(strFile)

                ' export payroll data
                If Settings.ReadSetting("Include Payroll", "1") Then

                    ' is pay active
                    eou.IsPyActive = True

                    ' setup sql
                    strSQL = "SELECT COUNT(Id) AS Total FROM aPy" & _
                          " WHERE PayDate BETWEEN ? AND ?" & _
                          " AND Status = " & 1

                    ' check if there are any docs returned
                    oCmd.CommandText = strSQL
                    SetDateRange(oCmd, DateStart, DateEnd)
                    ' A count query runs first, so totals are built only when the range holds at
                    ' least one paid payroll record. Otherwise the whole payroll GL block is
                    ' skipped. When check data was not written, the count rises once for the whole
                    ' block, not once per line.
                    If CInt(oCmd.ExecuteScalar) > 0 Then

                        ' get addups
                        eaInc = Reports.AddupCalculator.BuildPayrollAddup(DateStart, DateEnd, False, False)

                        ' run incomes
                        For di = 1 To eaInc.IncData.GetUpperBound(0)
                            ' write data only if included
                            If eaInc.IncData(di).HasIncData And _
                             eaInc.IncData(di).Amount <> 0 Then

                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Income, ExFamily.EarnInc, di)
                                ' An account that is Nothing or empty is recorded as missing, but
                                ' the line is still written with an empty account field. The file
                                ' stays complete, and the log lists what needs mapping.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Income, ExFamily.EarnInc, di)
                                End If

                                ' write data
                                sw.Write(clsCoInc.GetTitle(di) + vbTab)
                                ' Joining a Nothing string with + gives just the tab, so a missing
                                ' account leaves the field blank instead of failing.
                                sw.Write(strSQL + vbTab)
                                ' Income amounts go in the first amount column. The trailing tab
                                ' and empty WriteLine leave the second column blank.
                                sw.Write(Format(eaInc.IncData(di).Amount, "0.00") + vbTab)

                                ' terminate line
                                sw.WriteLine("")

                            End If
                        Next di

                        ' deductions
                        For di = 1 To eaInc.DedData.GetUpperBound(0)
                            ' write data only if included
                            If eaInc.DedData(di).HasDedData And _
                             eaInc.DedData(di).Amount <> 0 AndAlso _
                             eaInc.DedData(di).Payer = DedPayer.Employer Then

                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Income, ExFamily.EarnGrs, di)
                                ' Only employer-paid deductions are written here, in the first
                                ' column under EarnGrs. The later deduction loop writes them again
                                ' in the second column, so an employer deduction of 50 gives two
                                ' 50.00 lines under two accounts.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Income, ExFamily.EarnGrs, di)
                                End If

                                ' write data
                                sw.Write(Deduction.GetTitle(di) + vbTab)
                                sw.Write(strSQL + vbTab)
                                sw.Write(Format(eaInc.DedData(di).Amount, "0.00") + vbTab)

                                ' terminate line
                                sw.WriteLine("")
                            End If
                        Next di

                        ' get net pay account #
                        strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Income, ExFamily.EarnNet, 1)
                        ' Net pay is looked up with a fixed index of 1, so all payroll net pay
                        ' maps to one account.
                        If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                            Settings.RecordMissingAccount(ExCategory.Income, ExFamily.EarnNet, 1)
                        End If

                        ' export net
                        sw.Write("Net Pay" + vbTab)
                        ' The net line leaves the first amount column empty; the extra tab moves
                        ' TotalNet into the second column.
                        sw.Write(strSQL + vbTab)
                        sw.Write(vbTab)
                        sw.WriteLine(Format(eaInc.TotalNet, "0.00"))

                        ' run deductions
                        For di = 1 To eaInc.DedData.GetUpperBound(0)
                            ' write data only if included
                            If eaInc.DedData(di).HasDedData And _
                             eaInc.DedData(di).Amount <> 0 Then
                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Income, ExFamily.EarnDed, di)
                                ' Every deduction with a nonzero amount is written here in the
                                ' second column under EarnDed, whoever pays it.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Income, ExFamily.EarnDed, di)
                                End If

                                ' write data
                                sw.Write(Deduction.GetTitle(di) + vbTab)
                                sw.Write(strSQL + vbTab)
                                sw.Write(vbTab)
                                sw.WriteLine(Format(eaInc.DedData(di).Amount, "0.00"))
                            End If
                        Next di

                        ' run nonmonetary
                        For di = 1 To eaInc.IncData.GetUpperBound(0)
                            ' write data only if included
                            If eaInc.IncData(di).HasIncData And _
                             eaInc.IncData(di).Amount <> 0 AndAlso _
                             eaInc.IncData(di).IsNonMonetary Then
                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Income, ExFamily.EarnNmi, di)
                                ' The income loop already wrote nonmonetary incomes in the first
                                ' column. This loop adds a second-column line for each under
                                ' EarnNmi, so a 100 nonmonetary item shows 100.00 in both columns
                                ' on two lines.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Income, ExFamily.EarnNmi, di)
                                End If

                                ' write data
                                sw.Write(clsCoInc.GetTitle(di) + vbTab)
                                sw.Write(strSQL + vbTab)
                                sw.Write(vbTab)
                                sw.WriteLine(Format(eaInc.IncData(di).Amount, "0.00"))
                            End If
                        Next di

                        ' increment count
                        If Not OutputData Then eou.PyCount += 1

                    End If

                End If

                ' export tax payment
                If Settings.ReadSetting("Include Tax Deposits", "0") Then

                    ' is pmt tax active
                    eou.IsPmtTaxActive = True

                    ' prepare total and fill in the object
                    eaDed = Reports.AddupCalculator.BuildPaymentAddup(DateStart, DateEnd)

                    ' data
                    For di = 1 To eaDed.CoDpoData.GetUpperBound(0)
                        ' write data only if included
                        If eaDed.CoDpoData(di).HasDpoData And _
                         eaDed.CoDpoData(di).PaymentAmount <> 0 AndAlso _
                         eaDed.CoDpoData(di).TaxDed = TaxDeductionKind.Tax Then

                            ' expenses (only has int)

                            ' run incomes
                            For ix = 1 To eaDed.CoDpoData(di).LineData.GetUpperBound(0)
                                ' write data only if included
                                If eaDed.CoDpoData(di).LineData(ix).Amount <> 0 Then
                                    ' load row number
                                    strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Tax, ExFamily.ExpenseInt, ix)
                                    ' Line items are looked up by the line index ix, not by the
                                    ' deposit di, so one line type maps to one ExpenseInt account
                                    ' across all tax deposits.
                                    If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                        Settings.RecordMissingAccount(ExCategory.Tax, ExFamily.ExpenseInt, ix)
                                    End If

                                    ' write data
                                    sw.Write(Reports.DpoLineRecord.GetLineTitle(ix) + vbTab)
                                    sw.Write(strSQL + vbTab)
                                    ' Line amounts go in the first column, like the payroll income
                                    ' lines.
                                    sw.Write(Format(eaDed.CoDpoData(di).LineData(ix).Amount, "0.00") + vbTab)

                                    ' terminate line
                                    sw.WriteLine("")
                                End If
                            Next ix

                            ' get net pay account #
                            strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Tax, ExFamily.ExpenseNet, di)
                            ' The deposit total is looked up by di, so each deposit entry can have
                            ' its own ExpenseNet account.
                            If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                Settings.RecordMissingAccount(ExCategory.Tax, ExFamily.ExpenseNet, di)
                            End If

                            ' export net
                            sw.Write("Deposit Amount" + vbTab)
                            sw.Write(strSQL + vbTab)
                            sw.Write(vbTab)
                            ' PaymentAmount goes in the second column. Without check data,
                            ' PmtTaxCount rises once for each deposit entry written, not once per
                            ' line.
                            sw.WriteLine(Format(eaDed.CoDpoData(di).PaymentAmount, "0.00"))

                            ' run refunds
                            For ix = 1 To eaDed.CoDpoData(di).LineData.GetUpperBound(0)
                                ' write data only if included
                                If eaDed.CoDpoData(di).LineData(ix).Amount <> 0 AndAlso _
                                 eaDed.CoDpoData(di).LineData(ix).IsRefund Then
                                    ' load row number
                                    strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Tax, ExFamily.ExpenseRef, ix)
                                    ' Refund items already appeared in the first column with the
                                    ' other line items. This adds a second-column line for each
                                    ' under ExpenseRef.
                                    If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                        Settings.RecordMissingAccount(ExCategory.Tax, ExFamily.ExpenseRef, ix)
                                    End If

                                    ' write data
                                    sw.Write(Reports.DpoLineRecord.GetLineTitle(ix) + vbTab)
                                    sw.Write(strSQL + vbTab)
                                    sw.Write(vbTab)
                                    sw.WriteLine(Format(eaDed.CoDpoData(di).LineData(ix).Amount, "0.00"))
                                End If
                            Next ix

                            ' increment count
                            If Not OutputData Then eou.PmtTaxCount += 1

                        End If
                    Next di

                End If

                ' export deduction payment
                If Settings.ReadSetting("Include Deduction Payments", "0") Then

                    ' is pmt ded active
                    eou.IsPmtDedActive = True

                    ' prepare total and fill in the object
                    eaDed = Reports.AddupCalculator.BuildPaymentAddup(DateStart, DateEnd)

                    ' data
                    For di = 1 To eaDed.CoDpoData.GetUpperBound(0)
                        ' write data only if included
                        If eaDed.CoDpoData(di).HasDpoData And _
                         eaDed.CoDpoData(di).PaymentAmount <> 0 AndAlso _
                         eaDed.CoDpoData(di).TaxDed = TaxDeductionKind.Ded Then

                            ' expenses (only has int)
                            ' run incomes
                            For ix = 1 To eaDed.CoDpoData(di).LineData.GetUpperBound(0)
                                ' write data only if included
                                If eaDed.CoDpoData(di).LineData(ix).Amount <> 0 Then
                                    ' load row number
                                    strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Expense, ExFamily.ExpenseInt, ix)
                                    ' The deduction block repeats the tax layout but looks up
                                    ' accounts under the Expense category. BuildPaymentAddup runs
                                    ' again for it, so each block works from its own totals.
                                    If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                        Settings.RecordMissingAccount(ExCategory.Expense, ExFamily.ExpenseInt, ix)
                                    End If

                                    ' write data
                                    sw.Write(Reports.DpoLineRecord.GetLineTitle(ix) + vbTab)
                                    sw.Write(strSQL + vbTab)
                                    sw.Write(Format(eaDed.CoDpoData(di).LineData(ix).Amount, "0.00") + vbTab)

                                    ' terminate line
                                    sw.WriteLine("")
                                End If
                            Next ix

                            ' get net pay account #
                            strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Expense, ExFamily.ExpenseNet, di)
                            If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                Settings.RecordMissingAccount(ExCategory.Expense, ExFamily.ExpenseNet, di)
                            End If

                            ' export net
                            sw.Write("Payment Amount" + vbTab)
                            ' "Payment Amount" labels the total line here, where the tax block
                            ' uses "Deposit Amount".
                            sw.Write(strSQL + vbTab)
                            sw.Write(vbTab)
                            sw.WriteLine(Format(eaDed.CoDpoData(di).PaymentAmount, "0.00"))

                            ' run refunds
                            For ix = 1 To eaDed.CoDpoData(di).LineData.GetUpperBound(0)
                                ' write data only if included
                                If eaDed.CoDpoData(di).LineData(ix).Amount <> 0 AndAlso _
                                 eaDed.CoDpoData(di).LineData(ix).IsRefund Then

                                    ' load row number
                                    strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Expense, ExFamily.ExpenseRef, ix)
                                    ' Refunds on deduction payments get the same second-column
                                    ' line, under ExpenseRef in the Expense category.
                                    If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                        Settings.RecordMissingAccount(ExCategory.Expense, ExFamily.ExpenseRef, ix)
                                    End If

                                    ' write data
                                    sw.Write(Reports.DpoLineRecord.GetLineTitle(ix) + vbTab)
                                    sw.Write(strSQL + vbTab)
                                    sw.Write(vbTab)
                                    sw.WriteLine(Format(eaDed.CoDpoData(di).LineData(ix).Amount, "0.00"))

                                End If
                            Next ix

                            ' increment count
                            If Not OutputData Then eou.PmtDedCount += 1

                        End If
                    Next di

                End If

                ' export pa data
                If Settings.ReadSetting("Include Form 1099", "0") Then

                    ' is pa active
                    eou.IsPaActive = True

                    ' setup sql string
                    strSQL = "SELECT COUNT(Id) AS Total FROM aPa" & _
                          " WHERE PayDate BETWEEN ? AND ?" & _
                          " AND Status = " & 1

                    ' check if there are any docs returned
                    oCmd.CommandText = strSQL
                    SetDateRange(oCmd, DateStart, DateEnd)
                    ' As with payroll, Form 1099 totals are built only when the count query finds
                    ' a paid aPa record in the range. Without check data, PaCount rises once for
                    ' the block.
                    If CInt(oCmd.ExecuteScalar) > 0 Then

                        ' get addups
                        eaCmp = Reports.AddupCalculator.BuildPayTotals(DateStart, DateEnd, False)

                        ' compensation data
                        For di = 1 To eaCmp.CmpData.GetUpperBound(0)
                            ' write data only if included
                            If eaCmp.CmpData(di).HasCmpData And _
                             eaCmp.CmpData(di).Amount <> 0 Then

                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Compensation, ExFamily.CmpInvoiced, di)
                                ' Compensation amounts go in the first column under CmpInvoiced,
                                ' looked up by di.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Compensation, ExFamily.CmpInvoiced, di)
                                End If

                                ' write data
                                sw.Write(ComparisonRecord.GetTitle(di) + vbTab)
                                sw.Write(strSQL + vbTab)
                                sw.Write(Format(eaCmp.CmpData(di).Amount, "0.00") + vbTab)

                                ' terminate line
                                sw.WriteLine("")

                            End If
                        Next di

                        ' get net pay account #
                        strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Compensation, ExFamily.EarnNet, 1)
                        ' Uses the fixed index 1 under Compensation, which is separate from the
                        ' payroll net account under Income.
                        If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                            Settings.RecordMissingAccount(ExCategory.Compensation, ExFamily.EarnNet, 1)
                        End If

                        ' export net
                        sw.Write("Net Pay" + vbTab)
                        sw.Write(strSQL + vbTab)
                        sw.Write(vbTab)
                        sw.WriteLine(Format(eaCmp.TotalNet, "0.00"))

                        ' run tax data
                        For di = 1 To eaCmp.TaxData.GetUpperBound(0)
                            ' write data only if included
                            If eaCmp.TaxData(di).HasTaxData And _
                             eaCmp.TaxData(di).Amount <> 0 Then

                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Compensation, ExFamily.CmpWithholdings, di)
                                ' Withholdings from TaxData go in the second column under
                                ' CmpWithholdings, titled by clsCoTax.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Compensation, ExFamily.CmpWithholdings, di)
                                End If

                                ' write data
                                sw.Write(clsCoTax.GetTitle(di) + vbTab)
                                sw.Write(strSQL + vbTab)
                                sw.Write(vbTab)
                                sw.WriteLine(Format(eaCmp.TaxData(di).Amount, "0.00"))
                            End If
                        Next di

                        ' run nonmonetary
                        For di = 1 To eaCmp.CmpData.GetUpperBound(0)
                            ' write data only if included
                            If eaCmp.CmpData(di).HasCmpData And _
                             eaCmp.CmpData(di).Amount <> 0 AndAlso _
                             eaCmp.CmpData(di).IsNonMonetary Then

                                ' load row number
                                strSQL = Settings.LoadAccountName(Settings.Identifier, ExCategory.Compensation, ExFamily.EarnNmi, di)
                                ' Nonmonetary compensation gets a second-column line under
                                ' EarnNmi, matching its first-column line above.
                                If IsNothing(strSQL) OrElse strSQL.Length = 0 Then
                                    Settings.RecordMissingAccount(ExCategory.Compensation, ExFamily.EarnNmi, di)
                                End If

                                ' write data
                                sw.Write(ComparisonRecord.GetTitle(di) + vbTab)
                                sw.Write(strSQL + vbTab)
                                sw.Write(vbTab)
                                sw.WriteLine(Format(eaCmp.CmpData(di).Amount, "0.00"))
                            End If
                        Next di

                        ' increment count
                        If Not OutputData Then eou.PaCount += 1

                    End If
                End If

                ' close gl sw
                sw.Close()

            End If

#End Region

            ' check flag
            If eou.PyCount = 0 And _
             eou.PmtTaxCount = 0 And _
             eou.PmtDedCount = 0 And _
             eou.PaCount = 0 Then
                ' When all four counters are zero the result is Other, not Fail, so an empty date
                ' range does not end as a failure.
                eou.Result = ExResult.Other
                eou.Reason = "There was nothing found to export."
            Else
                ' Reason is cleared on success so that text from an earlier run does not stay in
                ' the log.
                eou.Result = ExResult.Success
                eou.Reason = ""
            End If

            If Settings.MissingAccountAL.Count > 0 Then
                ' A missing account replaces either Success or Other with Interupt. The reason
                ' ends with a colon, leading into the items passed on through MissingAL.
                eou.Result = ExResult.Interupt
                eou.Reason = "However, the account number for the following items was missing:"
            End If

        Catch ex As IO.IOException
            ' An IO error while writing and any other exception both end the run as Fail with the
            ' exception's message. The counts reached before the error stay in eou.
            eou.Result = ExResult.Fail
            eou.Reason = ex.Message
        Catch ex As Exception
            eou.Result = ExResult.Fail
            ' This also covers failures from the queries, the record constructors and the account
            ' lookups, not only the files.
            eou.Reason = ex.Message
        Finally
            ' release the file writer, whether or not the run finished
            If sw IsNot Nothing Then
                ' Closing a StreamWriter that is already closed does nothing, so closing the
                ' writers here again is harmless. This close matters when an exception skipped the
                ' earlier one.
                Try
                    sw.Close()
                Catch ex As Exception
                    ' A failure here replaces whatever result the run had reached, even Success.
                    eou.Result = ExResult.Fail
                    eou.Reason = ex.Message
                End Try
            End If

            ' copy missing account array into log object
            eou.MissingAL = Settings.MissingAccountAL
        End Try

    End Sub

    ''' <summary>
    ''' Builds the export log report from eou and exports it, so it reflects the last
    ''' WriteExportFile call.
    ''' </summary>
    Public Shared Sub ShowReport()

        ' show export log report
        With New Reports.ExportLogReport(eou)
            .Export()
        End With

    End Sub

    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so the order of the two Add calls must
    ''' match the two question marks: DateStart first, DateEnd second. Clearing first keeps the
    ''' previous query's parameters from piling up, since each query here has exactly two
    ''' placeholders.
    ''' </summary>
    Private Shared Sub SetDateRange(ByVal oCmd As OleDb.OleDbCommand, _
                   ByVal DateStart As Date, ByVal DateEnd As Date)

        ' pass the date range as parameters
        oCmd.Parameters.Clear()
        ' Both values are typed as Date, so the provider receives date values rather than
        ' formatted text.
        oCmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = DateStart
        oCmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = DateEnd

    End Sub

#End Region

End Class
End Namespace
