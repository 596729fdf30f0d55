' Exports payroll checks, tax deposits, deduction payments and 1099 payments dated within a range
' to a text file of quoted, comma-separated journal rows. Each row holds an account, a date, a
' debit or a credit amount, a description and a check detail, with optional name, SSAN and number
' columns after them. ExportCheckRegister reads its options from the export profile and sizes one
' next-check-number counter per checking-account Id, then runs up to four sections in a fixed
' order. Each section loads the matching Ids into a DataTable, loads each item, decides whether to
' skip, export or reverse it, writes its rows and queues it; the queued items are marked exported
' only after every section has finished. The outcome and the per-section counts go into the shared
' log ept, which ShowReport turns into a report, so ShowReport is meant to follow an export call.
Imports System.IO
Imports RenbeTix.Support

Namespace RenbeTix
    ''' <summary>
    ''' Has only shared members and keeps no per-instance state. Both methods work through the
    ''' single shared log, so each export replaces what an earlier one left for ShowReport to read.
    ''' </summary>
    Public Class clsEx_Custom
        ''' <summary>
        ''' Holds the log of the most recent export. Each ExportCheckRegister call replaces it, and
        ''' ShowReport reads it.
        ''' </summary>
        Private Shared ept As Reports.ExportLogReport.ExLogType

        ''' <summary>
        ''' Writes the export for items whose date lies between DateStart and DateEnd and returns
        ''' nothing. The outcome is left in ept.Result and ept.Reason as Empty, Complete,
        ''' CompleteButMissing or Failed, and exceptions raised while exporting are caught and
        ''' become Failed instead of reaching the caller. ExConfig supplies every option through
        ''' ReadSetting and every account name through LoadAccountName. It stores the next check
        ''' numbers through WriteSetting and collects missing account keys in MissingAccountAL.
        ''' </summary>
        Friend Shared Sub ExportCheckRegister(ByVal ExConfig As Reports.ExportProfile, ByVal DateStart As Date, _
            ByVal DateEnd As Date)
            ' Starts as Nothing so that Finally can tell whether the file was ever opened before
            ' it tries to close it.
            Dim Srw As StreamWriter = Nothing
            ' One command object serves the account-Id query and all four section queries in turn.
            ' Its CommandText is replaced before each one, and its connection is set once below.
            Dim Cmd As OleDb.OleDbCommand
            ' A new adapter is created for each section around the shared command.
            Dim Da As OleDb.OleDbDataAdapter
            ' Used only for the account-Id query. Every section reads its Ids through a DataTable
            ' instead.
            Dim Dr As OleDb.OleDbDataReader
            Dim I, CkActCount As Integer
            ' Flags for the optional columns and for zero net-pay rows, plus the Reversing and
            ' Include All Items switches. All of them are read from settings before any section
            ' runs.
            Dim IncName, IncNumber, IncSSAN, IncNet, Reversing, _
                IncludeAllItems As Boolean
            ' Holds the amount chosen for each deduction, either Ded.Amount or the YTD rate, and
            ' is reused by both deduction loops of a check.
            Dim Amount As Decimal
            ' Passed to FormattedAs for every name column of employees and recipients.
            Dim FmtName As cEnum.FormatName
            ' Receives each checking-account Id while the counter array is being sized.
            Dim CkAct As Integer
            ' Indexed directly by checking-account Id. It starts with slot 0 only and grows below
            ' to the highest account Id, current or not. With Ids 1 and 3 it ends with four slots,
            ' 0 to 3.
            Dim CheckNumbers() As Integer = {0}
            ' Sign multiplier for the item being written: 1 for a current item and -1 for a
            ' reversed one. It is set before any row of the item is written and applies to every
            ' amount column of that item, debit or credit.
            Dim D As Integer
            Dim Empr As Reports.Employee
            Dim Pmt As Reports.TaxDeposit
            Dim Ppd As Reports.DpoRecord
            Dim Ckr As Reports.PayCheck
            Dim Cpa As Reports.PayRecord
            ' Items whose rows were written are collected here and marked only after all four
            ' sections end. If anything fails before that point, no item of this run is marked,
            ' even though its rows may already be in the file.
            Dim ExportedCkr As New List(Of Reports.PayCheck)
            ' Shared by the tax-deposit and deduction-payment sections, since both load the same
            ' TaxDeposit type and are marked the same way.
            Dim ExportedPmt As New List(Of Reports.TaxDeposit)
            Dim ExportedCpa As New List(Of Reports.PayRecord)
            Dim Dpr As Reports.PaymentLine
            Dim Ded As Reports.Deduction2
            Dim Inc As Reports.PayrollIncome
            Dim Cmp As Reports.PayrollItem
            Dim Trm As Reports.TaxLine2
            Dim I1099 As Reports.Recipient
            ' Replaced by a new table in each section, so each loop sees only the Ids of its own
            ' query.
            Dim Dt As DataTable
            ' Holds the Check Number Option text. It is compared against "Existing" and "To Be
            ' Printed" for every exported item of every section.
            Dim ExportAmount As String
            Dim ExportFile As String
            ' A format string for Strings.Format. It is picked once from the Date Format setting
            ' and used for every date column in the file.
            Dim DateFormat As String
            ' The text of the check detail column. It is set once per item before that item's rows
            ' are written and repeated on each of them.
            Dim ExportDetail As String
            ' The account name looked up for the row being written. When it is Nothing or empty,
            ' concatenation turns it into an empty quoted field.
            Dim ExportAccount As String
            Dim Dr1 As DataRow
            ' Sde, Ide, Ipe and Ode each take the status of the current item in one section only,
            ' for the Select that decides whether it counts as exported or reversed.
            Dim Sde As cEnum.Status
            Dim Ide As cEnum.Status
            Dim Ipe As cEnum.Status
            Dim Ode As cEnum.Status

            ' Restored in Finally whatever the outcome.
            Cursor.Current = Cursors.WaitCursor
            ' The company connection is used without being opened here, so it has to be open
            ' already. ExecuteReader on a closed OleDb connection throws, and the export then ends
            ' as Failed.
            Cmd = New OleDb.OleDbCommand
            Cmd.Connection = Reports.AppState.Company.Connection
            ' A fresh log for every call, with all flags and counters reset, so the totals
            ' describe this run only.
            ept = New Reports.ExportLogReport.ExLogType
            ' The profile title and the requested range are copied into the log so the report can
            ' name the export.
            ept.ExportName = "Export to: " & ExConfig.Title
            ept.DateStart = DateStart
            ept.DateEnd = DateEnd
            ' Left at 0 in this method whatever Checking Account setting is in force.
            ept.IdCkAct = 0
            ' Each Is...Active flag turns True only inside the block whose include setting is on.
            ept.IsPyActive = False
            ' Each section has three counters. Count holds items exported as current, Reversed
            ' holds items exported with negated amounts, and Skipped holds current items passed
            ' over because they were already marked.
            ept.PyCount = 0
            ept.PyReversed = 0
            ept.PySkipped = 0
            ept.IsPmtTaxActive = False
            ept.PmtTaxCount = 0
            ept.PmtTaxReversed = 0
            ept.PmtTaxSkipped = 0
            ept.IsPmtDedActive = False
            ept.PmtDedCount = 0
            ept.PmtDedReversed = 0
            ept.PmtDedSkipped = 0
            ept.IsPaActive = False
            ept.PaCount = 0
            ept.PaReversed = 0
            ept.PaSkipped = 0
            ' Cleared at the start so that the missing list, and with it CompleteButMissing,
            ' reflect this run only.
            ExConfig.MissingAccountAL.Clear()
            ' From here on any exception is caught below and turned into a Failed result with its
            ' message. The Finally block still closes the file, records the missing accounts,
            ' clears the progress bar and saves the counters.
            Try
                ExportFile = ExConfig.ReadSetting("Export File", "")
                ' True appends to an existing file; False replaces its contents. The file
                ' is opened before any other setting is read, so a later failure leaves it holding
                ' only the rows written before that point.
                If CBool(ExConfig.ReadSetting("Append Data", "0")) Then
                    ' A StreamWriter opened with True appends to the end of the file and creates
                    ' it if it does not exist, so rows from earlier runs stay ahead of these.
                    Srw = New StreamWriter(ExportFile, True)
                Else
                    ' Overwrites any existing file at the path, so rows from an earlier run are
                    ' lost as soon as the file is opened, even if this run later fails.
                    Srw = New StreamWriter(ExportFile)
                End If
                ' 0 means every checking account. Any other value limits all four queries below to
                ' items whose IdCkAct equals it.
                CkActCount = ExConfig.ReadSetting("Checking Account", "1")
                ' Holds the check-number option: "Existing", "To Be Printed", or any other text,
                ' which makes the export assign new numbers below.
                ExportAmount = ExConfig.ReadSetting("Check Number Option", "Existing")
                ' Every account Id is read, not only the filtered one, because with the filter at
                ' 0 a single run may number items on several accounts.
                Cmd.CommandText = "SELECT Id FROM aCkAct"
                Dr = Cmd.ExecuteReader
                Do While Dr.Read
                    CkAct = Dr.Item("Id")
                    ' ReDim Preserve only ever enlarges the array and keeps what it held, so Ids
                    ' may arrive in any order and the largest one sets the size.
                    If CkAct > CheckNumbers.GetUpperBound(0) Then ReDim _
                        Preserve CheckNumbers(CkAct)
                Loop
                ' Closed before the same command and connection run the fills below. An OleDb
                ' connection cannot serve another command while a reader on it is still open.
                Dr.Close()
                ' Every slot gets its next number from its own "Next Check Number: n" setting,
                ' default 0. That includes slot 0 and any Id in the gaps that is not current.
                For I = 0 To CheckNumbers.GetUpperBound(0)
                    ' Each stored value is converted to Integer on assignment. Text that is not a
                    ' number throws, and the run ends as Failed with the file already opened. With
                    ' Ids 1 and 3 the settings read are those for 0, 1, 2 and 3, and slots without
                    ' a setting start at 0.
                    CheckNumbers(I) = ExConfig.ReadSetting("Next Check Number: " & CStr _
                        (I), "0")
                Next I
                ' These settings are stored as text and converted to Boolean on assignment: "1"
                ' gives True and "0" gives False. Text that is neither a number nor True/False
                ' throws, and the export ends as Failed after the output file has already been
                ' opened.
                IncName = ExConfig.ReadSetting("Include Name", "1")
                ' Name is included unless switched off, while SSAN, number and zero net-pay rows
                ' are off unless switched on.
                IncSSAN = ExConfig.ReadSetting("Include SSAN", "0")
                IncNumber = ExConfig.ReadSetting("Include Number", "0")
                IncNet = ExConfig.ReadSetting("Include Net", "0")
                ' Any stored value other than the two named formats falls back to MM/dd/yyyy.
                Select Case CInt(ExConfig.ReadSetting("Date Format", cEnum.ExDateFormat. _
                    MMddyyyy))
                    ' The stored value is an enum number. It is converted with CInt before it is
                    ' matched against the cases.
                    Case cEnum.ExDateFormat.MMddyy
                        DateFormat = "MM/dd/yy"
                    Case cEnum.ExDateFormat.MM_dd_yyyy
                        DateFormat = "MM-dd-yyyy"
                    Case Else
                        DateFormat = "MM/dd/yyyy"
                End Select
                ' The stored value is cast straight to FormatName and passed to every FormattedAs
                ' call, with no check that it names a member.
                FmtName = CType(ExConfig.ReadSetting("Name Format", cEnum.FormatName. _
                    LastCommaFirstMI), cEnum.FormatName)
                ' Off by default, which limits every section to current items.
                Reversing = ExConfig.ReadSetting("Reversing", "0")
                ' Off by default. When on, each section clears the exported mark of current items
                ' in memory before its skip test, so they are written again.
                IncludeAllItems = ExConfig.ReadSetting("Include All Items", "0")
                ' Payroll is included unless switched off, while the other three sections are off
                ' unless switched on.
                If CBool(ExConfig.ReadSetting("Include Payroll", "1")) Then
                    ept.IsPyActive = True
                    ' With the filter at 0 the query takes every employee's checks. Otherwise it
                    ' adds a condition on the check's own IdCkAct.
                    If CkActCount = 0 Then
                        ' BETWEEN includes both end dates. The ORDER BY fixes the row order and,
                        ' when numbers are assigned, which check gets which number.
                        Cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy" & _
                            " ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN #" & _
                            cGen.SqlDate(DateStart) & "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "ORDER BY aPy.PayDate, aEm.ListPosition"
                    Else
                        ' The filter Id is an Integer turned into text, so it enters the SQL as a
                        ' plain number with no quoting.
                        Cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy" & _
                            " ON aEm.Id = aPy.IdEm WHERE PayDate BETWEEN #" & _
                            cGen.SqlDate(DateStart) & "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "AND aPy.IdCkAct = " & CStr(CkActCount) & _
                            " ORDER BY aPy.PayDate, aEm.ListPosition"
                    End If
                    ' All Ids are loaded into a DataTable first, so no reader stays open while
                    ' each check is loaded, renumbered and marked.
                    Da = New OleDb.OleDbDataAdapter
                    ' The adapter runs the command whose text was set just above.
                    Da.SelectCommand = Cmd
                    Dt = New DataTable
                    ' Fill copies every matching Id into the table in the query's row order, and
                    ' the loop below follows that order.
                    Da.Fill(Dt)
                    ' The maximum of the progress bar is the number of Ids found, which includes
                    ' items that will be skipped.
                    Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", _
                        Dt.Rows.Count)
                    ' Reset so that the progress of each section starts again at 1.
                    I = 0
                    For Each Dr1 In Dt.Rows
                        I = I + 1
                        Reports.AppState.MainForm.ProgressUpdate(I, "")
                        ' Each check is loaded in full from its Id. Its own stored status and
                        ' switches decide what happens to it next.
                        Ckr = New Reports.PayCheck(Dr1("Id"), False)
                        ' Include All Items clears the exported mark, in memory, for current
                        ' checks only. Already exported current checks go out again, while
                        ' reversed checks that were already exported stay skipped.
                        If IncludeAllItems AndAlso Ckr.Status = cEnum.Status. _
                            Current AndAlso cGen.BitCheck(Ckr.Switches, cEnum. _
                            PySwitches.NotActivated) Then Ckr.Switches = cGen.BitReset _
                            (Ckr.Switches, cEnum.PySwitches.NotActivated)
                        ' The mark tested here is set on exported items once the whole file is written.
                        ' Marked items produce no rows.
                        If Not cGen.BitCheck(Ckr.Switches, cEnum.PySwitches. _
                            NotActivated) Then
                            ' Non-current checks are exported only when Reversing is on. They then
                            ' get D = -1, which negates each amount in its usual column rather
                            ' than moving it to the other one. An earning of 500.00 is written as
                            ' -500.00 in the debit column.
                            If Ckr.Status = cEnum.Status.Current Or Reversing Then
                                Sde = Ckr.Status
                                Select Case Sde
                                    Case cEnum.Status.Current
                                        ' A current check adds to PyCount and keeps its amounts as
                                        ' stored.
                                        ept.PyCount = ept.PyCount + 1
                                        D = 1
                                    Case Else
                                        ' Any other status counts as reversed. This branch is
                                        ' reached only when Reversing is on, because the If above
                                        ' lets non-current checks through only then.
                                        ept.PyReversed = ept.PyReversed + 1
                                        D = -1
                                End Select
                                ' Loaded for every exported check, even when none of the name,
                                ' SSAN and number columns is enabled.
                                Empr = New Reports.Employee(Ckr.IdEm, False)
                                ' Sets the check detail used on every row of this item. With
                                ' "Existing", a negative stored number is written as 0. Any option
                                ' other than the two named ones gives the item the next number of
                                ' its own account, passes it to UpdateCheckNumber and advances the
                                ' counter. With a next number of 1001, three checks on that
                                ' account get 1001, 1002 and 1003, leaving 1004. Reversed checks
                                ' take a new number the same way. Ckr.IdCkAct has to fall within
                                ' the array, which reaches the highest account Id.
                                Select Case ExportAmount
                                    ' Keeps the check's stored number and writes 0 for a negative
                                    ' one. Nothing on the check changes.
                                    Case "Existing"
                                        If Ckr.CheckNumber < 0 Then _
                                            ExportDetail = "0" Else ExportDetail _
                                            = CStr(Ckr.CheckNumber)
                                    ' Writes the literal text PRINT in place of a number, and the
                                    ' check keeps whatever number it has.
                                    Case "To Be Printed"
                                        ExportDetail = "PRINT"
                                    Case Else
                                        ExportDetail = CStr(CheckNumbers(Ckr. _
                                            IdCkAct))
                                        ' The number is written into the row detail first and then
                                        ' stored on the check, so the file and the check agree.
                                        Ckr.CheckNumber = CheckNumbers(Ckr.IdCkAct)
                                        ' Called after CheckNumber is set, so the number it stores
                                        ' is the newly assigned one. The counter is saved only in
                                        ' Finally, which happens after this call.
                                        Ckr.UpdateCheckNumber()
                                        ' Advanced only after it has been used, so the slot always
                                        ' holds the next unused number for that account.
                                        CheckNumbers(Ckr.IdCkAct) += 1
                                End Select
                                ' Every row has the columns account, date, debit, credit,
                                ' description and check detail, then name, SSAN and number when
                                ' enabled. Each nonzero earning is a debit here, non-monetary ones
                                ' included.
                                For Each Inc In Ckr.IncAL
                                    ' A zero earning writes no row, either here or in the
                                    ' non-monetary credit loop further down.
                                    If Inc.Amount <> 0 Then
                                        ' The account is keyed by the earning's IdCoInc within the
                                        ' Entities category and the EarningCodes family.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory.Entities, _
                                            cEnum.ExFamily.EarningCodes, Inc. _
                                            IdCoInc)
                                        ' A missing account does not stop the row. It is still
                                        ' written with an empty account, and the key is recorded
                                        ' so the result becomes CompleteButMissing.
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then ExConfig.RecordMissingAccount _
                                            (cEnum.ExCategory.Entities, cEnum. _
                                            ExFamily.EarningCodes, Inc.IdCoInc)
                                        ' The account comes first and is quoted as it was looked
                                        ' up.
                                        Srw.Write("""" & ExportAccount & """" & ",")
                                        ' The pay date, in the format chosen from the Date Format
                                        ' setting.
                                        Srw.Write("""" & Strings.Format(Ckr. _
                                            PayDate, DateFormat) & """" & ",")
                                        ' "0.00" gives two decimals and no grouping: 1234.5
                                        ' becomes 1234.50, and with D = -1 it becomes -1234.50.
                                        Srw.Write("""" & Strings.Format(Inc. _
                                            Amount * D, "0.00") & """" & ",")
                                        ' An empty quoted credit field, since earnings are debits.
                                        Srw.Write("""""" & ",")
                                        ' Titles pass through CsvText before they are quoted,
                                        ' while account names are written as they come.
                                        Srw.Write("""" & cGen.CsvText(Inc.Title) & """" & ",")
                                        ' The check detail closes the six fixed columns with no
                                        ' trailing comma. Each optional column below brings its
                                        ' own leading comma, so every row has six fields plus one
                                        ' for each enabled flag.
                                        Srw.Write("""" & ExportDetail & """")
                                        ' Name, SSAN and number follow in this fixed order, each
                                        ' only when its flag is on. The same order holds in every
                                        ' loop of every section.
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(Empr.Name.FormattedAs(FmtName)) & _
                                            """")
                                        If IncSSAN Then Srw.Write("," & """" _
                                            & Empr.SSAN & """")
                                        If IncNumber Then Srw.Write("," & """" _
                                            & Empr.EmNumber & """")
                                        ' Ends the row with the writer's line terminator.
                                        Srw.WriteLine()
                                    End If
                                Next Inc
                                ' Only employer-paid deductions are debited here. Every deduction,
                                ' employer-paid or not, is credited in the withholding loop
                                ' further down.
                                For Each Ded In Ckr.DeductionItems
                                    ' Deductions paid by anyone other than the employer produce no
                                    ' debit here.
                                    If Ded.Payer = cEnum.DedPayer.Employer Then
                                        ' YTD-calculated deductions take their amount from
                                        ' GetDedRate for the pay date instead of Ded.Amount. A
                                        ' zero amount writes no row.
                                        If Ded.Calculation = cEnum.DedCalc.YTD _
                                            Then Amount = Reports.PayCheck.GetDedRate(Ded, Ckr. _
                                            PayDate) Else Amount = Ded.Amount
                                        ' A zero amount, whether stored or returned by GetDedRate,
                                        ' writes no debit.
                                        If Amount <> 0 Then
                                            ' Keyed by the deduction's IdCoDed in the
                                            ' DeductionCodes family. The credit loop below uses
                                            ' the Withholding family for the same Id, so the two
                                            ' can map to different accounts.
                                            ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                                Identifier, cEnum.ExCategory. _
                                                Entities, cEnum.ExFamily. _
                                                DeductionCodes, Ded.IdCoDed)
                                            If IsNothing(ExportAccount) OrElse _
                                                ExportAccount.Length = 0 Then _
                                                ExConfig.RecordMissingAccount(cEnum.ExCategory. _
                                                Entities, cEnum.ExFamily. _
                                                DeductionCodes, Ded.IdCoDed)
                                            Srw.Write("""" & ExportAccount & """" & _
                                                ",")
                                            Srw.Write("""" & Strings.Format(Ckr. _
                                                PayDate, DateFormat) & """" & ",")
                                            ' Debit column, signed by D.
                                            Srw.Write("""" & Strings.Format(Amount _
                                                * D, "0.00") & """" & ",")
                                            Srw.Write("""""" & ",")
                                            Srw.Write("""" & cGen.CsvText(Ded.Title) & """" & _
                                                ",")
                                            Srw.Write("""" & ExportDetail & """")
                                            If IncName Then Srw.Write("," & _
                                                """" & cGen.CsvText(Empr.Name.FormattedAs( _
                                                FmtName)) & """")
                                            If IncSSAN Then Srw.Write("," & """" _
                                                & Empr.SSAN & """")
                                            If IncNumber Then Srw.Write("," & _
                                                """" & Empr.EmNumber & """")
                                            Srw.WriteLine()
                                        End If
                                    End If
                                Next Ded
                                ' The net pay credit always uses Net Pay account 1. A zero net pay
                                ' is written only when Include Net is on.
                                If Not Ckr.NetPay = 0 Or IncNet Then
                                    ' Uses the fixed key 1 in the Net family, so the net pay of
                                    ' every check goes to one account.
                                    ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                        Identifier, cEnum.ExCategory.Entities, _
                                        cEnum.ExFamily.Net, 1)
                                    If IsNothing(ExportAccount) OrElse _
                                        ExportAccount.Length = 0 Then ExConfig. _
                                        RecordMissingAccount(cEnum.ExCategory.Entities, cEnum. _
                                        ExFamily.Net, 1)
                                    Srw.Write("""" & ExportAccount & """" & ",")
                                    Srw.Write("""" & Strings.Format(Ckr.PayDate, _
                                        DateFormat) & """" & ",")
                                    ' Net pay goes in the credit column, leaving the debit column
                                    ' empty.
                                    Srw.Write("""""" & ",")
                                    ' Net pay times D, so a reversed check with a net pay of
                                    ' 850.00 is credited as -850.00.
                                    Srw.Write("""" & Strings.Format(Ckr.NetPay * _
                                        D, "0.00") & """" & ",")
                                    ' Fixed description text for the net pay row, in place of an
                                    ' item title.
                                    Srw.Write("""Net Pay""" & ",")
                                    Srw.Write("""" & ExportDetail & """")
                                    If IncName Then Srw.Write("," & """" & cGen.CsvText(Empr. _
                                        Name.FormattedAs(FmtName)) & """")
                                    If IncSSAN Then Srw.Write("," & """" & Empr. _
                                        SSAN & """")
                                    If IncNumber Then Srw.Write("," & """" & Empr. _
                                        EmNumber & """")
                                    Srw.WriteLine()
                                End If
                                ' Every deduction with a nonzero amount is credited here. An
                                ' employer-paid deduction therefore appears twice: debited to its
                                ' deduction account above and credited here to its withholding
                                ' account.
                                For Each Ded In Ckr.DeductionItems
                                    ' The amount is chosen the same way as in the debit loop, from
                                    ' GetDedRate for YTD deductions and from Ded.Amount otherwise.
                                    If Ded.Calculation = cEnum.DedCalc.YTD Then _
                                        Amount = Reports.PayCheck.GetDedRate(Ded, Ckr.PayDate) Else _
                                        Amount = Ded.Amount
                                    ' Zero amounts are skipped, as in the debit loop.
                                    If Amount <> 0 Then
                                        ' Keyed by IdCoDed in the Withholding family.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory.Entities, _
                                            cEnum.ExFamily.Withholding, Ded.IdCoDed)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then ExConfig. _
                                            RecordMissingAccount(cEnum.ExCategory.Entities, cEnum. _
                                            ExFamily.Withholding, Ded.IdCoDed)
                                        Srw.Write("""" & ExportAccount & """" & _
                                            ",")
                                        Srw.Write("""" & Strings.Format(Ckr.PayDate, _
                                            DateFormat) & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & Strings.Format(Amount * _
                                            D, "0.00") & """" & ",")
                                        Srw.Write("""" & cGen.CsvText(Ded.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & cGen.CsvText(Empr. _
                                            Name.FormattedAs(FmtName)) & """")
                                        If IncSSAN Then Srw.Write("," & """" & Empr. _
                                            SSAN & """")
                                        If IncNumber Then Srw.Write("," & """" & Empr. _
                                            EmNumber & """")
                                        Srw.WriteLine()
                                    End If
                                Next Ded
                                ' Non-monetary earnings were already debited in the first earnings
                                ' loop. This matching credit offsets that debit.
                                For Each Inc In Ckr.IncAL
                                    ' Not applies to the comparison before And is applied, so the
                                    ' test reads as a nonzero amount on a non-monetary earning.
                                    If Not Inc.Amount = 0 And Inc.NonMonetary Then
                                        ' Keyed by IdCoInc in the NonMonetary family, which is
                                        ' separate from the EarningCodes account debited above.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory.Entities, _
                                            cEnum.ExFamily.NonMonetary, Inc.IdCoInc)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then ExConfig. _
                                            RecordMissingAccount(cEnum.ExCategory.Entities, cEnum. _
                                            ExFamily.NonMonetary, Inc.IdCoInc)
                                        Srw.Write("""" & ExportAccount & """" & ",")
                                        Srw.Write("""" & Strings.Format(Ckr.PayDate, _
                                            DateFormat) & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & Strings.Format(Inc.Amount _
                                            * D, "0.00") & """" & ",")
                                        Srw.Write("""" & cGen.CsvText(Inc.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & cGen.CsvText(Empr. _
                                            Name.FormattedAs(FmtName)) & """")
                                        If IncSSAN Then Srw.Write("," & """" & Empr. _
                                            SSAN & """")
                                        If IncNumber Then Srw.Write("," & """" & Empr. _
                                            EmNumber & """")
                                        Srw.WriteLine()
                                    End If
                                Next Inc
                                ' The check is marked exported once the whole file is written.
                                ' Later runs skip it unless Include All Items is on.
                                ExportedCkr.Add(Ckr)
                            End If
                        ElseIf Ckr.Status = cEnum.Status.Current Then
                            ' Only current checks that were already marked count as skipped.
                            ' Marked non-current checks, and non-current checks left out because
                            ' Reversing is off, are not counted anywhere.
                            ept.PySkipped = ept.PySkipped + 1
                        End If
                    Next Dr1
                Else
                    ' Already False from the reset at the start.
                    ept.IsPyActive = False
                End If
                ' Runs whether or not the section ran, so the bar is cleared before the next
                ' section starts.
                Reports.AppState.MainForm.ProgressEnd()
                ' Tax deposits come from aPmt rows joined to their aCoDpo record and are limited
                ' to the tax side by TaxDed. There is no Else, so IsPmtTaxActive stays False from
                ' the reset when the setting is off.
                If CBool(ExConfig.ReadSetting("Include Tax Deposits", "0")) Then
                    ept.IsPmtTaxActive = True
                    If CkActCount = 0 Then
                        ' This query has no ORDER BY, so assigned check numbers follow whatever
                        ' row order the provider returns.
                        Cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo" & _
                            " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                            " WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(DateStart) & _
                            "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "AND aCoDpo.TaxDed = " & CStr(cEnum.DpoTaxDed.Tax)
                    Else
                        ' The filter applies to the payment's own IdCkAct.
                        Cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo" & _
                            " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                            " WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(DateStart) & _
                            "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "AND aPmt.IdCkAct = " & CStr(CkActCount) & " " & _
                            "AND aCoDpo.TaxDed = " & CStr(cEnum.DpoTaxDed.Tax)
                    End If
                    Da = New OleDb.OleDbDataAdapter
                    Da.SelectCommand = Cmd
                    Dt = New DataTable
                    Da.Fill(Dt)
                    Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", _
                        Dt.Rows.Count)
                    I = 0
                    For Each Dr1 In Dt.Rows
                        I = I + 1
                        Reports.AppState.MainForm.ProgressUpdate(I, "")
                        ' The same TaxDeposit type loads both tax and deduction payments by Id.
                        Pmt = New Reports.TaxDeposit(Dr1("Id"), True)
                        If IncludeAllItems AndAlso Pmt.Status = cEnum.Status.Current _
                            AndAlso cGen.BitCheck(Pmt.Switches, cEnum.PySwitches. _
                            NotActivated) Then Pmt.Switches = cGen.BitReset(Pmt. _
                            Switches, cEnum.PySwitches.NotActivated)
                        If Not cGen.BitCheck(Pmt.Switches, cEnum.PySwitches. _
                            NotActivated) Then
                            ' The same rules as for payroll apply: current items are always
                            ' written, and others only when Reversing is on.
                            If Pmt.Status = cEnum.Status.Current Or Reversing Then
                                Ide = Pmt.Status
                                Select Case Ide
                                    Case cEnum.Status.Current
                                        ept.PmtTaxCount = ept.PmtTaxCount + 1
                                        D = 1
                                    Case Else
                                        ept.PmtTaxReversed = ept.PmtTaxReversed + 1
                                        D = -1
                                End Select
                                ' Loaded for its Payee, which fills the name column in place of an
                                ' employee name.
                                Ppd = New Reports.DpoRecord(Pmt.IdCoDpo)
                                Select Case ExportAmount
                                    Case "Existing"
                                        If Pmt.CheckNumber < 0 Then _
                                            ExportDetail = "0" Else ExportDetail _
                                            = CStr(Pmt.CheckNumber)
                                    Case "To Be Printed"
                                        ExportDetail = "PRINT"
                                    Case Else
                                        ExportDetail = CStr(CheckNumbers(Pmt. _
                                            IdCkAct))
                                        Pmt.CheckNumber = CheckNumbers(Pmt.IdCkAct)
                                        Pmt.UpdateCheckNumber()
                                        CheckNumbers(Pmt.IdCkAct) += 1
                                End Select
                                ' Each nonzero deposit line is debited to its TaxDeduction
                                ' account, keyed by the line Id. The whole payment is then
                                ' credited once below.
                                For Each Dpr In Pmt.LineAL
                                    If Dpr.Amount <> 0 Then
                                        ' The account is keyed by IdCoDpoLine in the DepositTaxDed
                                        ' category and the TaxDeduction family.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory. _
                                            DepositTaxDed, _
                                            cEnum.ExFamily.TaxDeduction, Dpr. _
                                            IdCoDpoLine)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then _
                                            ExConfig.RecordMissingAccount(cEnum.ExCategory. _
                                            DepositTaxDed, cEnum.ExFamily. _
                                            TaxDeduction, Dpr.IdCoDpoLine)
                                        Srw.Write("""" & ExportAccount & """" & _
                                            ",")
                                        Srw.Write("""" & Strings.Format(Pmt. _
                                            DateOfPayment, DateFormat) & """" & ",")
                                        ' Each line amount is a debit signed by D, so a reversed
                                        ' deposit line of 200.00 is written as -200.00.
                                        Srw.Write("""" & Strings.Format(Dpr. _
                                            Amount * D, "0.00") & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & cGen.CsvText(Dpr.Title) & """" & _
                                            ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        ' The payee stands in for the name column of payroll rows.
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(Ppd.Payee) & """")
                                        ' Payment rows have no SSAN or number, so empty quoted
                                        ' fields keep the same column count as payroll rows.
                                        If IncSSAN Then Srw.Write("," & """""")
                                        If IncNumber Then Srw.Write("," & """""")
                                        Srw.WriteLine()
                                    End If
                                Next Dpr
                                ' The Deposit Amount credit is written even when the payment
                                ' amount is zero. Its account is keyed by IdCoDpo, not by line.
                                ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                    Identifier, cEnum.ExCategory.DepositTaxDed, _
                                    cEnum.ExFamily.TaxLiabilityGrouped, Pmt. _
                                    IdCoDpo)
                                ' A missing grouped account is recorded under the payment's
                                ' IdCoDpo, not under a line Id.
                                If IsNothing(ExportAccount) OrElse _
                                    ExportAccount.Length = 0 Then ExConfig.RecordMissingAccount( _
                                    cEnum.ExCategory.DepositTaxDed, cEnum. _
                                    ExFamily.TaxLiabilityGrouped, Pmt.IdCoDpo)
                                Srw.Write("""" & ExportAccount & """" & ",")
                                Srw.Write("""" & Strings.Format(Pmt.DateOfPayment, _
                                    DateFormat) & """" & ",")
                                Srw.Write("""""" & ",")
                                ' The credit is the payment total and not a sum of the lines
                                ' written above.
                                Srw.Write("""" & Strings.Format(Pmt.PaymentAmount _
                                    * D, "0.00") & """" & ",")
                                ' Fixed description for the total row.
                                Srw.Write("""Deposit Amount""" & ",")
                                Srw.Write("""" & ExportDetail & """")
                                If IncName Then Srw.Write("," & """" & cGen.CsvText(Ppd.Payee) & """")
                                If IncSSAN Then Srw.Write("," & """""")
                                If IncNumber Then Srw.Write("," & """""")
                                Srw.WriteLine()
                                For Each Dpr In Pmt.LineAL
                                    ' Refund lines were already debited in the first line loop.
                                    ' This adds a matching credit to their RefundedTax account.
                                    If Not Dpr.Amount = 0 And Dpr.IsRefund Then
                                        ' Keyed by the line Id in the RefundedTax family.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory. _
                                            DepositTaxDed, _
                                            cEnum.ExFamily.RefundedTax, Dpr. _
                                            IdCoDpoLine)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then _
                                            ExConfig.RecordMissingAccount(cEnum.ExCategory. _
                                            DepositTaxDed, cEnum.ExFamily. _
                                            RefundedTax, Dpr.IdCoDpoLine)
                                        Srw.Write("""" & ExportAccount & """" & _
                                            ",")
                                        Srw.Write("""" & Strings.Format(Pmt. _
                                            DateOfPayment, DateFormat) & """" & ",")
                                        Srw.Write("""""" & ",")
                                        ' Credit column, signed by D like every other amount.
                                        Srw.Write("""" & Strings.Format(Dpr. _
                                            Amount * D, "0.00") & """" & ",")
                                        Srw.Write("""" & cGen.CsvText(Dpr.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(Ppd.Payee) & """")
                                        If IncSSAN Then Srw.Write("," & """""")
                                        If IncNumber Then Srw.Write("," & """""")
                                        Srw.WriteLine()
                                    End If
                                Next Dpr
                                ' Queued so that the payment is marked only once the whole file is
                                ' complete.
                                ExportedPmt.Add(Pmt)
                            End If
                        ElseIf Pmt.Status = cEnum.Status.Current Then
                            ' Counted as skipped only when the payment is current and already
                            ' marked.
                            ept.PmtTaxSkipped = ept.PmtTaxSkipped + 1
                        End If
                    Next Dr1
                End If
                ' Cleared even when tax deposits were off, as after payroll.
                Reports.AppState.MainForm.ProgressEnd()
                ' Uses the same rows and layout as tax deposits, filtered to the deduction side of
                ' aCoDpo. Accounts come from the DeductionPayments category, and the section has
                ' its own counters.
                If CBool(ExConfig.ReadSetting("Include Deduction Payments", "0")) Then
                    ' There is no Else for this section either, so IsPmtDedActive stays False from
                    ' the reset when the setting is off.
                    ept.IsPmtDedActive = True
                    If CkActCount = 0 Then
                        ' The same query as for tax deposits, except that TaxDed is compared with
                        ' the deduction value.
                        Cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo" & _
                            " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                            " WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(DateStart) & _
                            "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "AND aCoDpo.TaxDed = " & CStr(cEnum.DpoTaxDed.Ded)
                    Else
                        Cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo" & _
                            " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                            " WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(DateStart) & _
                            "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "AND aPmt.IdCkAct = " & CStr(CkActCount) & " " & _
                            "AND aCoDpo.TaxDed = " & CStr(cEnum.DpoTaxDed.Ded)
                    End If
                    Da = New OleDb.OleDbDataAdapter
                    Da.SelectCommand = Cmd
                    Dt = New DataTable
                    Da.Fill(Dt)
                    Reports.AppState.MainForm.ProgressStart("Exporting Deduction Payment " & _
                        "Data:", Dt.Rows.Count)
                    I = 0
                    For Each Dr1 In Dt.Rows
                        I = I + 1
                        Reports.AppState.MainForm.ProgressUpdate(I, "")
                        ' Loaded through TaxDeposit exactly as in the tax section.
                        Pmt = New Reports.TaxDeposit(Dr1("Id"), True)
                        If IncludeAllItems AndAlso Pmt.Status = cEnum.Status.Current _
                            AndAlso cGen.BitCheck(Pmt.Switches, cEnum.PySwitches. _
                            NotActivated) Then Pmt.Switches = cGen.BitReset(Pmt. _
                            Switches, cEnum.PySwitches.NotActivated)
                        If Not cGen.BitCheck(Pmt.Switches, cEnum.PySwitches. _
                            NotActivated) Then
                            ' Current payments are always written, and others only when Reversing
                            ' is on.
                            If Pmt.Status = cEnum.Status.Current Or Reversing Then
                                Ode = Pmt.Status
                                Select Case Ode
                                    Case cEnum.Status.Current
                                        ept.PmtDedCount = ept.PmtDedCount + 1
                                        D = 1
                                    Case Else
                                        ept.PmtDedReversed = ept.PmtDedReversed + 1
                                        D = -1
                                End Select
                                ' Loaded for its Payee, the only field this section takes from it.
                                Ppd = New Reports.DpoRecord(Pmt.IdCoDpo)
                                Select Case ExportAmount
                                    Case "Existing"
                                        If Pmt.CheckNumber < 0 Then _
                                            ExportDetail = "0" Else ExportDetail _
                                            = CStr(Pmt.CheckNumber)
                                    Case "To Be Printed"
                                        ExportDetail = "PRINT"
                                    Case Else
                                        ExportDetail = CStr(CheckNumbers(Pmt. _
                                            IdCkAct))
                                        Pmt.CheckNumber = CheckNumbers(Pmt.IdCkAct)
                                        Pmt.UpdateCheckNumber()
                                        CheckNumbers(Pmt.IdCkAct) += 1
                                End Select
                                For Each Dpr In Pmt.LineAL
                                    If Dpr.Amount <> 0 Then
                                        ' The DeductionPayments category replaces DepositTaxDed in
                                        ' all three account lookups of this section, with the same
                                        ' families and keys.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory. _
                                            DeductionPayments, cEnum.ExFamily. _
                                            TaxDeduction, Dpr.IdCoDpoLine)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then _
                                            ExConfig.RecordMissingAccount(cEnum.ExCategory. _
                                            DeductionPayments, cEnum.ExFamily. _
                                            TaxDeduction, Dpr.IdCoDpoLine)
                                        Srw.Write("""" & ExportAccount & """" & _
                                            ",")
                                        Srw.Write("""" & Strings.Format(Pmt. _
                                            DateOfPayment, DateFormat) & """" & ",")
                                        Srw.Write("""" & Strings.Format(Dpr. _
                                            Amount * D, "0.00") & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & cGen.CsvText(Dpr.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(Ppd.Payee) & """")
                                        If IncSSAN Then Srw.Write("," & """""")
                                        If IncNumber Then Srw.Write("," & """""")
                                        Srw.WriteLine()
                                    End If
                                Next Dpr
                                ' The total is keyed by IdCoDpo in the TaxLiabilityGrouped family,
                                ' as in the tax section.
                                ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                    Identifier, cEnum.ExCategory.DeductionPayments, _
                                    cEnum.ExFamily.TaxLiabilityGrouped, Pmt. _
                                    IdCoDpo)
                                If IsNothing(ExportAccount) OrElse _
                                    ExportAccount.Length = 0 Then ExConfig.RecordMissingAccount( _
                                    cEnum.ExCategory.DeductionPayments, cEnum. _
                                    ExFamily.TaxLiabilityGrouped, Pmt.IdCoDpo)
                                Srw.Write("""" & ExportAccount & """" & ",")
                                Srw.Write("""" & Strings.Format(Pmt.DateOfPayment, _
                                    DateFormat) & """" & ",")
                                Srw.Write("""""" & ",")
                                ' The payment total is credited once, signed by D.
                                Srw.Write("""" & Strings.Format(Pmt.PaymentAmount _
                                    * D, "0.00") & """" & ",")
                                Srw.Write("""Deposit Amount""" & ",")
                                Srw.Write("""" & ExportDetail & """")
                                If IncName Then Srw.Write("," & """" & cGen.CsvText(Ppd.Payee) & """")
                                If IncSSAN Then Srw.Write("," & """""")
                                If IncNumber Then Srw.Write("," & """""")
                                Srw.WriteLine()
                                For Each Dpr In Pmt.LineAL
                                    If Not Dpr.Amount = 0 And Dpr.IsRefund Then
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory. _
                                            DeductionPayments, cEnum.ExFamily. _
                                            RefundedTax, Dpr.IdCoDpoLine)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then _
                                            ExConfig.RecordMissingAccount(cEnum.ExCategory. _
                                            DeductionPayments, cEnum.ExFamily. _
                                            RefundedTax, Dpr.IdCoDpoLine)
                                        Srw.Write("""" & ExportAccount & """" & _
                                            ",")
                                        Srw.Write("""" & Strings.Format(Pmt. _
                                            DateOfPayment, DateFormat) & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & Strings.Format(Dpr. _
                                            Amount * D, "0.00") & """" & ",")
                                        Srw.Write("""" & cGen.CsvText(Dpr.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(Ppd.Payee) & """")
                                        If IncSSAN Then Srw.Write("," & """""")
                                        If IncNumber Then Srw.Write("," & """""")
                                        Srw.WriteLine()
                                    End If
                                Next Dpr
                                ' Goes into the same list as tax deposits, since both are marked
                                ' the same way.
                                ExportedPmt.Add(Pmt)
                            End If
                        ElseIf Pmt.Status = cEnum.Status.Current Then
                            ' Counted as skipped only when the payment is current and already
                            ' marked.
                            ept.PmtDedSkipped = ept.PmtDedSkipped + 1
                        End If
                    Next Dr1
                End If
                Reports.AppState.MainForm.ProgressEnd()
                ' Form 1099 payments come from aPa rows joined to their aRc recipient. Here an
                ' Else does reset IsPaActive, as in payroll.
                If CBool(ExConfig.ReadSetting("Include Form 1099", "0")) Then
                    ept.IsPaActive = True
                    If CkActCount = 0 Then
                        ' Ordered by pay date and then by recipient list position, which also sets
                        ' the order in which any new check numbers are given out.
                        Cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa" & _
                            " ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN #" & _
                            cGen.SqlDate(DateStart) & "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "ORDER BY aPa.PayDate, aRc.ListPosition"
                    Else
                        Cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa" & _
                            " ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN #" & _
                            cGen.SqlDate(DateStart) & "# AND #" & cGen.SqlDate(DateEnd) & "# " & _
                            "AND aPa.IdCkAct = " & CStr(CkActCount) & _
                            " ORDER BY aPa.PayDate, aRc.ListPosition"
                    End If
                    Da = New OleDb.OleDbDataAdapter
                    Da.SelectCommand = Cmd
                    Dt = New DataTable
                    Da.Fill(Dt)
                    Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", _
                        Dt.Rows.Count)
                    I = 0
                    For Each Dr1 In Dt.Rows
                        I = I + 1
                        Reports.AppState.MainForm.ProgressUpdate(I, "")
                        ' Each payment is loaded in full by Id, and its status and switches go
                        ' through the same tests as the other sections.
                        Cpa = New Reports.PayRecord(Dr1("Id"), False)
                        If IncludeAllItems AndAlso Cpa.Status = cEnum.Status.Current _
                            AndAlso cGen.BitCheck(Cpa.Switches, cEnum.PySwitches. _
                            NotActivated) Then Cpa.Switches = cGen.BitReset(Cpa. _
                            Switches, cEnum.PySwitches.NotActivated)
                        If Not cGen.BitCheck(Cpa.Switches, cEnum.PySwitches. _
                            NotActivated) Then
                            If Cpa.Status = cEnum.Status.Current Or Reversing Then
                                Ipe = Cpa.Status
                                Select Case Ipe
                                    Case cEnum.Status.Current
                                        ept.PaCount = ept.PaCount + 1
                                        D = 1
                                    Case Else
                                        ept.PaReversed = ept.PaReversed + 1
                                        D = -1
                                End Select
                                ' Supplies the name, SSAN and Account values for the optional
                                ' columns.
                                I1099 = New Reports.Recipient(Cpa.IdRc)
                                Select Case ExportAmount
                                    Case "Existing"
                                        If Cpa.CheckNumber < 0 Then _
                                            ExportDetail = "0" Else ExportDetail _
                                            = CStr(Cpa.CheckNumber)
                                    Case "To Be Printed"
                                        ExportDetail = "PRINT"
                                    Case Else
                                        ExportDetail = CStr(CheckNumbers(Cpa. _
                                            IdCkAct))
                                        Cpa.CheckNumber = CheckNumbers(Cpa.IdCkAct)
                                        Cpa.UpdateCheckNumber()
                                        CheckNumbers(Cpa.IdCkAct) += 1
                                End Select
                                ' Each nonzero component is a debit. Non-monetary ones are offset
                                ' by a credit after the taxes.
                                For Each Cmp In Cpa.Components
                                    ' Zero components write no row.
                                    If Cmp.Amount <> 0 Then
                                        ' Keyed by IdCoCmp in the Form1099s category and the
                                        ' Compensation family.
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory. _
                                            Form1099s, cEnum.ExFamily. _
                                            Compensation, Cmp.IdCoCmp)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then _
                                            ExConfig.RecordMissingAccount(cEnum.ExCategory. _
                                            Form1099s, cEnum.ExFamily. _
                                            Compensation, Cmp.IdCoCmp)
                                        Srw.Write("""" & ExportAccount & """" & _
                                            ",")
                                        Srw.Write("""" & Strings.Format(Cpa. _
                                            PayDate, DateFormat) & """" & ",")
                                        Srw.Write("""" & Strings.Format(Cmp. _
                                            Amount * D, "0.00") & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & cGen.CsvText(Cmp.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(I1099.Name.FormattedAs(FmtName)) & """")
                                        If IncSSAN Then Srw.Write("," & """" & _
                                            I1099.SSAN & """")
                                        ' For recipients the number column carries Account.
                                        If IncNumber Then Srw.Write("," & """" & _
                                            I1099.Account & """")
                                        Srw.WriteLine()
                                    End If
                                Next Cmp
                                ' The Net Pay credit uses Form1099s Net Pay account 1 and is
                                ' written even when it is zero.
                                ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                    Identifier, cEnum.ExCategory.Form1099s, _
                                    cEnum.ExFamily.Net, 1)
                                ' A missing account is recorded under key 1 of the Net family in
                                ' the Form1099s category.
                                If IsNothing(ExportAccount) OrElse _
                                    ExportAccount.Length = 0 Then ExConfig.RecordMissingAccount( _
                                    cEnum.ExCategory.Form1099s, cEnum.ExFamily. _
                                    Net, 1)
                                Srw.Write("""" & ExportAccount & """" & ",")
                                Srw.Write("""" & Strings.Format(Cpa.PayDate, _
                                    DateFormat) & """" & ",")
                                Srw.Write("""""" & ",")
                                ' Net pay credit, signed by D.
                                Srw.Write("""" & Strings.Format(Cpa.NetPay * D, _
                                    "0.00") & """" & ",")
                                Srw.Write("""Net Pay""" & ",")
                                Srw.Write("""" & ExportDetail & """")
                                If IncName Then Srw.Write("," & """" & cGen.CsvText(I1099.Name. _
                                    FormattedAs(FmtName)) & """")
                                If IncSSAN Then Srw.Write("," & """" & I1099.SSAN & _
                                    """")
                                If IncNumber Then Srw.Write("," & """" & I1099. _
                                    Account & """")
                                Srw.WriteLine()
                                ' Every tax line is credited, zero amounts included, since this
                                ' loop has no amount check.
                                For Each Trm In Cpa.Taxes
                                    ' Keyed by IdCoTax in the TaxTermination family.
                                    ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                        Identifier, cEnum.ExCategory.Form1099s, _
                                        cEnum.ExFamily.TaxTermination, Trm.IdCoTax)
                                    If IsNothing(ExportAccount) OrElse _
                                        ExportAccount.Length = 0 Then ExConfig.RecordMissingAccount( _
                                        cEnum.ExCategory.Form1099s, cEnum.ExFamily. _
                                        TaxTermination, Trm.IdCoTax)
                                    Srw.Write("""" & ExportAccount & """" & ",")
                                    Srw.Write("""" & Strings.Format(Cpa.PayDate, _
                                        DateFormat) & """" & ",")
                                    Srw.Write("""""" & ",")
                                    ' Credit column. A tax line of 0 still writes 0.00.
                                    Srw.Write("""" & Strings.Format(Trm.Amount * D, _
                                        "0.00") & """" & ",")
                                    Srw.Write("""" & cGen.CsvText(Trm.Title) & """" & ",")
                                    Srw.Write("""" & ExportDetail & """")
                                    If IncName Then Srw.Write("," & """" & cGen.CsvText(I1099. _
                                        Name.FormattedAs(FmtName)) & """")
                                    If IncSSAN Then Srw.Write("," & """" & I1099. _
                                        SSAN & """")
                                    If IncNumber Then Srw.Write("," & """" & I1099. _
                                        Account & """")
                                    Srw.WriteLine()
                                Next Trm
                                ' The second pass over the components credits only the
                                ' non-monetary ones, after the taxes.
                                For Each Cmp In Cpa.Components
                                    ' Not applies to the comparison before And, so only nonzero
                                    ' non-monetary components pass.
                                    If Not Cmp.Amount = 0 And Cmp.NonMonetary Then
                                        ExportAccount = ExConfig.LoadAccountName(ExConfig. _
                                            Identifier, cEnum.ExCategory.Form1099s, _
                                            cEnum.ExFamily.NonMonetary, Cmp.IdCoCmp)
                                        If IsNothing(ExportAccount) OrElse _
                                            ExportAccount.Length = 0 Then ExConfig. _
                                            RecordMissingAccount(cEnum.ExCategory.Form1099s, cEnum. _
                                            ExFamily.NonMonetary, Cmp.IdCoCmp)
                                        Srw.Write("""" & ExportAccount & """" & ",")
                                        Srw.Write("""" & Strings.Format(Cpa.PayDate, _
                                            DateFormat) & """" & ",")
                                        Srw.Write("""""" & ",")
                                        Srw.Write("""" & Strings.Format(Cmp.Amount * _
                                            D, "0.00") & """" & ",")
                                        Srw.Write("""" & cGen.CsvText(Cmp.Title) & """" & ",")
                                        Srw.Write("""" & ExportDetail & """")
                                        If IncName Then Srw.Write("," & """" & _
                                            cGen.CsvText(I1099.Name.FormattedAs(FmtName)) & """")
                                        If IncSSAN Then Srw.Write("," & """" & _
                                            I1099.SSAN & """")
                                        If IncNumber Then Srw.Write("," & """" & _
                                            I1099.Account & """")
                                        Srw.WriteLine()
                                    End If
                                Next Cmp
                                ' Queued so that the payment is marked only once every section has
                                ' finished.
                                ExportedCpa.Add(Cpa)
                            End If
                        ElseIf Cpa.Status = cEnum.Status.Current Then
                            ' Counted as skipped only when the payment is current and already
                            ' marked.
                            ept.PaSkipped = ept.PaSkipped + 1
                        End If
                    Next Dr1
                Else
                    ept.IsPaActive = False
                End If
                Reports.AppState.MainForm.ProgressEnd()
                ' Reached only when every section finished without an exception. A failed run
                ' therefore marks nothing, and its items stay unmarked for the next run, while any
                ' numbers already stored on them through UpdateCheckNumber stay stored.
                For Each Ckr In ExportedCkr
                    ' Sets NotActivated on each exported check, including checks whose mark
                    ' Include All Items had cleared in memory.
                    Ckr.SetSwitch(cEnum.PySwitches.NotActivated, True)
                Next Ckr
                For Each Pmt In ExportedPmt
                    Pmt.SetSwitch(cEnum.PySwitches.NotActivated, True)
                Next Pmt
                For Each Cpa In ExportedCpa
                    Cpa.SetSwitch(cEnum.PySwitches.NotActivated, True)
                Next Cpa
                ' Skipped items are not counted here. A range in which everything was already
                ' exported therefore ends as Empty.
                If ept.PyCount = 0 And _
                    ept.PyReversed = 0 And _
                    ept.PmtTaxCount = 0 And _
                    ept.PmtTaxReversed = 0 And _
                    ept.PmtDedCount = 0 And _
                    ept.PmtDedReversed = 0 And _
                    ept.PaReversed = 0 And _
                    ept.PaCount = 0 Then
                    ept.Result = cEnum.ExResult.Empty
                    ept.Reason = "There was nothing found to export."
                Else
                    ' At least one item was exported as current or as reversed.
                    ept.Result = cEnum.ExResult.Complete
                    ept.Reason = ""
                End If
                ' Overrides both Empty and Complete. It can only be reached after at least one
                ' item was counted, because accounts are looked up only while rows are written.
                If ExConfig.MissingAccountAL.Count > 0 Then
                    ept.Result = cEnum.ExResult.CompleteButMissing
                    ept.Reason = "However, the account number for the following" & _
                        " items was missing:"
                End If
            Catch Er1 As IOException
                ' File errors, such as a path that cannot be opened for writing, keep their own
                ' message as the reason.
                ept.Result = cEnum.ExResult.Failed
                ept.Reason = Er1.Message
            Catch Er As Exception
                ' Any other error ends the same way. That includes a setting that cannot be
                ' converted and an item whose account Id lies beyond the counter array.
                ept.Result = cEnum.ExResult.Failed
                ept.Reason = Er.Message
            Finally
                ' Closing flushes the buffered rows, including those written before a failure. Srw
                ' is Nothing only when the failure came before the file was opened.
                If Not Srw Is Nothing Then Srw.Close()
                ' Set in every outcome, so the report can list missing accounts even after a
                ' failure.
                ept.MissingAL = ExConfig.MissingAccountAL
                ' Called again here so the bar is cleared even when a section failed partway
                ' through.
                Reports.AppState.MainForm.ProgressEnd()
                ' The counters go back to their settings, also after a failure, so numbers already
                ' stored on items are not given out again by the next run.
                For I = 0 To CheckNumbers.GetUpperBound(0)
                    ' Every slot is written back, including slot 0 and Ids in the gaps, as the
                    ' stored next number for its account. Slots the run never used are written
                    ' back with the values they were read with.
                    ExConfig.WriteSetting("Next Check Number: " & CStr(I), CStr(CheckNumbers(I)))
                Next I
                ' Restores the cursor set to WaitCursor before the Try.
                Cursor.Current = Cursors.Default
            End Try
        End Sub

        ''' <summary>
        ''' Builds the report from the log left by the last ExportCheckRegister call, so it belongs
        ''' after an export.
        ''' </summary>
        Public Shared Sub ShowReport()
            ' ept is Nothing until the first export and otherwise holds whatever the last export
            ' left, including a Failed result and its missing-account list.
            Dim Rpt As New Reports.ExportLogReport(ept)
            ' The report's own Export does the output. Nothing in this class changes the log
            ' afterwards.
            Rpt.Export()
        End Sub



    End Class
End Namespace
