' Imports payroll checks from an XML document. DoImport first checks the file as a whole, then
' walks each Payroll_Record, matches it to an employee by social security number, and builds a
' PayCheck. It then overlays the file's income, job, leave, tax and deduction values onto the
' items that check already holds, recalculates it and saves it. A record is all or nothing: any
' error clears a per-record flag, so the record is counted as skipped instead of saved. Per-record
' messages and final counts go into a Shared log that ShowReport later hands to ImportLogReport,
' so DoImport must run before ShowReport.
#Region " Imports "

Imports System.Xml
Imports Reports

#End Region

Namespace RenbeTix

''' <summary>
''' Has no per-instance state. Its only field is Shared, so every instance and the Shared ShowReport
''' see the same log, and each import replaces the log of the one before it.
''' </summary>
Public Class clsIm_Payroll

#Region " fFields "
	
    ''' <summary>
    ''' Log of whichever came last: a DoImport run or a SetImportLog call. ShowReport outputs it.
    ''' DoImport replaces it with a new instance before doing any validation, so a file rejected at
    ''' the first check still leaves a readable log.
    ''' </summary>
    Private Shared fImportLog As ImportLogReport.ImLogType
		
#End Region

    ''' <summary>
    ''' Replaces the shared log with one built elsewhere so ShowReport can output it. The next
    ''' DoImport call discards it, because that call always creates a log of its own.
    ''' </summary>
    Friend Sub SetImportLog(ByVal ImportLog As ImportLogReport.ImLogType)
        fImportLog = ImportLog
    End Sub

    ''' <summary>
    ''' The three dates seed every PayCheck built here, and ad_PayDate also keys the duplicate
    ''' check. ae_Option decides whether an employee who already has a read-only check on that pay
    ''' date gets a new one anyway. When ae_ZeroNet or ae_NegativeNet is True, checks whose
    ''' calculated net pay is zero or below zero are dropped instead of saved. Results are reported
    ''' only through the shared log, either as one simple message for file-level failures or as
    ''' per-record entries followed by three counts.
    ''' </summary>
    Public Sub DoImport(ByVal ao_Doc As XmlDocument, _
                        ByVal ad_PayDate As Date, _
                        ByVal ad_Beginning As Date, _
                        ByVal ad_Ending As Date, _
                        ByVal ae_Option As Support.cEnum.ImExistingRecordOption, _
                        ByVal ae_ZeroNet As Boolean, _
                        ByVal ae_NegativeNet As Boolean)

        ' Constant text handed to every progress update, so nothing about the current record is
        ' passed along with the count.
        Const ls_SimpleMsg As String = ""
        ' One command object serves the duplicate check of every record. Its text and parameters
        ' are therefore set again on each pass before it runs.
        Dim lo_Cmd As New OleDb.OleDbCommand()
        Dim lo_Record As PayCheck
        Dim lo_Deduction As Deduction2
        Dim lo_Job As PayrollJob
        ' Loop variables for the lookups in the job incomes, the check's incomes, and its leave
        ' and deduction lists. Each lookup stops at the first item whose abbreviation matches.
        Dim lo_JobInc As PayrollJobIncrement
        Dim lo_Parent As PayrollIncome
        Dim lo_Child As LeavePolicy

        ' Id returned by each job-dimension lookup. A value of 0 means the abbreviation was not
        ' found, and the record then fails.
        Dim li_prJb As Integer
        Dim ls_IncAbbreviation As String = ""
        ' Holds the value parsed from the current amount node. Non-hourly income, leave, tax and
        ' deduction parsing all share it. It is only read inside an If lb_IsValid block, and to
        ' get there the same node must have set it.
        Dim ldc_Amount As Decimal
        Dim ldc_Hours As Decimal
        ' The value -9999 is used as a marker meaning the file gave no rate, and it tells the
        ' lookup to keep the item's own rate. A file rate of exactly -9999 is therefore treated
        ' the same way as a missing one.
        Dim ldc_Rate As Decimal
        Dim li_IdEm As Integer
        Dim li_IdDp As Integer
        ' Each record read adds one to li_RecordCount and exactly one to either li_SkippedCount or
        ' li_ImportedCount. At the end, the first count therefore equals the sum of the other two.
        Dim li_RecordCount As Integer
        Dim li_ImportedCount As Integer
        Dim li_SkippedCount As Integer
        ' Per-record flag, reset at the top of each record. Any error clears it. Once it is
        ' cleared, later nodes of that record are still parsed and their parse errors logged, but
        ' none is looked up or applied, and the record is not saved.
        Dim lb_IsValid As Boolean
        Dim lb_IsFound As Boolean
        ' Carries the current record's number into each message. When Employee_SSAN is missing it
        ' still holds the previous record's value, but that path writes no number.
        Dim ls_SSAN As String = ""
        ' Scratch text reused in turn for the version string, the department, the two dates and
        ' the job-dimension abbreviations.
        Dim ls_Abbreviation As String = ""

        ' The wait cursor set here is put back to the default on each early exit and again after
        ' the summary is written.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The duplicate query runs on the company's connection, which this code neither opens nor
        ' closes. ExecuteScalar needs that connection to be open already.
        lo_Cmd.Connection = Reports.AppState.Company.Connection

#Region " ImportLog "

        ' A fresh log and message list replace the shared ones before any check runs, so nothing
        ' from an earlier run survives into this one. The identifier marks the log as a payroll
        ' import.
        fImportLog = New ImportLogReport.ImLogType
        fImportLog.MsgAL = New ArrayList
        fImportLog.Identifier = Support.cEnum.ImIdentifier.itPayroll

        ' Each entry below creates its own new message before filling it in. Entries already added
        ' to MsgAL are therefore never changed afterwards.
        Dim lo_Msg As New ImportLogReport.ImLogMsgType

#End Region

        ' The pay date's year is turned into text and compared with Program.Year, so a pay date
        ' outside the program's working year rejects the whole file. SimpleMsgOnly makes the log
        ' carry just this one message. Progress has not started yet, so only the cursor needs
        ' restoring.
        If ad_paydate.Year.ToString() <> Reports.AppState.Program.Year Then
            fImportLog.SimpleMsgOnly = True
            fImportLog.SimpleMsg = "The paydate must be in " & Reports.AppState.Program.Year
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

#Region " Validate the document "

        ' The //MetaData path finds the element at any depth, not only under the root, and the
        ' first match is the one used.
        Dim lo_centralNode As XmlNode = ao_Doc.SelectSingleNode("//MetaData")
        If IsNothing(lo_centralNode) Then
            fImportLog.SimpleMsgOnly = True
            fImportLog.SimpleMsg = "The import file does not conform to the schema.  The MetaData element is missing."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Version must be a direct child of that MetaData element. A Version element anywhere else
        ' in the document does not count.
        If IsNothing(lo_centralNode.SelectSingleNode("Version")) Then
            fImportLog.SimpleMsgOnly = True
            fImportLog.SimpleMsg = "The import file does not conform to the schema.  The Version element is missing."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ls_Abbreviation = lo_centralNode.SelectSingleNode("Version").InnerText
        ' The version is compared as text, not as a number. For example, "0.9" sorts below "1.0"
        ' and is rejected, while "1.0" itself and "1.5" pass.
        If ls_Abbreviation < "1.0" Then
            fImportLog.SimpleMsgOnly = True
            fImportLog.SimpleMsg = "The import file's version number is incompatible."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

#End Region

        ' Counters start at zero here. Every exit taken before this point leaves the summary
        ' counts unwritten.
        li_RecordCount = 0
        li_SkippedCount = 0
        li_ImportedCount = 0

        Dim loRecordNodes As XmlNodeList
        Dim loRecordNode As XmlNode
        Dim loIncomeNodes As XmlNodeList
        Dim loIncomeNode As XmlNode
        Dim loJobNodes As XmlNodeList
        Dim loJobNode As XmlNode
        Dim loLeaveNodes As XmlNodeList
        Dim loLeaveNode As XmlNode
        Dim loTaxNodes As XmlNodeList
        Dim loTaxNode As XmlNode

        ' The //Payroll_Record path collects records from any depth in document order. The loop
        ' numbers them from 1 in that order, and that number is the RecNum of every per-record
        ' message.
        loRecordNodes = ao_Doc.SelectNodes("//Payroll_Record")
        ' This check comes before ProgressStart, so this exit, like the ones above it, needs no
        ' ProgressEnd.
        If loRecordNodes.Count = 0 Then
            fImportLog.SimpleMsgOnly = True
            fImportLog.SimpleMsg = "There is no payroll data in the file."
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' The progress maximum is the number of records. Each pass reports li_RecordCount from 1
        ' up to that maximum, and ProgressEnd runs once after the loop.
        Reports.AppState.MainForm.ProgressStart("Processing:", loRecordNodes.Count)

        For Each loRecordNode In loRecordNodes

            ' Each record starts valid. Only this record's own errors can stop it from being
            ' saved.
            lb_IsValid = True

            li_RecordCount += 1
            ' Progress moves on before the record is examined, so a record that is skipped still
            ' advances the bar.
            Reports.AppState.MainForm.ProgressUpdate(li_RecordCount, ls_SimpleMsg)

            '----- SSAN -----

            If IsNothing(loRecordNode.SelectSingleNode("Employee_SSAN")) Then
                ' Three checks in turn reject the record before any database work: no
                ' Employee_SSAN element, a number that fails Support.cGen.IsValid for the
                ' vdtSsanNone format, or no employee with that number. Each one logs one error and
                ' counts the skip right away.
                lo_Msg = New ImportLogReport.ImLogMsgType
                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                lo_Msg.RecNum = li_RecordCount
                lo_Msg.Verbiage = "Error: Social security number missing from record"
                fImportLog.MsgAL.Add(lo_Msg)
                lb_IsValid = False
                li_SkippedCount += 1
            Else
                ls_SSAN = loRecordNode.SelectSingleNode("Employee_SSAN").InnerText
                ' The False argument is passed to the validator unchanged, and the text is checked
                ' exactly as it appears in the file.
                If Not Support.cGen.IsValid(ls_SSAN, Support.cEnum.ValidateDataType.vdtSsanNone, False) Then
                    lo_Msg = New ImportLogReport.ImLogMsgType
                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                    lo_Msg.RecNum = li_RecordCount
                    lo_Msg.Verbiage = "Error: Invalid social security number: " & ls_SSAN
                    fImportLog.MsgAL.Add(lo_Msg)
                    lb_IsValid = False
                    li_SkippedCount += 1
                Else
                    ' Employee.IdEm_BySsan returns 0 when no employee matches, and 0 is treated
                    ' here as not found.
                    li_IdEm = Employee.IdEm_BySsan(ls_SSAN)
                    If li_IdEm = 0 Then
                        lo_Msg = New ImportLogReport.ImLogMsgType
                        lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                        lo_Msg.RecNum = li_RecordCount
                        lo_Msg.Verbiage = "Error: No employee found with this social security number: " & ls_SSAN
                        fImportLog.MsgAL.Add(lo_Msg)
                        lb_IsValid = False
                        li_SkippedCount += 1
                    End If
                End If
            End If

            ' Everything below needs a matched employee. Records that failed above were already
            ' counted as skipped, so neither branch below counts them a second time.
            If lb_IsValid Then

                ' Counts checks with read-only status already stored for this employee on this pay
                ' date. Checks in any other status do not block the import.
                lo_Cmd.CommandText = "SELECT COUNT(*) FROM aPy" _
                                   & " WHERE Status = " & Support.cEnum.ContextPy.rStatus_ReadOnly _
                                   & " AND IdEm = ?" _
                                   & " AND PayDate = ?"
                ' OleDb binds ? placeholders by position, not by name, so IdEm must be added
                ' before PayDate to match the SQL. Clear is needed because the command is reused,
                ' and the previous record's parameters would otherwise still be in the list.
                lo_Cmd.Parameters.Clear()
                lo_Cmd.Parameters.Add("IdEm", OleDb.OleDbType.Integer).Value = li_IdEm
                lo_Cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = ad_paydate
                ' ExecuteScalar returns the COUNT from the first column of the first row, and
                ' CType turns it into an Integer.
                Dim liEx As Integer = CType(lo_Cmd.ExecuteScalar(), Integer)

                ' A record goes ahead when no matching check exists, or when the option is
                ' rOverWriteIfExists. Under any other option, an existing check sends the record
                ' to the final Else, where it is counted as skipped with no log entry.
                If liEx = 0 _
                Or ae_Option = Support.cEnum.ImExistingRecordOption.rOverWriteIfExists Then

                    '----- Build the payroll record -----

                    lo_Record = New PayCheck(ad_paydate, ad_Beginning, ad_Ending, li_IdEm)

                    '----- Department, if any -----

                    If Not IsNothing(loRecordNode.SelectSingleNode("Department_Abbreviation")) Then

                        ' Department abbreviations are upper-cased before the lookup, unlike the
                        ' job dimensions further down. An unknown department only logs a warning
                        ' and leaves IdDp as the new PayCheck set it, so the record can still be
                        ' saved.
                        ls_Abbreviation = loRecordNode.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper()
                        li_IdDp = JobRecord.FindIdByAbbreviation(ls_Abbreviation, _
                                                                 Support.cEnum.JobType.JobTypeDepartment)
                        If li_IdDp = 0 Then

                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Warning: (" & ls_SSAN & "): No department found: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)

                        Else

                            ' A department found in the file overrides the one the new check
                            ' started with.
                            lo_Record.IdDp = li_IdDp

                        End If

                    End If

                    '----- Date range -----

                    If Not IsNothing(loRecordNode.SelectSingleNode("BeginningDate")) Then
                        ' BeginningDate overrides ad_Beginning for this record only. IsDate and
                        ' the implicit conversion from text both follow the current regional
                        ' settings, so the same text can give a different day on a machine set up
                        ' differently.
                        ls_Abbreviation = loRecordNode.SelectSingleNode("BeginningDate").InnerText
                        If IsDate(ls_Abbreviation) Then
                            lo_Record.BeginDate = ls_Abbreviation
                        Else
                            ' Unreadable text falls back to the import's beginning date with a
                            ' warning, not an error, so the record stays valid.
                            lo_Record.BeginDate = ad_Beginning
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Warning: (" & ls_SSAN & "): Beginning date invalid: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)
                        End If
                    End If
                    ' EndingDate follows the same rule as BeginningDate, falling back to ad_Ending
                    ' with a warning when the text is not a date.
                    If Not IsNothing(loRecordNode.SelectSingleNode("EndingDate")) Then
                        ls_Abbreviation = loRecordNode.SelectSingleNode("EndingDate").InnerText
                        If IsDate(ls_Abbreviation) Then
                            lo_Record.EndDate = ls_Abbreviation
                        Else
                            lo_Record.EndDate = ad_Ending
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Warning: (" & ls_SSAN & "): Ending date invalid: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)
                        End If
                    End If

                    '----- Income (Hourly) -----

                    loIncomeNodes = loRecordNode.SelectNodes("Income_Hourly")
                    ' Any record-level hourly income marks the check as not paid by job. Job
                    ' elements are handled later and set it back to True, so jobs win when both
                    ' appear in one record.
                    If loIncomeNodes.Count > 0 Then lo_Record.PayByJob = False

                    For Each loIncomeNode In loIncomeNodes

                        ' A node without Income_Abbreviation can name no income to match, so the
                        ' record fails. Parsing still continues with the next node.
                        If IsNothing(loIncomeNode.SelectSingleNode("Income_Abbreviation")) Then
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income missing from record"
                            fImportLog.MsgAL.Add(lo_Msg)
                            lb_IsValid = False
                        Else
                            ' The file's abbreviation is upper-cased but not trimmed. Surrounding
                            ' spaces in the file therefore prevent a match, while the setup side
                            ' is trimmed before the comparison.
                            ls_IncAbbreviation = loIncomeNode.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper()
                            ' Hours are required and must be numeric. An hours error still lets
                            ' the rate be checked, so both problems with one node are logged.
                            If IsNothing(loIncomeNode.SelectSingleNode("Income_Hours")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No hours for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            ElseIf Not IsNumeric(loIncomeNode.SelectSingleNode("Income_Hours").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid hours for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ldc_Hours = CDec(loIncomeNode.SelectSingleNode("Income_Hours").InnerText)
                            End If
                            ' The rate is optional. When it is missing, the -9999 marker keeps the
                            ' income's setup rate, but when it is present it must be numeric.
                            If IsNothing(loIncomeNode.SelectSingleNode("Income_Rate")) Then
                                ldc_Rate = -9999
                            ElseIf Not IsNumeric(loIncomeNode.SelectSingleNode("Income_Rate").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid rate for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ldc_Rate = CDec(loIncomeNode.SelectSingleNode("Income_Rate").InnerText)
                            End If
                        End If

                        ' The lookup runs only while the whole record is still valid. After the
                        ' first error, later income nodes are parsed and their errors logged, but
                        ' nothing is applied.
                        If lb_IsValid Then

                            lb_IsFound = False
                            For Each lo_Parent In lo_Record.IncAL
                                ' The first matching income wins, because Exit For stops the
                                ' search there. If the file has two nodes for the same income, the
                                ' second simply overwrites what the first set.
                                If lo_Parent.Abbreviation.ToUpper.Trim = ls_IncAbbreviation Then
                                    ' Only incomes calculated from hours accept hours and a rate.
                                    ' A match of any other kind still counts as found, so it gets
                                    ' the type error rather than the not-in-setup error.
                                    Select Case lo_Parent.Calculation
                                        Case Support.cEnum.IncCalculation.calcHourlyAmount, _
                                             Support.cEnum.IncCalculation.calcHourlyRate, _
                                             Support.cEnum.IncCalculation.calcSalary, _
                                             Support.cEnum.IncCalculation.calcSalary55
                                            lo_Parent.Hours = ldc_Hours
                                            ' For example, hours 40 with no rate keep the setup
                                            ' rate, while hours 40 with rate 15.5 replace it.
                                            ' Hours are always replaced.
                                            If ldc_Rate <> -9999 Then lo_Parent.Rate = ldc_Rate

                                        Case Else

                                            lo_Msg = New ImportLogReport.ImLogMsgType
                                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                            lo_Msg.RecNum = li_RecordCount
                                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income cannot accept hours, pieces, or sales: " & ls_IncAbbreviation
                                            fImportLog.MsgAL.Add(lo_Msg)
                                            lb_IsValid = False

                                    End Select
                                    lb_IsFound = True
                                    Exit For
                                End If
                            Next
                            ' Reached only when no income in the check's IncAL has this
                            ' abbreviation, whatever its calculation type.
                            If Not lb_IsFound Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income not in employee's setup: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            End If

                        End If

                    Next
                    ' The check is calculated once after the hourly values are in, before
                    ' non-hourly amounts and jobs are applied. A final Calculate(False) runs again
                    ' before saving.
                    If lb_IsValid Then lo_Record.Calculate(True)

                    '----- Income (Non-Hourly) -----

                    loIncomeNodes = loRecordNode.SelectNodes("Income_NonHourly")
                    ' Income_NonHourly elements are preferred. Only when a record has none are its
                    ' Income_Amount children used in their place, each expected to carry its own
                    ' Income_Abbreviation and Income_Amount.
                    If loIncomeNodes.Count = 0 Then loIncomeNodes = loRecordNode.SelectNodes("Income_Amount")
                    ' Non-hourly incomes at record level also mark the check as not paid by job,
                    ' with the same later override by Job elements.
                    If loIncomeNodes.Count > 0 Then lo_Record.PayByJob = False

                    For Each loIncomeNode In loIncomeNodes

                        If IsNothing(loIncomeNode.SelectSingleNode("Income_Abbreviation")) Then
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income missing from record"
                            fImportLog.MsgAL.Add(lo_Msg)
                            lb_IsValid = False
                        Else
                            ls_IncAbbreviation = loIncomeNode.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper()
                            If IsNothing(loIncomeNode.SelectSingleNode("Income_Amount")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            ElseIf Not IsNumeric(loIncomeNode.SelectSingleNode("Income_Amount").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ' The amount is required and must be numeric, and there is no
                                ' optional second value as there is with the rate for hourly
                                ' incomes.
                                ldc_Amount = CDec(loIncomeNode.SelectSingleNode("Income_Amount").InnerText)
                            End If
                        End If

                        If lb_IsValid Then
                            lb_IsFound = False
                            For Each lo_Parent In lo_Record.IncAL
                                If lo_Parent.Abbreviation.ToUpper.Trim = ls_IncAbbreviation Then
                                    Select Case lo_Parent.Calculation
                                        ' Only bonus, commission, other and reimbursement incomes
                                        ' accept a flat amount. The file amount replaces the setup
                                        ' amount rather than adding to it.
                                        Case Support.cEnum.IncCalculation.calcBonus, _
                                             Support.cEnum.IncCalculation.calcCommission, _
                                             Support.cEnum.IncCalculation.calcOther, _
                                             Support.cEnum.IncCalculation.calcReimbursement
                                            lo_Parent.Amount = ldc_Amount

                                        Case Else
                                            lo_Msg = New ImportLogReport.ImLogMsgType
                                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                            lo_Msg.RecNum = li_RecordCount
                                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income cannot accept an amount: " & ls_IncAbbreviation
                                            fImportLog.MsgAL.Add(lo_Msg)
                                            lb_IsValid = False

                                    End Select
                                    lb_IsFound = True
                                    Exit For
                                End If
                            Next
                            If Not lb_IsFound Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income not in employee's setup: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            End If
                        End If

                    Next

                    '----- Jobs -----

                    loJobNodes = loRecordNode.SelectNodes("Job")
                    ' Any Job element makes the check pay by job, overriding the False set earlier
                    ' by record-level incomes.
                    If loJobNodes.Count > 0 Then lo_Record.PayByJob = True
                    For Each loJobNode In loJobNodes

                        ' Each job is created from the check's own Id, employee and frequency. The
                        ' incomes looked up further down are those this new job holds in JbIncAL.
                        lo_Job = New PayrollJob(lo_Record.Id, _
                                                lo_Record.IdEm, _
                                                lo_Record.Frequency)

                        ' Each job dimension defaults to id 1 when its element is absent. An
                        ' abbreviation that is present must resolve to a nonzero id or the record
                        ' fails. It is passed exactly as written, not upper-cased.
                        If IsNothing(loJobNode.SelectSingleNode("JobCode_Abbreviation")) Then
                            lo_Job.Dimension1Id = 1
                        Else
                            ls_Abbreviation = loJobNode.SelectSingleNode("JobCode_Abbreviation").InnerText
                            li_prJb = JobRecord.FindIdByAbbreviation(ls_Abbreviation, _
                                                                     Support.cEnum.JobType.JobTypeJobCode)
                            If li_prJb = 0 Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Job code not found: " & ls_Abbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                lo_Job.Dimension1Id = li_prJb
                            End If
                        End If
                        ' Job class follows the same rules as job code: default 1 when absent, and
                        ' it must resolve when present.
                        If IsNothing(loJobNode.SelectSingleNode("JobClass_Abbreviation")) Then
                            lo_Job.Dimension2Id = 1
                        Else
                            ls_Abbreviation = loJobNode.SelectSingleNode("JobClass_Abbreviation").InnerText
                            li_prJb = JobRecord.FindIdByAbbreviation(ls_Abbreviation, _
                                                                     Support.cEnum.JobType.JobTypeJobClass)
                            If li_prJb = 0 Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Job class not found: " & ls_Abbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                lo_Job.Dimension2Id = li_prJb
                            End If
                        End If
                        ' Job category follows the same rules again, checked against the
                        ' job-category type.
                        If IsNothing(loJobNode.SelectSingleNode("JobCategory_Abbreviation")) Then
                            lo_Job.Dimension3Id = 1
                        Else
                            ls_Abbreviation = loJobNode.SelectSingleNode("JobCategory_Abbreviation").InnerText
                            li_prJb = JobRecord.FindIdByAbbreviation(ls_Abbreviation, _
                                                                     Support.cEnum.JobType.JobTypeJobCategory)
                            If li_prJb = 0 Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Job category not found: " & ls_Abbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                lo_Job.Dimension3Id = li_prJb
                            End If
                        End If

                        '----- Income (Hourly) -----

                        loIncomeNodes = loJobNode.SelectNodes("Income_Hourly")

                        ' These follow the same rules as record-level hourly incomes, but they are
                        ' matched against this job's JbIncAL instead of the check's IncAL. An
                        ' income must therefore be set up on the job itself.
                        For Each loIncomeNode In loIncomeNodes

                            If IsNothing(loIncomeNode.SelectSingleNode("Income_Abbreviation")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income missing from record"
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ls_IncAbbreviation = loIncomeNode.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper()
                                If IsNothing(loIncomeNode.SelectSingleNode("Income_Hours")) Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No hours for: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                ElseIf Not IsNumeric(loIncomeNode.SelectSingleNode("Income_Hours").InnerText) Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid hours for: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                Else
                                    ldc_Hours = CDec(loIncomeNode.SelectSingleNode("Income_Hours").InnerText)
                                End If
                                If IsNothing(loIncomeNode.SelectSingleNode("Income_Rate")) Then
                                    ldc_Rate = -9999
                                ElseIf Not IsNumeric(loIncomeNode.SelectSingleNode("Income_Rate").InnerText) Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid rate for: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                Else
                                    ldc_Rate = CDec(loIncomeNode.SelectSingleNode("Income_Rate").InnerText)
                                End If
                            End If

                            If lb_IsValid Then

                                lb_IsFound = False
                                ' The search uses the same upper-case and trim matching and the
                                ' same first-match rule as the check-level search, but only within
                                ' this job.
                                For Each lo_JobInc In lo_Job.JbIncAL
                                    If lo_JobInc.Abbreviation.ToUpper.Trim = ls_IncAbbreviation Then
                                        Select Case lo_JobInc.Calculation
                                            Case Support.cEnum.IncCalculation.calcHourlyAmount, _
                                                 Support.cEnum.IncCalculation.calcHourlyRate, _
                                                 Support.cEnum.IncCalculation.calcSalary, _
                                                 Support.cEnum.IncCalculation.calcSalary55
                                                lo_JobInc.Hours = ldc_Hours
                                                If ldc_Rate <> -9999 Then lo_JobInc.Rate = ldc_Rate

                                            Case Else
                                                lo_Msg = New ImportLogReport.ImLogMsgType
                                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                                lo_Msg.RecNum = li_RecordCount
                                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income cannot accept hours, pieces, or sales: " & ls_IncAbbreviation
                                                fImportLog.MsgAL.Add(lo_Msg)
                                                lb_IsValid = False

                                        End Select
                                        lb_IsFound = True
                                        Exit For
                                    End If
                                Next
                                If Not lb_IsFound Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income not in employee's setup: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                End If

                            End If

                        Next

                        '----- Income (Non-Hourly) -----

                        loIncomeNodes = loJobNode.SelectNodes("Income_NonHourly")
                        ' The same fallback applies inside a job: Income_Amount children are read
                        ' only when the job has no Income_NonHourly elements.
                        If loIncomeNodes.Count = 0 Then loIncomeNodes = loJobNode.SelectNodes("Income_Amount")

                        For Each loIncomeNode In loIncomeNodes

                            If IsNothing(loIncomeNode.SelectSingleNode("Income_Abbreviation")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income missing from record"
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ls_IncAbbreviation = loIncomeNode.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper()
                                If IsNothing(loIncomeNode.SelectSingleNode("Income_Amount")) Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                ElseIf Not IsNumeric(loIncomeNode.SelectSingleNode("Income_Amount").InnerText) Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                Else
                                    ldc_Amount = CDec(loIncomeNode.SelectSingleNode("Income_Amount").InnerText)
                                End If
                            End If

                            If lb_IsValid Then
                                lb_IsFound = False
                                ' A job income is found here only if the new job's own list holds
                                ' it. Amounts are accepted only for the four flat-amount
                                ' calculation types.
                                For Each lo_JobInc In lo_Job.JbIncAL
                                    If lo_JobInc.Abbreviation.ToUpper.Trim = ls_IncAbbreviation Then
                                        Select Case lo_JobInc.Calculation
                                            Case Support.cEnum.IncCalculation.calcBonus, _
                                                 Support.cEnum.IncCalculation.calcCommission, _
                                                 Support.cEnum.IncCalculation.calcOther, _
                                                 Support.cEnum.IncCalculation.calcReimbursement
                                                lo_JobInc.Amount = ldc_Amount
                                            Case Else
                                                lo_Msg = New ImportLogReport.ImLogMsgType
                                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                                lo_Msg.RecNum = li_RecordCount
                                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income cannot accept an amount: " & ls_IncAbbreviation
                                                fImportLog.MsgAL.Add(lo_Msg)
                                                lb_IsValid = False

                                        End Select
                                        lb_IsFound = True
                                        Exit For
                                    End If
                                Next
                                If Not lb_IsFound Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income not in employee's setup: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                End If
                            End If

                        Next
                     
                        ' A job is added to JobEntries only if the record is still valid after it.
                        ' Once any error occurs, this job and every later one are left out, and
                        ' the record itself will be skipped.
                        If lb_IsValid Then lo_Record.JobEntries.Add(lo_Job)

                    Next

                    ' Job totals are computed first so that RecalculateAll and Calculate(False) on
                    ' the check include them. This runs only when the record has jobs and has no
                    ' error so far.
                    If lb_IsValid AndAlso lo_Record.PayByJob Then
                        For Each lo_Job In lo_Record.JobEntries : lo_Job.CalculateTotals() : Next
                        lo_Record.RecalculateAll()
                        lo_Record.Calculate(False)
                    End If

                    '----- Leave Earned-----

                    loLeaveNodes = loRecordNode.SelectNodes("Leave_Earned")
                    ' Earned leave is applied after incomes and jobs, and it needs each node to
                    ' have an abbreviation and a numeric amount.
                    For Each loLeaveNode In loLeaveNodes

                        If IsNothing(loLeaveNode.SelectSingleNode("Leave_Earned_Abbreviation")) Then
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Leave type missing from record: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)
                            lb_IsValid = False
                        Else
                            ls_IncAbbreviation = loLeaveNode.SelectSingleNode("Leave_Earned_Abbreviation").InnerText.ToUpper()
                            If IsNothing(loLeaveNode.SelectSingleNode("Leave_Earned_Amount")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            ElseIf Not IsNumeric(loLeaveNode.SelectSingleNode("Leave_Earned_Amount").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ldc_Amount = CDec(loLeaveNode.SelectSingleNode("Leave_Earned_Amount").InnerText)
                            End If
                            If lb_IsValid Then
                                lb_IsFound = False
                                ' Earned leave matches only items flagged useEarn. An item with
                                ' the same abbreviation flagged useUse is ignored here and left to
                                ' the Leave_Used loop.
                                For Each lo_Child In lo_Record.LeaveItems
                                    If lo_Child.Abbreviation.ToUpper.Trim = ls_IncAbbreviation _
                                    AndAlso lo_Child.UseEarn = Support.cEnum.LvUseEarn.useEarn Then
                                        ' The amount is overwritten with the file value. Any
                                        ' calculation other than calcNone is then raised by 1000,
                                        ' so a code of 2 becomes 1002, while calcNone stays as it
                                        ' is.
                                        lo_Child.Amount = ldc_Amount
                                        Select Case lo_Child.Calculation
                                            Case Support.cEnum.LvCalculation.calcNone
                                            Case Else
                                                ' Because the offset is added once per node, two
                                                ' Leave_Earned nodes for the same item add 2000 in
                                                ' total. The later amount is the one that stays.
                                                lo_Child.Calculation += 1000
                                        End Select
                                        lb_IsFound = True
                                        Exit For
                                    End If
                                Next
                                If Not lb_IsFound Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Leave not in employee's setup: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                End If
                            End If
                        End If
                    Next

                    '----- Leave used (paid) -----

                    Dim ld_DateStarted As Date
                    ' Start and end dates are carried from parsing to the matched leave item. They
                    ' are reassigned on every node that gets that far.
                    Dim ld_DateEnded As Date
                    ' Used leave needs an abbreviation and a numeric amount. Its dates are
                    ' optional.
                    loLeaveNodes = loRecordNode.SelectNodes("Leave_Used")
                    For Each loLeaveNode In loLeaveNodes
                        If IsNothing(loLeaveNode.SelectSingleNode("Leave_Used_Abbreviation")) Then
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Leave type missing from record: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)
                            lb_IsValid = False
                        Else
                            ls_IncAbbreviation = loLeaveNode.SelectSingleNode("Leave_Used_Abbreviation").InnerText.ToUpper()
                            If IsNothing(loLeaveNode.SelectSingleNode("Leave_Used_Amount")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            ElseIf Not IsNumeric(loLeaveNode.SelectSingleNode("Leave_Used_Amount").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ldc_Amount = CDec(loLeaveNode.SelectSingleNode("Leave_Used_Amount").InnerText)
                            End If
                            ' A missing start or end date falls back to the fixed date literal
                            ' below, not to the pay period. A date that is present but unreadable
                            ' is an error.
                            If IsNothing(loLeaveNode.SelectSingleNode("Leave_Used_DateStarted")) Then
                                ld_DateStarted = #1/1/1753#
                            ElseIf Not IsDate(loLeaveNode.SelectSingleNode("Leave_Used_DateStarted").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid start date for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ld_DateStarted = loLeaveNode.SelectSingleNode("Leave_Used_DateStarted").InnerText
                            End If
                            If IsNothing(loLeaveNode.SelectSingleNode("Leave_Used_DateEnded")) Then
                                ld_DateEnded = #1/1/1753#
                            ElseIf Not IsDate(loLeaveNode.SelectSingleNode("Leave_Used_DateEnded").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid end date for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ld_DateEnded = loLeaveNode.SelectSingleNode("Leave_Used_DateEnded").InnerText
                            End If
                            If lb_IsValid Then
                                lb_IsFound = False
                                ' Used leave matches only items flagged useUse, so earned and used
                                ' entries with one abbreviation stay separate.
                                For Each lo_Child In lo_Record.LeaveItems
                                    If lo_Child.Abbreviation.ToUpper.Trim = ls_IncAbbreviation _
                                    AndAlso lo_Child.UseEarn = Support.cEnum.LvUseEarn.useUse Then
                                        lo_Child.Amount = ldc_Amount
                                        ' The leave item takes the file's dates, or the fixed
                                        ' fallback date when the file gave none.
                                        lo_Child.BeginDate = ld_DateStarted
                                        lo_Child.EndDate = ld_DateEnded
                                        Select Case lo_Child.Calculation
                                            Case Support.cEnum.LvCalculation.calcNone
                                            Case Else
                                                ' This is the same 1000 offset as for earned leave.
                                                ' A repeated node for one item raises the code
                                                ' again.
                                                lo_Child.Calculation += 1000
                                        End Select
                                        lb_IsFound = True
                                        Exit For
                                    End If
                                Next
                                If Not lb_IsFound Then
                                    lo_Msg = New ImportLogReport.ImLogMsgType
                                    lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    lo_Msg.RecNum = li_RecordCount
                                    lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Leave not in employee's setup: " & ls_IncAbbreviation
                                    fImportLog.MsgAL.Add(lo_Msg)
                                    lb_IsValid = False
                                End If
                            End If
                        End If
                    Next

                    '----- Tax -----

                    loTaxNodes = loRecordNode.SelectNodes("Tax")
                    ' Taxes are looked up in DeductionItems, the same list the Deduction loop
                    ' searches. A tax and a deduction with the same abbreviation therefore write
                    ' to the same item.
                    For Each loTaxNode In loTaxNodes

                        If IsNothing(loTaxNode.SelectSingleNode("Tax_Abbreviation")) Then
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Tax missing from record: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)
                            lb_IsValid = False
                        Else
                            ls_IncAbbreviation = loTaxNode.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper()
                            If IsNothing(loTaxNode.SelectSingleNode("Tax_Amount")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            ElseIf Not IsNumeric(loTaxNode.SelectSingleNode("Tax_Amount").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ldc_Amount = CDec(loTaxNode.SelectSingleNode("Tax_Amount").InnerText)
                            End If
                        End If

                        If lb_IsValid Then

                            lb_IsFound = False
                            For Each lo_Deduction In lo_Record.DeductionItems
                                If lo_Deduction.Abbreviation.ToUpper.Trim = ls_IncAbbreviation Then
                                    ' This is the same rule as for leave: any calculation other
                                    ' than calcNone is raised by 1000 per matching node, and then
                                    ' the file amount replaces the stored one.
                                    Select Case lo_Deduction.Calculation
                                        Case Support.cEnum.DedCalculation.calcNone
                                        Case Else
                                            lo_Deduction.Calculation += 1000
                                    End Select
                                    lo_Deduction.Amount = ldc_Amount
                                    lb_IsFound = True
                                    Exit For
                                End If
                            Next
                            If Not lb_IsFound Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Tax not in employee's setup: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            End If

                        End If

                    Next

                    '----- Deduction -----

                    loTaxNodes = loRecordNode.SelectNodes("Deduction")
                    ' The tax node variables are reused for Deduction elements, which follow the
                    ' tax rules exactly, including matching by abbreviation in DeductionItems.
                    For Each loTaxNode In loTaxNodes

                        If IsNothing(loTaxNode.SelectSingleNode("Deduction_Abbreviation")) Then
                            lo_Msg = New ImportLogReport.ImLogMsgType
                            lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                            lo_Msg.RecNum = li_RecordCount
                            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Deduction missing from record: " & ls_Abbreviation
                            fImportLog.MsgAL.Add(lo_Msg)
                            lb_IsValid = False
                        Else
                            ls_IncAbbreviation = loTaxNode.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper()
                            If IsNothing(loTaxNode.SelectSingleNode("Deduction_Amount")) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            ElseIf Not IsNumeric(loTaxNode.SelectSingleNode("Deduction_Amount").InnerText) Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            Else
                                ldc_Amount = CDec(loTaxNode.SelectSingleNode("Deduction_Amount").InnerText)
                            End If
                        End If

                        If lb_IsValid Then

                            lb_IsFound = False
                            For Each lo_Deduction In lo_Record.DeductionItems
                                If lo_Deduction.Abbreviation.ToUpper.Trim = ls_IncAbbreviation Then
                                    Select Case lo_Deduction.Calculation
                                        Case Support.cEnum.DedCalculation.calcNone
                                        Case Else
                                            lo_Deduction.Calculation += 1000
                                    End Select
                                    lo_Deduction.Amount = ldc_Amount
                                    lb_IsFound = True
                                    Exit For
                                End If
                            Next
                            If Not lb_IsFound Then
                                lo_Msg = New ImportLogReport.ImLogMsgType
                                lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Record
                                lo_Msg.RecNum = li_RecordCount
                                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Deduction not in employee's setup: " & ls_IncAbbreviation
                                fImportLog.MsgAL.Add(lo_Msg)
                                lb_IsValid = False
                            End If

                        End If

                    Next

                    '----- Add the record -----

                    If lb_IsValid Then
                        ' The final calculation produces the NetPay that the filters below test.
                        ' Only a check that passes every step reaches this point.
                        lo_Record.Calculate(False)
                        ' With ae_ZeroNet, a net of exactly 0 is skipped, and with ae_NegativeNet
                        ' a net such as -12.50 is skipped. These skips add no log entry, so they
                        ' appear only in the skipped count.
                        If lo_Record.NetPay = 0 And ae_ZeroNet Then
                            li_SkippedCount += 1
                        ElseIf lo_Record.NetPay < 0 And ae_NegativeNet Then
                            li_SkippedCount += 1
                        Else
                            ' Save stores the check only once every file value has been applied
                            ' and both net filters have been passed.
                            lo_Record.Save()
                            li_ImportedCount += 1
                        End If
                    Else
                        ' Invalid records were already logged by the check that failed. This
                        ' branch only counts them.
                        li_SkippedCount += 1
                    End If

                    '----- Record not imported -----

                Else
                    ' An existing read-only check without the overwrite option lands here. It is
                    ' counted as skipped with no message.
                    li_SkippedCount += 1
                End If
            End If
        Next

        ' A blank entry separates the per-record messages from the summary. The three counts
        ' follow in a fixed order, each carrying its number in RecNum rather than a record number.
        lo_Msg = New ImportLogReport.ImLogMsgType
        lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Blank
        fImportLog.MsgAL.Add(lo_Msg)

        ' Total number of Payroll_Record nodes read, including those rejected before any database
        ' work.
        lo_Msg = New ImportLogReport.ImLogMsgType
        lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Count
        lo_Msg.Verbiage = "Records in import: "
        lo_Msg.RecNum = li_RecordCount
        fImportLog.MsgAL.Add(lo_Msg)

        ' Skipped covers errors, existing checks without overwrite, and net-pay filter drops
        ' together.
        lo_Msg = New ImportLogReport.ImLogMsgType
        lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Count
        lo_Msg.Verbiage = "Records skipped: "
        lo_Msg.RecNum = li_SkippedCount
        fImportLog.MsgAL.Add(lo_Msg)

        ' Processed means saved: only records that reached Save are counted here.
        lo_Msg = New ImportLogReport.ImLogMsgType
        lo_Msg.EntryType = ImportLogReport.ImLogEntryType.Count
        lo_Msg.Verbiage = "Records processed: "
        lo_Msg.RecNum = li_ImportedCount
        fImportLog.MsgAL.Add(lo_Msg)

        ' Reached only after the loop ran, which matches the single ProgressStart before it.
        Reports.AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Being Shared, this can be called without the instance that ran the import. It outputs
    ''' whatever log the last DoImport or SetImportLog left behind.
    ''' </summary>
    Public Shared Sub ShowReport()
        ' A new report object is made on every call, and nothing here is kept between calls except
        ' the shared log.
        Dim lo_Log As New ImportLogReport
        lo_Log.WriteLog(fImportLog)
    End Sub

End Class

End Namespace
