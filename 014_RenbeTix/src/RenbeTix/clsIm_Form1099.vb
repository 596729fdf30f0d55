' Reads Form1099_Record elements from an XML document and turns each one into a saved PayRecord
' for a single pay date. Each record is matched to a recipient by federal employer Id or social
' security number, then filled with department, dates, compensation hours or amounts, per-job
' breakdowns, taxes and deductions. Any validation failure marks the whole record as skipped. All
' errors, warnings and final counts go into a shared log object. ShowReport renders that log, so
' it is meant to run after DoImport has finished.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class clsIm_Form1099
    ''' <summary>
    ''' Shared, so one log serves every instance. DoImport replaces it with a fresh object on each
    ''' run, and ShowReport reads whatever the most recent run or SetLog call left here.
    ''' </summary>
    Private Shared mo_myLog As ImportLogReport.ImLogType
    ''' <summary>
    ''' Stores the given log in the shared field. A later DoImport call discards it, because
    ''' DoImport always starts a new log before it does anything else.
    ''' </summary>
    Friend Sub SetLog(ByVal ao_MyObject As ImportLogReport.ImLogType)
        mo_myLog = ao_MyObject
    End Sub
    ''' <summary>
    ''' Imports every Form1099_Record in ao_Doc as a pay record dated ad_PayDate. ae_Option decides
    ''' whether a record goes ahead when the recipient already has an active record on that date.
    ''' ae_ZeroNet and ae_NegativeNet, when True, leave out records whose computed net pay is zero
    ''' or negative. Each record ends up counted exactly once, as either skipped or processed.
    ''' </summary>
    Public Sub DoImport(ByVal ao_Doc As System.Xml.XmlDocument, _
                        ByVal ad_PayDate As Date, _
                        ByVal ad_Beginning As Date, _
                        ByVal ad_Ending As Date, _
                        ByVal ae_Option As RenbeTix.Support.cEnum.ImExistingRecordOption, _
                        ByVal ae_ZeroNet As Boolean, _
                        ByVal ae_NegativeNet As Boolean)
        ' One command object is reused for the existing-record check of every record. Its
        ' parameters are cleared before each use.
        Dim lo_PayCmd As New Data.OleDb.OleDbCommand
        ' Once set to True, this stays True for the rest of the current record. Later elements are
        ' still validated and logged, but they are no longer applied, and at the end the record is
        ' counted as skipped instead of saved.
        Dim lb_SkipRecord As Boolean
        Dim lb_AbbrevFound As Boolean
        ' Holds -9999D when the element gives no rate, which tells the component code to keep the
        ' rate it already has.
        Dim ldc_Rate As Decimal
        Dim ldc_Hours As Decimal
        Dim ldc_Amount As Decimal
        ' One-based position of the current record in the file. It is used as the record number in
        ' log entries and as the total in the summary.
        Dim li_Count As Integer
        ' Reused for several lookups: the existing-record count, the department Id and the job
        ' Ids. Each lookup treats 0 as not found.
        Dim li_Id As Integer
        ' Number of records actually saved. It is reported as "Records processed".
        Dim li_YE As Integer
        Dim li_Recip As Integer
        Dim li_Skipped As Integer
        Dim lo_Recip As Xml.XmlNode
        Dim lo_RecipAL As Xml.XmlNodeList
        Dim lo_Job As Xml.XmlNode
        Dim lo_JobAL As Xml.XmlNodeList
        Dim lo_MetaData As Xml.XmlNode
        Dim lo_At As PayRecord
        Dim lo_Cal As PayrollItem
        Dim lo_Ct As PayJob
        Dim lo_Ctc As PayJobComponent
        Dim lo_ValueRecord As Xml.XmlNode
        Dim lo_ValueRecordLst As Xml.XmlNodeList
        Dim lo_DA As TaxLine2
        Dim lo_VA As Xml.XmlNode
        Dim loImLogMsg As ImportLogReport.ImLogMsgType

        Dim ls_RecipId As String = ""
        Dim ls_CompAbbrev As String = ""
        Dim ls_Value As String

        ' The wait cursor is reset on each of the three early-exit paths and at normal completion.
        Cursor.Current = Cursors.WaitCursor
        lo_PayCmd.Connection = AppState.Company.Connection

        ' A new log is created on every run, so messages from an earlier import or from SetLog
        ' never carry over.
        mo_myLog = New ImportLogReport.ImLogType
        mo_myLog.MsgAL = New ArrayList
        ' Tags the log with this import's identifier from the shared enum.
        mo_myLog.Identifier = RenbeTix.Support.cEnum.ImIdentifier.bf_mi1099

        'Verify YE
        If ad_PayDate.Year.ToString = AppState.Program.Year Then
            'Version number check
            lo_MetaData = ao_Doc.SelectSingleNode("//MetaData")
            ' A missing MetaData or Version element leaves an empty string. An empty string sorts
            ' before "1.0" in the string comparison below, so the import stops with the version
            ' message.
            If IsNothing(lo_MetaData) OrElse IsNothing(lo_MetaData.SelectSingleNode("Version")) Then
                ls_Value = ""
            Else
                ls_Value = lo_MetaData.SelectSingleNode("Version").InnerText
            End If
            ' This is a string comparison, not a numeric one, and it is made under the project's
            ' Option Compare setting.
            If ls_Value < "1.0" Then
                ' With SimpleMsgOnly set, the log carries only this one message and no per-record
                ' entries.
                mo_myLog.SimpleMsgOnly = True
                mo_myLog.SimpleMsg = "The import file's version number is incompatible."
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            'Assign more variables
            li_Count = 0
            li_Skipped = 0
            li_YE = 0

            ' The outer loop takes its enumerator from this list when the For Each begins. The
            ' later reassignment of lo_JobAL to a record's Job nodes therefore does not change
            ' which records are iterated.
            lo_JobAL = ao_Doc.SelectNodes("//Form1099_Record")
            ' If the file has no records, the import stops before the progress bar is started, so
            ' ProgressEnd is not needed on this path.
            If lo_JobAL.Count = 0 Then
                mo_myLog.SimpleMsgOnly = True
                mo_myLog.SimpleMsg = "There is no Form 1099 data in the file."
                Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' The progress maximum is the number of records, and ProgressUpdate advances it by one
            ' per record.
            AppState.MainForm.ProgressStart("Processing:", lo_JobAL.Count)
            For Each lo_Job In lo_JobAL
                lb_SkipRecord = False
                li_Count = li_Count + 1
                AppState.MainForm.ProgressUpdate(li_Count, "")

                'Find recipient
                'SSN
                If IsNothing(lo_Job.SelectSingleNode("Recipient_SSAN")) And _
                   IsNothing(lo_Job.SelectSingleNode("Recipient_FEIN")) Then
                    loImLogMsg = New ImportLogReport.ImLogMsgType
                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                    loImLogMsg.RecNum = li_Count
                    loImLogMsg.Verbiage = "Error: Both federal employer Id number and social security number missing from record"
                    mo_myLog.MsgAL.Add(loImLogMsg)
                    lb_SkipRecord = True
                    li_Skipped = li_Skipped + 1
                ElseIf IsNothing(lo_Job.SelectSingleNode("Recipient_FEIN")) Then
                    ' Only SSAN is present here, so the number is validated as a social security
                    ' number before any database lookup.
                    ls_RecipId = lo_Job.SelectSingleNode("Recipient_SSAN").InnerText
                    If cGen.IsValid(ls_RecipId, cEnum.ValidateDataType.SocSecNum, False) = False Then
                        loImLogMsg = New ImportLogReport.ImLogMsgType
                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                        loImLogMsg.RecNum = li_Count
                        loImLogMsg.Verbiage = "Error: Invalid social security number: " & ls_RecipId
                        mo_myLog.MsgAL.Add(loImLogMsg)
                        lb_SkipRecord = True
                        li_Skipped = li_Skipped + 1
                    Else
                        ' A result of 0 means no recipient has this SSN. The record is then logged
                        ' and skipped.
                        li_Recip = Recipient.FindIdBySsn(ls_RecipId)
                        If li_Recip = 0 Then
                            loImLogMsg = New ImportLogReport.ImLogMsgType
                            loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                            loImLogMsg.RecNum = li_Count
                            loImLogMsg.Verbiage = "Error: No recipient found with this social security number: " & ls_RecipId
                            mo_myLog.MsgAL.Add(loImLogMsg)
                            lb_SkipRecord = True
                            li_Skipped = li_Skipped + 1
                        End If
                    End If
                Else
                    ' The FEIN path mirrors the SSN path: validate the format, look up the
                    ' recipient, and skip the record with an error if nothing matches.
                    ls_RecipId = lo_Job.SelectSingleNode("Recipient_FEIN").InnerText
                    If cGen.IsValid(ls_RecipId, cEnum.ValidateDataType.FedEmpId, False) = False Then
                        loImLogMsg = New ImportLogReport.ImLogMsgType
                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                        loImLogMsg.RecNum = li_Count
                        loImLogMsg.Verbiage = "Error: Invalid federal employer Id number: " & ls_RecipId
                        mo_myLog.MsgAL.Add(loImLogMsg)
                        lb_SkipRecord = True
                        li_Skipped = li_Skipped + 1
                    Else
                        li_Recip = Recipient.FindIdByFein(ls_RecipId)
                        If li_Recip = 0 Then
                            loImLogMsg = New ImportLogReport.ImLogMsgType
                            loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                            loImLogMsg.RecNum = li_Count
                            loImLogMsg.Verbiage = "Error: No recipient found with this federal employer Id number: " & ls_RecipId
                            mo_myLog.MsgAL.Add(loImLogMsg)
                            lb_SkipRecord = True
                            li_Skipped = li_Skipped + 1
                        End If
                    End If
                End If

                ' Recipient failures have already added to li_Skipped above, so nothing more is
                ' counted here for them.
                If lb_SkipRecord = False Then
                    'Check for existing record
                    lo_PayCmd.CommandText = _
                        "SELECT COUNT(*) FROM aPa " & _
                          "WHERE Status = 1" & _
                            " AND IdRc = ?" & _
                            " AND PayDate = ?"
                    ' OleDb binds parameters by position to the ? placeholders and ignores their
                    ' names. The IdRc parameter must therefore be added before PayDate, matching
                    ' the order in the WHERE clause.
                    lo_PayCmd.Parameters.Clear()
                    lo_PayCmd.Parameters.Add("@IdRc", Data.OleDb.OleDbType.Integer).Value = li_Recip
                    lo_PayCmd.Parameters.Add("@PayDate", Data.OleDb.OleDbType.Date).Value = ad_PayDate
                    ' Counts rows in aPa with Status 1 for this recipient and pay date. A nonzero
                    ' count means the recipient already has a matching record.
                    li_Id = CInt(lo_PayCmd.ExecuteScalar)
                    ' The record goes ahead when no matching record exists or when the caller
                    ' chose OverWrite. Otherwise it jumps to the final Else and is counted as
                    ' skipped, with no log message.
                    If li_Id = 0 Or _
                        ae_Option = cEnum.ImExistingRecordOption.OverWrite Then
                        'OK we're good
                        lo_At = New PayRecord(ad_PayDate, ad_Beginning, ad_Ending, li_Recip)
                        ' The department abbreviation is upper-cased before the lookup. An unknown
                        ' department only adds a warning: the record is still imported, with no
                        ' department set from the file.
                        If Not IsNothing(lo_Job.SelectSingleNode("Department_Abbreviation")) Then
                            ls_Value = lo_Job.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper
                            li_Id = JobRecord.FindIdByAbbreviation(ls_Value, cEnum.JobType.Department)
                            If li_Id = 0 Then
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Warning: (" & ls_RecipId & "): No department found: " & ls_Value
                                mo_myLog.MsgAL.Add(loImLogMsg)
                            Else
                                lo_At.IdDp = li_Id
                            End If
                        End If
                        ' An unparseable beginning date falls back to ad_Beginning and adds a
                        ' warning. If the element is absent, the constructor's value stays as it
                        ' is.
                        If Not IsNothing(lo_Job.SelectSingleNode("BeginningDate")) Then
                            ls_Value = lo_Job.SelectSingleNode("BeginningDate").InnerText
                            If IsDate(ls_Value) Then
                                lo_At.BeginDate = CDate(ls_Value)
                            Else
                                lo_At.BeginDate = ad_Beginning
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Warning: (" & ls_RecipId & "): Beginning date invalid: " & ls_Value
                                mo_myLog.MsgAL.Add(loImLogMsg)
                            End If
                        End If
                        ' Ending dates follow the same rule as beginning dates, falling back to
                        ' ad_Ending when the text is not a date.
                        If Not IsNothing(lo_Job.SelectSingleNode("EndingDate")) Then
                            ls_Value = lo_Job.SelectSingleNode("EndingDate").InnerText
                            If IsDate(ls_Value) Then
                                lo_At.EndDate = CDate(ls_Value)
                            Else
                                lo_At.EndDate = ad_Ending
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Warning: (" & ls_RecipId & "): Ending date invalid: " & ls_Value
                                mo_myLog.MsgAL.Add(loImLogMsg)
                            End If
                        End If

                        'Load up compensation by hourly, rate
                        lo_RecipAL = lo_Job.SelectNodes("Compensation_Hourly")
                        ' Any top-level hourly element marks the record as paid by component, not
                        ' by job. A later Job element switches this back to True.
                        If lo_RecipAL.Count > 0 Then lo_At.PayByJob = False
                        For Each lo_Recip In lo_RecipAL
                            ' Each hourly element needs an abbreviation and numeric hours. The
                            ' rate is optional, but when present it must be numeric. Each failure
                            ' logs an error and sets the skip flag.
                            If IsNothing(lo_Recip.SelectSingleNode("Compensation_Abbreviation")) Then
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation missing from record"
                                mo_myLog.MsgAL.Add(loImLogMsg)
                                lb_SkipRecord = True
                            Else
                                ' The abbreviation is upper-cased so that matching against the
                                ' recipient's components ignores case. For example, "reg" in the
                                ' file matches a component set up as "Reg".
                                ls_CompAbbrev = lo_Recip.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                If IsNothing(lo_Recip.SelectSingleNode("Compensation_Hours")) Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): No hours for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                ElseIf IsNumeric(lo_Recip.SelectSingleNode("Compensation_Hours").InnerText) = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid hours for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ' When hours are missing or invalid, ldc_Hours keeps its
                                    ' earlier value. That value is never applied, because the skip
                                    ' flag is already set.
                                    ldc_Hours = CDec(lo_Recip.SelectSingleNode("Compensation_Hours").InnerText)
                                End If
                                If IsNothing(lo_Recip.SelectSingleNode("Compensation_Rate")) Then
                                    ' A missing rate is not an error. The sentinel keeps the
                                    ' component's current rate below.
                                    ldc_Rate = -9999D
                                ElseIf IsNumeric(lo_Recip.SelectSingleNode("Compensation_Rate").InnerText) = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid rate for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ldc_Rate = CDec(lo_Recip.SelectSingleNode("Compensation_Rate").InnerText)
                                End If
                            End If

                            If lb_SkipRecord = False Then
                                lb_AbbrevFound = False
                                ' Only the first component whose abbreviation matches is used,
                                ' because of the Exit For. A second component with the same
                                ' abbreviation is never updated.
                                For Each lo_Cal In lo_At.Components
                                    If lo_Cal.Abbreviation.ToUpper = ls_CompAbbrev Then
                                        ' Hours are accepted only by components that use the three
                                        ' hour-based calculations. Any other calculation rejects
                                        ' the element and skips the record.
                                        Select Case lo_Cal.Calculation
                                            Case cEnum.CmpCalculation.Hours, _
                                                 cEnum.CmpCalculation.HoursPieceSales, _
                                                 cEnum.CmpCalculation.HoursPlusExtra
                                                lo_Cal.Hours = ldc_Hours
                                                ' A rate of -9999D means none was supplied. For
                                                ' example, Hours 40 with no Compensation_Rate sets
                                                ' Hours to 40 and leaves Rate unchanged.
                                                If ldc_Rate <> -9999D Then lo_Cal.Rate = ldc_Rate
                                            Case Else
                                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                                loImLogMsg.RecNum = li_Count
                                                loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation cannot accept hours, pieces, or sales: " & ls_CompAbbrev
                                                mo_myLog.MsgAL.Add(loImLogMsg)
                                                lb_SkipRecord = True
                                        End Select
                                        lb_AbbrevFound = True
                                        Exit For
                                    End If
                                Next
                                ' An abbreviation that is not among the record's components skips
                                ' the whole record.
                                If lb_AbbrevFound = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation not in recipient's setup: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                End If
                            End If
                        Next

                        ' Totals are computed after the hourly components are set, and only if
                        ' nothing has failed so far. The amount-based components are applied after
                        ' this call.
                        If lb_SkipRecord = False Then lo_At.CalculateTotals(True)

                        'Load up compensation by amount
                        lo_RecipAL = lo_Job.SelectNodes("Compensation_Amount")
                        ' As with the hourly elements, any top-level amount element switches the
                        ' record to component pay unless Job elements follow.
                        If lo_RecipAL.Count > 0 Then lo_At.PayByJob = False
                        For Each lo_Recip In lo_RecipAL
                            If IsNothing(lo_Recip.SelectSingleNode("Compensation_Abbreviation")) Then
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation missing from record"
                                mo_myLog.MsgAL.Add(loImLogMsg)
                                lb_SkipRecord = True
                            Else
                                ls_CompAbbrev = lo_Recip.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                ' This looks for a Compensation_Amount child inside a
                                ' Compensation_Amount element, so the file must nest the amount
                                ' under an element of the same name.
                                If IsNothing(lo_Recip.SelectSingleNode("Compensation_Amount")) Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): No amount for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                ElseIf IsNumeric(lo_Recip.SelectSingleNode("Compensation_Amount").InnerText) = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid amount for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ldc_Amount = CDec(lo_Recip.SelectSingleNode("Compensation_Amount").InnerText)
                                End If
                            End If

                            ' Amounts go only to components with the Amount or AmountPlusExtra
                            ' calculation. Any other calculation is an error that skips the
                            ' record.
                            If lb_SkipRecord = False Then
                                lb_AbbrevFound = False
                                For Each lo_Cal In lo_At.Components
                                    If lo_Cal.Abbreviation.ToUpper = ls_CompAbbrev Then
                                        Select Case lo_Cal.Calculation
                                            Case cEnum.CmpCalculation.Amount, _
                                                 cEnum.CmpCalculation.AmountPlusExtra
                                                lo_Cal.Amount = ldc_Amount
                                            Case Else
                                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                                loImLogMsg.RecNum = li_Count
                                                loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation cannot accept an amount: " & ls_CompAbbrev
                                                mo_myLog.MsgAL.Add(loImLogMsg)
                                                lb_SkipRecord = True
                                        End Select
                                        lb_AbbrevFound = True
                                        Exit For
                                    End If
                                Next
                                If lb_AbbrevFound = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation not in recipient's setup: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                End If
                            End If
                        Next

                        'Load up jobs
                        lo_JobAL = lo_Job.SelectNodes("Job")
                        ' Job elements take precedence. When any are present, the record is paid
                        ' by job, whatever the earlier compensation elements set.
                        If lo_JobAL.Count > 0 Then lo_At.PayByJob = True
                        For Each lo_Recip In lo_JobAL
                            'Job
                            lo_Ct = New PayJob(lo_At.Id, lo_At.IdRc)
                            ' A missing job code abbreviation defaults to Id 1. An abbreviation
                            ' that is present but not found is an error that skips the record.
                            If IsNothing(lo_Recip.SelectSingleNode("JobCode_Abbreviation")) Then
                                lo_Ct.IdJ1 = 1
                            Else
                                ls_Value = lo_Recip.SelectSingleNode("JobCode_Abbreviation").InnerText
                                li_Id = JobRecord.FindIdByAbbreviation(ls_Value, cEnum.JobType.JobName)
                                If li_Id = 0 Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Job code not found: " & ls_Value
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    lo_Ct.IdJ1 = li_Id
                                End If
                            End If

                            'Class
                            If IsNothing(lo_Recip.SelectSingleNode("JobClass_Abbreviation")) Then
                                lo_Ct.IdJ2 = 1
                            Else
                                ls_Value = lo_Recip.SelectSingleNode("JobClass_Abbreviation").InnerText
                                li_Id = JobRecord.FindIdByAbbreviation(ls_Value, cEnum.JobType.JobClass)
                                If li_Id = 0 Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Job class not found: " & ls_Value
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    lo_Ct.IdJ2 = li_Id
                                End If
                            End If

                            'Category
                            If IsNothing(lo_Recip.SelectSingleNode("JobCategory_Abbreviation")) Then
                                lo_Ct.IdJ3 = 1
                            Else
                                ls_Value = lo_Recip.SelectSingleNode("JobCategory_Abbreviation").InnerText
                                li_Id = JobRecord.FindIdByAbbreviation(ls_Value, cEnum.JobType.JobCategory)
                                If li_Id = 0 Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Job category not found: " & ls_Value
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    lo_Ct.IdJ3 = li_Id
                                End If
                            End If

                            'Compensation by hourly, rate
                            lo_RecipAL = lo_Recip.SelectNodes("Compensation_Hourly")
                            For Each lo_ValueRecord In lo_RecipAL
                                If IsNothing(lo_ValueRecord.SelectSingleNode("Compensation_Abbreviation")) Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation missing from record"
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ls_CompAbbrev = lo_ValueRecord.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                    If IsNothing(lo_ValueRecord.SelectSingleNode("Compensation_Hours")) Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): No hours for: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    ElseIf IsNumeric(lo_ValueRecord.SelectSingleNode("Compensation_Hours").InnerText) = False Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid hours for: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    Else
                                        ldc_Hours = CDec(lo_ValueRecord.SelectSingleNode("Compensation_Hours").InnerText)
                                    End If
                                    If IsNothing(lo_ValueRecord.SelectSingleNode("Compensation_Rate")) Then
                                        ldc_Rate = -9999D
                                    ElseIf IsNumeric(lo_ValueRecord.SelectSingleNode("Compensation_Rate").InnerText) = False Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid rate for: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    Else
                                        ldc_Rate = CDec(lo_ValueRecord.SelectSingleNode("Compensation_Rate").InnerText)
                                    End If
                                End If

                                If lb_SkipRecord = False Then
                                    lb_AbbrevFound = False
                                    ' Matching works as at the record level: case-insensitive,
                                    ' first match only, and hours accepted only for hour-based
                                    ' calculations.
                                    For Each lo_Ctc In lo_Ct.JbCmpAL
                                        If lo_Ctc.Abbreviation.ToUpper = ls_CompAbbrev Then
                                            Select Case lo_Ctc.Calculation
                                                Case cEnum.CmpCalculation.Hours, _
                                                     cEnum.CmpCalculation.HoursPieceSales, _
                                                     cEnum.CmpCalculation.HoursPlusExtra
                                                    lo_Ctc.Hours = ldc_Hours
                                                    If ldc_Rate <> -9999D Then lo_Ctc.Rate = ldc_Rate
                                                Case Else
                                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                                    loImLogMsg.RecNum = li_Count
                                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation cannot accept hours, pieces, or sales: " & ls_CompAbbrev
                                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                                    lb_SkipRecord = True
                                            End Select
                                            lb_AbbrevFound = True
                                            Exit For
                                        End If
                                    Next
                                    If lb_AbbrevFound = False Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation not in recipient's setup: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    End If
                                End If
                            Next

                            'Compensation by amount
                            lo_RecipAL = lo_Recip.SelectNodes("Compensation_Amount")
                            For Each lo_ValueRecord In lo_RecipAL
                                If IsNothing(lo_ValueRecord.SelectSingleNode("Compensation_Abbreviation")) Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation missing from record"
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ls_CompAbbrev = lo_ValueRecord.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                    If IsNothing(lo_ValueRecord.SelectSingleNode("Compensation_Amount")) Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): No amount for: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    ElseIf IsNumeric(lo_ValueRecord.SelectSingleNode("Compensation_Amount").InnerText) = False Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid amount for: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    Else
                                        ldc_Amount = CDec(lo_ValueRecord.SelectSingleNode("Compensation_Amount").InnerText)
                                    End If
                                End If

                                If lb_SkipRecord = False Then
                                    lb_AbbrevFound = False
                                    For Each lo_Ctc In lo_Ct.JbCmpAL
                                        If lo_Ctc.Abbreviation.ToUpper = ls_CompAbbrev Then
                                            Select Case lo_Ctc.Calculation
                                                Case cEnum.CmpCalculation.Amount, _
                                                     cEnum.CmpCalculation.AmountPlusExtra
                                                    lo_Ctc.Amount = ldc_Amount
                                                Case Else
                                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                                    loImLogMsg.RecNum = li_Count
                                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation cannot accept an amount: " & ls_CompAbbrev
                                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                                    lb_SkipRecord = True
                                            End Select
                                            lb_AbbrevFound = True
                                            Exit For
                                        End If
                                    Next
                                    If lb_AbbrevFound = False Then
                                        loImLogMsg = New ImportLogReport.ImLogMsgType
                                        loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                        loImLogMsg.RecNum = li_Count
                                        loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Compensation not in recipient's setup: " & ls_CompAbbrev
                                        mo_myLog.MsgAL.Add(loImLogMsg)
                                        lb_SkipRecord = True
                                    End If
                                End If
                            Next

                            ' A job joins the record only if nothing has failed so far in the
                            ' record. After a failure, later jobs are not added either, and the
                            ' record ends up skipped.
                            If lb_SkipRecord = False Then lo_At.Jobs.Add(lo_Ct)
                        Next

                        ' For job-based pay, every job is recalculated first, then the hours are
                        ' aggregated onto the record, and totals are recomputed last. The order
                        ' matters because each step uses the results of the one before.
                        ' Component-based records skip this block.
                        If lb_SkipRecord = False AndAlso lo_At.PayByJob = True Then
                            For Each lo_Ct In lo_At.Jobs
                                lo_Ct.Recalculate()
                            Next
                            lo_At.AggregateHours()
                            lo_At.CalculateTotals(True)
                        End If

                        'Load up taxes
                        lo_ValueRecordLst = lo_Job.SelectNodes("Tax")
                        For Each lo_VA In lo_ValueRecordLst
                            If IsNothing(lo_VA.SelectSingleNode("Tax_Abbreviation")) Then
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Tax missing from record: " & ls_Value
                                mo_myLog.MsgAL.Add(loImLogMsg)
                                lb_SkipRecord = True
                            Else
                                ' The tax abbreviation is upper-cased so that it matches the
                                ' record's tax lines regardless of case.
                                ls_CompAbbrev = lo_VA.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper
                                If IsNothing(lo_VA.SelectSingleNode("Tax_Amount")) Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): No amount for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                ElseIf IsNumeric(lo_VA.SelectSingleNode("Tax_Amount").InnerText) = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid amount for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ldc_Amount = CDec(lo_VA.SelectSingleNode("Tax_Amount").InnerText)
                                End If
                            End If

                            If lb_SkipRecord = False Then
                                lb_AbbrevFound = False
                                ' Only the first tax line with a matching abbreviation is changed.
                                For Each lo_DA In lo_At.Taxes
                                    If lo_DA.Abbreviation.ToUpper = ls_CompAbbrev Then
                                        ' Every calculation code except 5 is raised by 1000 before
                                        ' the imported amount is set. For example, a line with
                                        ' calculation 2 becomes 1002 and takes the file's amount,
                                        ' while a line with calculation 5 keeps 5.
                                        Select Case lo_DA.Calculation
                                            Case 5
                                            Case Else
                                                lo_DA.Calculation += 1000
                                        End Select
                                        lo_DA.Amount = ldc_Amount
                                        lb_AbbrevFound = True
                                        Exit For
                                    End If
                                Next
                                ' A tax abbreviation with no matching line on the record skips the
                                ' record.
                                If lb_AbbrevFound = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Tax not in recipient's setup: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                End If
                            End If
                        Next

                        'Load up deductions
                        lo_ValueRecordLst = lo_Job.SelectNodes("Deduction")
                        For Each lo_VA In lo_ValueRecordLst
                            If IsNothing(lo_VA.SelectSingleNode("Deduction_Abbreviation")) Then
                                loImLogMsg = New ImportLogReport.ImLogMsgType
                                loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                loImLogMsg.RecNum = li_Count
                                loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Deduction missing from record: " & ls_Value
                                mo_myLog.MsgAL.Add(loImLogMsg)
                                lb_SkipRecord = True
                            Else
                                ls_CompAbbrev = lo_VA.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper
                                If IsNothing(lo_VA.SelectSingleNode("Deduction_Amount")) Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): No amount for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                ElseIf IsNumeric(lo_VA.SelectSingleNode("Deduction_Amount").InnerText) = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Invalid amount for: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                Else
                                    ldc_Amount = CDec(lo_VA.SelectSingleNode("Deduction_Amount").InnerText)
                                End If
                            End If

                            If lb_SkipRecord = False Then
                                lb_AbbrevFound = False
                                For Each lo_DA In lo_At.Taxes
                                    If lo_DA.Abbreviation.ToUpper = ls_CompAbbrev Then
                                        ' The calculation code is adjusted as for taxes: every
                                        ' code except 5 is raised by 1000 before the amount is
                                        ' assigned.
                                        Select Case lo_DA.Calculation
                                            Case 5
                                            Case Else
                                                lo_DA.Calculation += 1000
                                        End Select
                                        lo_DA.Amount = ldc_Amount
                                        lb_AbbrevFound = True
                                        Exit For
                                    End If
                                Next
                                If lb_AbbrevFound = False Then
                                    loImLogMsg = New ImportLogReport.ImLogMsgType
                                    loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                                    loImLogMsg.RecNum = li_Count
                                    loImLogMsg.Verbiage = "Error: (" & ls_RecipId & "): Deduction not in recipient's setup: " & ls_CompAbbrev
                                    mo_myLog.MsgAL.Add(loImLogMsg)
                                    lb_SkipRecord = True
                                End If
                            End If
                        Next

                        ' CalculateTotals runs with False here, after all taxes and deductions are
                        ' applied, and before net pay is checked.
                        If lb_SkipRecord = False Then
                            lo_At.CalculateTotals(False)

                            ' The net-pay filters apply only when their flags are True. For
                            ' example, a net of 0 with ae_ZeroNet False is saved, and a net of
                            ' -12.50 with ae_NegativeNet True is counted as skipped without a log
                            ' message.
                            If lo_At.NetPay = 0D And ae_ZeroNet = True Then
                                li_Skipped = li_Skipped + 1
                            ElseIf lo_At.NetPay < 0D And ae_NegativeNet = True Then
                                li_Skipped = li_Skipped + 1
                            Else
                                ' Only this branch saves, so li_YE counts exactly the records that
                                ' were written.
                                lo_At.Save()
                                li_YE = li_YE + 1
                            End If
                        Else
                            ' A record that failed any check after the recipient was found is
                            ' counted here once, however many errors it logged.
                            li_Skipped = li_Skipped + 1
                        End If
                    Else
                        ' An existing active record without the OverWrite option lands here, with
                        ' no log message.
                        li_Skipped = li_Skipped + 1
                    End If
                End If
            Next

            'Summary
            loImLogMsg = New ImportLogReport.ImLogMsgType
            ' A blank entry separates the per-record messages from the three summary counts.
            loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Blank
            mo_myLog.MsgAL.Add(loImLogMsg)

            loImLogMsg = New ImportLogReport.ImLogMsgType
            ' Count entries carry their number in RecNum instead of a record position. Because
            ' each record adds to exactly one counter, records in import always equal records
            ' skipped plus records processed.
            loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
            loImLogMsg.Verbiage = "Records in import: "
            loImLogMsg.RecNum = li_Count
            mo_myLog.MsgAL.Add(loImLogMsg)

            loImLogMsg = New ImportLogReport.ImLogMsgType
            loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
            loImLogMsg.Verbiage = "Records skipped: "
            loImLogMsg.RecNum = li_Skipped
            mo_myLog.MsgAL.Add(loImLogMsg)

            loImLogMsg = New ImportLogReport.ImLogMsgType
            loImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
            loImLogMsg.Verbiage = "Records processed: "
            loImLogMsg.RecNum = li_YE
            mo_myLog.MsgAL.Add(loImLogMsg)

            ' The progress display is closed only on this path. The early exits above return
            ' before ProgressStart is called.
            AppState.MainForm.ProgressEnd()
            Cursor.Current = Cursors.Default
        Else
            ' A pay date outside the program year leaves only this message, and the file is not
            ' read at all.
            mo_myLog.SimpleMsgOnly = True
            mo_myLog.SimpleMsg = "The paydate must be in " & AppState.Program.Year
            Cursor.Current = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Renders the shared log from the most recent DoImport or SetLog call. Calling it before
    ''' either one passes an unset log to WriteLog.
    ''' </summary>
    Public Shared Sub ShowReport()
        Dim lo_Report As New ImportLogReport
        lo_Report.WriteLog(mo_myLog)
    End Sub
End Class
End Namespace
