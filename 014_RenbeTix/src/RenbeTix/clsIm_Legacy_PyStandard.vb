' Imports a 96-byte fixed-width payroll file and turns its records into saved paychecks, one per
' valid employee. The constructor only stores the file path and the pay dates, and DoImport then
' does all the work in several passes over the open file. Each record's one-character Active field
' records its progress: "A" is waiting, "V" has passed validation and "P" has been imported.
' Records of employees who fail validation are set back to "A", so a later run can pick them up
' again, while "P" records are only counted. Every message goes into the shared log, which
' ShowReport writes out, so ShowReport is meant to run after DoImport.
Imports System.IO
Imports Reports
Imports RenbeTix.Support

Namespace RenbeTix
Public Class clsIm_Legacy_PyStandard
  ''' <summary>
  ''' Layout of one record in the file. The widths add up to 1+11+10+10+10+10+8+8+26+2 = 96, which
  ''' matches the record length used by FileOpen, and CrLf takes bytes 95 and 96. The hour and rate
  ''' fields are text and are parsed with IsNumeric and CDec when they are used.
  ''' </summary>
  Private Structure PyStandardType
    <VBFixedString(1)> Dim Active As String
    <VBFixedString(11)> Dim SSAN As String
    <VBFixedString(10)> Dim RgHours As String
    <VBFixedString(10)> Dim RgRate As String
    <VBFixedString(10)> Dim OvHours As String
    <VBFixedString(10)> Dim OvRate As String
    <VBFixedString(8)> Dim Dept As String
    <VBFixedString(8)> Dim Job As String
    <VBFixedString(26)> Dim Pad As String
    <VBFixedString(2)> Dim CrLf As String
  End Structure

  ''' <summary>
  ''' Summary for each distinct employee found while reading the file. It collects the results of
  ''' every check over all of that employee's records, and the later passes use it to decide which
  ''' records are reset, counted or imported.
  ''' </summary>
  Private Structure ImEmType
    Dim Id As Integer
    Dim SSAN As String
    Dim IsValid As Boolean
    Dim IsPayByJob As Boolean
    ''' <summary>
    ''' Filled from the employee lookup during the first pass, but no later pass in DoImport reads
    ''' it.
    ''' </summary>
    Dim Frequency As cEnum.Frequency
    ''' <summary>
    ''' Overwritten by each of the employee's records, so the department of the last record checked
    ''' is the one given to the paycheck.
    ''' </summary>
    Dim IdDp As Integer
    Dim RecordCount As Integer
    Dim Problem As ppEmProblem
    ''' <summary>
    ''' Sized to two slots: 0 holds regular pay and 1 holds overtime. Flag becomes true at the first
    ''' record with hours above zero, and Rate keeps that record's rate so later records can be
    ''' compared with it.
    ''' </summary>
    Dim Income() As ImIncome
  End Structure

  Private Structure ImIncome
    Dim Flag As Boolean
    Dim Rate As Decimal
  End Structure

  ''' <summary>
  ''' Only one problem is kept for each employee, and a later check overwrites an earlier one, so
  ''' the log names the last problem found.
  ''' </summary>
  Private Enum ppEmProblem
    None
    NoDepartment
    NoJobCode
    MultiRateNoJob
  End Enum

  ''' <summary>
  ''' Shared, so that the shared ShowReport can read it. Each call to DoImport replaces it with a
  ''' new log.
  ''' </summary>
  Private Shared cmvImLog As ImportLogReport.ImLogType
  Private cmvFileSpec As String
  Private cmvPayDate, cmvBeginning, cmvEnding As DateTime
  Public Sub New(ByVal as_FileSpec As String, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date, ByVal ad_Ending As Date)
    cmvFileSpec = as_FileSpec
    cmvPayDate = ad_PayDate
    cmvBeginning = ad_Beginning
    cmvEnding = ad_Ending
  End Sub

  ''' <summary>
  ''' Each early exit sets SimpleMsgOnly, so the report shows only that single message. Apart from
  ''' the format check, these exits happen before the file is opened.
  ''' </summary>
  Public Sub DoImport()

    Dim lo_Ph As PayCheck
    Dim lo_Pg As PayrollIncome
    Dim lo_Pj As PayrollJobIncrement
    Dim lo_Pr As PayrollJob
    ' Slot 0 is never filled, because EmCount is incremented before it is used as an index.
    ' Employees therefore sit at indices 1 to EmCount, and GetUpperBound(0) equals EmCount.
    Dim la_Fields(0) As ImEmType
    Dim lds_Record As PyStandardType
    Dim id_Pr As Employee.EmPayrollImportType
    Dim lmsg_Work As ImportLogReport.ImLogMsgType
    Dim ls_DeptCode As String
    Dim lb_Process As Boolean
    Dim lb_FirstRec As Boolean
    Dim ld_HoursX As Decimal
    Dim ld_RateX As Decimal

    Dim FNum As Integer
    Dim RecCount As Integer
    Dim px As Integer
    Dim EmCount As Integer
    Dim pntx As Integer
    Dim pnty As Integer
    Dim AddCount As Integer
    Dim ii As Integer
    Dim doit As Boolean

    lo_Ph = Nothing
    Cursor.Current = Cursors.WaitCursor

    lds_Record = New PyStandardType

    cmvImLog = New ImportLogReport.ImLogType
    cmvImLog.MsgAL = New ArrayList
    cmvImLog.Identifier = cEnum.ImIdentifier.PayTplusLeg

    ' Compares the pay date's year, as a string, with the program's year.
    If cmvPayDate.Year.ToString <> AppState.Program.Year Then
      cmvImLog.SimpleMsgOnly = True
      cmvImLog.SimpleMsg = "The paydate must be in " & AppState.Program.Year
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    If Not File.Exists(cmvFileSpec) Then
      cmvImLog.SimpleMsgOnly = True
      cmvImLog.SimpleMsg = cmvFileSpec & vbCrLf & vbCrLf
      cmvImLog.SimpleMsg += "This file doesn't exist.  Check the file name."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    '*** open the file
    FNum = FreeFile()
    Try
      ' Random mode with a record length of 96 lets FileGet and FilePut address a record by its
      ' number. ReadWrite is needed because the status byte is rewritten in place.
      FileOpen(FNum, cmvFileSpec, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Default, 96)
      ' A 960-byte file gives 10 records. CInt rounds when the length is not an exact multiple of
      ' 96.
      RecCount = CInt(FileLen(cmvFileSpec) / 96)
    Catch Ex As Exception
      cmvImLog.SimpleMsgOnly = True
      cmvImLog.SimpleMsg = "Unable to open the file."
      Cursor.Current = Cursors.Default
      Exit Sub
    End Try

    FileGet(FNum, lds_Record, 1)
    ' Only the first record's CR/LF is checked. A wrong record length would put other bytes in
    ' positions 95 and 96.
    If CType(lds_Record.CrLf, String) <> vbCrLf Then
      '*** invalid file format
      FileClose(FNum)
      cmvImLog.SimpleMsgOnly = True
      cmvImLog.SimpleMsg = "Invalid file format!" & vbCrLf & vbCrLf
      cmvImLog.SimpleMsg += "There is no carriage-return/line-feed in positions 95 and 96." & vbCrLf
      cmvImLog.SimpleMsg += "This generally indicates that the record length is not 96 bytes."
      Cursor.Current = Cursors.Default
      Exit Sub
    Else
      cmvImLog.SimpleMsgOnly = False
      AppState.MainForm.ProgressStart("Importing Payroll Data:", RecCount)
      For px = 1 To RecCount
        AppState.MainForm.ProgressUpdate(px, "")
        FileGet(FNum, lds_Record, px)
        ' Only records marked "A" are checked. Records marked "P" by an earlier run are left as
        ' they are.
        If CType(lds_Record.Active, String) = "A" Then
          '*** active record
          id_Pr = Employee.FindForPayrollImport(CStr(lds_Record.SSAN))
          ' An Id of 0 means that no employee matched the SSN.
          If id_Pr.Id = 0 Then
            '*** no employee with this id
            lb_Process = False
            lmsg_Work = New ImportLogReport.ImLogMsgType
            lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Record
            lmsg_Work.RecNum = px
            lmsg_Work.Verbiage = "No employee found with social security number " & CStr(lds_Record.SSAN)
            cmvImLog.MsgAL.Add(lmsg_Work)
          ElseIf id_Pr.Status <> cEnum.Status.Active Then
            lb_Process = False
            lmsg_Work = New ImportLogReport.ImLogMsgType
            lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Record
            lmsg_Work.RecNum = px
            lmsg_Work.Verbiage = "Employee with social security number " & CStr(lds_Record.SSAN) & " is not active"
            cmvImLog.MsgAL.Add(lmsg_Work)
          Else
            lb_Process = True
            doit = True
            ' Linear search for an existing entry. When a match is found, Exit For leaves ii on
            ' that entry, so the code below updates it. Otherwise ii becomes the new index,
            ' EmCount.
            If EmCount > 0 Then
              For ii = 0 To la_Fields.GetUpperBound(0)
                If la_Fields(ii).SSAN = CStr(lds_Record.SSAN) Then
                  doit = False
                  Exit For
                End If
              Next
            End If
            If doit Then
              EmCount += 1
              ii = EmCount
              ReDim Preserve la_Fields(EmCount)
              la_Fields(ii).Id = id_Pr.Id
              la_Fields(ii).SSAN = CStr(lds_Record.SSAN)
              la_Fields(ii).IsValid = True
              la_Fields(ii).IsPayByJob = id_Pr.PayByJob
              la_Fields(ii).Frequency = id_Pr.Frequency
              la_Fields(ii).Problem = ppEmProblem.None
              ReDim la_Fields(ii).Income(1)
            End If
            '*** count the number of records
            la_Fields(ii).RecordCount += 1
            ' Department and job checks run only when job accounting is enabled. A blank code is
            ' looked up as "<None>".
            If AppState.Program.Feature(cEnum.ProgramFeature.JobAccounting) = True Then
              '*** check that we already have this department
              ls_DeptCode = CStr(lds_Record.Dept).Trim
              If ls_DeptCode = "" Then ls_DeptCode = "<None>"
              la_Fields(ii).IdDp = JobRecord.FindIdByAbbreviation(ls_DeptCode, cEnum.JobType.Department)
              ' Once IsValid is false it stays false, so a single bad record invalidates all of
              ' the employee's records.
              If la_Fields(ii).IdDp = 0 Then
                la_Fields(ii).IsValid = False
                la_Fields(ii).Problem = ppEmProblem.NoDepartment
                lmsg_Work = New ImportLogReport.ImLogMsgType
                lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Record
                lmsg_Work.RecNum = px
                lmsg_Work.Verbiage = "Department not found: " & ls_DeptCode
                cmvImLog.MsgAL.Add(lmsg_Work)
              End If
            End If
            If AppState.Program.Feature(cEnum.ProgramFeature.JobAccounting) = True Then
              '*** check that we already have this job code
              ls_DeptCode = CStr(lds_Record.Job).Trim
              If ls_DeptCode = "" Then ls_DeptCode = "<None>"
              If JobRecord.FindIdByAbbreviation(ls_DeptCode, cEnum.JobType.Job) = 0 Then
                la_Fields(ii).IsValid = False
                la_Fields(ii).Problem = ppEmProblem.NoJobCode
                lmsg_Work = New ImportLogReport.ImLogMsgType
                lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Record
                lmsg_Work.RecNum = px
                lmsg_Work.Verbiage = "Job code not found: " & ls_DeptCode
                cmvImLog.MsgAL.Add(lmsg_Work)
              End If
            End If
            ' Records of an employee who fails a check later may already have been marked "V"
            ' here. The third pass sets those records back to "A".
            If la_Fields(ii).IsValid = True Then
              '*** mark this record as 'valid'
              lds_Record.Active = "V"
              FilePut(FNum, lds_Record, px)
            End If
          End If
        End If
      Next px
      AppState.MainForm.ProgressEnd()

      ' Second pass, for employees not paid by job. Every record with hours above zero must share
      ' one regular rate, and likewise one overtime rate. For example, 40 h at 15.00 followed by 8
      ' h at 15.00 passes, while 40 h at 15.00 followed by 5 h at 17.50 sets MultiRateNoJob.
      ' Records with zero or non-numeric hours are ignored.
      If EmCount > 0 Then
        '*** now check that all records for this person are the same rate
        AppState.MainForm.ProgressStart("Importing Payroll Data:", la_Fields.GetUpperBound(0))
        For ii = 1 To la_Fields.GetUpperBound(0)
          AppState.MainForm.ProgressUpdate(ii, "")
          If la_Fields(ii).IsValid And la_Fields(ii).RecordCount > 0 And Not la_Fields(ii).IsPayByJob Then
            For px = 1 To RecCount
              FileGet(FNum, lds_Record, px)
              ' SSNs are compared after trimming, both here and in the later passes.
              If CType(lds_Record.Active, String) = "V" And CType(lds_Record.SSAN, String).Trim = la_Fields(ii).SSAN.Trim Then
                '*** get the hours and rates
                If IsNumeric(lds_Record.RgHours) Then
                  ld_HoursX = CDec(lds_Record.RgHours)
                Else
                  ld_HoursX = 0D
                End If
                If IsNumeric(lds_Record.RgRate) Then
                  ld_RateX = CDec(lds_Record.RgRate)
                Else
                  ld_RateX = 0D
                End If
                ' The first record with hours sets the reference rate. After that, a record only
                ' fails when it has hours and a different rate.
                If Not la_Fields(ii).Income(0).Flag Then
                  If ld_HoursX > 0 Then
                    la_Fields(ii).Income(0).Flag = True
                    la_Fields(ii).Income(0).Rate = ld_RateX
                  End If
                ElseIf ld_HoursX > 0D And la_Fields(ii).Income(0).Rate <> ld_RateX Then
                  la_Fields(ii).IsValid = False
                  la_Fields(ii).Problem = ppEmProblem.MultiRateNoJob
                End If
                If IsNumeric(lds_Record.OvHours) Then
                  ld_HoursX = CDec(lds_Record.OvHours)
                Else
                  ld_HoursX = 0D
                End If
                If IsNumeric(lds_Record.OvRate) Then
                  ld_RateX = CDec(lds_Record.OvRate)
                Else
                  ld_RateX = 0D
                End If
                If Not la_Fields(ii).Income(1).Flag Then
                  If ld_HoursX > 0 Then
                    la_Fields(ii).Income(1).Flag = True
                    la_Fields(ii).Income(1).Rate = ld_RateX
                  End If
                ElseIf ld_HoursX > 0D And la_Fields(ii).Income(1).Rate <> ld_RateX Then
                  la_Fields(ii).IsValid = False
                  la_Fields(ii).Problem = ppEmProblem.MultiRateNoJob
                End If
              End If
            Next px
          End If
        Next ii
        AppState.MainForm.ProgressEnd()
      End If

      '*** check if we have any invalid personnel left
      '*** if so, mark these records as active and mark the others valid
      pnty = 0
      ' Third pass. "V" records of invalid employees go back to "A" so that the import pass skips
      ' them. pnty counts the "V" records that remain, and pntx counts records that an earlier run
      ' already marked "P".
      pntx = 0
      AppState.MainForm.ProgressStart("Importing Payroll Data:", RecCount)
      For px = 1 To RecCount
        AppState.MainForm.ProgressUpdate(px, "")
        FileGet(FNum, lds_Record, px)
        If CType(lds_Record.Active, String) = "V" Then
          For ii = 1 To la_Fields.GetUpperBound(0)
            If CType(lds_Record.SSAN, String).Trim = la_Fields(ii).SSAN.Trim Then
              If Not la_Fields(ii).IsValid Then
                lds_Record.Active = "A"
                FilePut(FNum, lds_Record, px)
              Else
                pnty += 1
              End If
            End If
          Next ii
        ElseIf CType(lds_Record.Active, String) = "P" Then
          '*** already processed this time
          pntx += 1
        End If
      Next px
      AppState.MainForm.ProgressEnd()

      ' The count of processed records is logged only when it is non-zero, while the count of
      ' valid records is always logged.
      If pntx > 0 Then
        lmsg_Work = New ImportLogReport.ImLogMsgType
        lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Count
        lmsg_Work.RecNum = pntx
        lmsg_Work.Verbiage = "Records already processed:"
        cmvImLog.MsgAL.Add(lmsg_Work)
      End If

      lmsg_Work = New ImportLogReport.ImLogMsgType
      lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Count
      lmsg_Work.RecNum = pnty
      lmsg_Work.Verbiage = "Valid records:"
      cmvImLog.MsgAL.Add(lmsg_Work)

      lmsg_Work = New ImportLogReport.ImLogMsgType
      lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Blank
      cmvImLog.MsgAL.Add(lmsg_Work)

      '*** now, see how many valid employees we actually have
      pnty = 0
      ' Counts the valid employees and adds one log entry for each invalid employee, naming that
      ' employee's last recorded problem.
      AppState.MainForm.ProgressStart("Importing Payroll Data:", la_Fields.GetUpperBound(0))
      For ii = 1 To la_Fields.GetUpperBound(0)
        AppState.MainForm.ProgressUpdate(ii, "")
        If Not la_Fields(ii).IsValid Then
          lmsg_Work = New ImportLogReport.ImLogMsgType
          lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Employee
          lmsg_Work.SSAN = la_Fields(ii).SSAN
          Select Case la_Fields(ii).Problem
            Case ppEmProblem.NoDepartment
              lmsg_Work.Verbiage = "Record with invalid department"
            Case ppEmProblem.NoJobCode
              lmsg_Work.Verbiage = "Record with invalid job code"
            Case ppEmProblem.MultiRateNoJob
              lmsg_Work.Verbiage = "Records with different rates but not payed by job"
            Case Else
              lmsg_Work.Verbiage = ""
          End Select
          cmvImLog.MsgAL.Add(lmsg_Work)
        Else
          pnty += 1
        End If
      Next ii
      AppState.MainForm.ProgressEnd()

      lmsg_Work = New ImportLogReport.ImLogMsgType
      lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Count
      lmsg_Work.RecNum = pnty
      lmsg_Work.Verbiage = "Valid employees:"
      cmvImLog.MsgAL.Add(lmsg_Work)

      '*** at this point, we know how many to process
      AppState.MainForm.ProgressStart("Importing Payroll Data:", la_Fields.GetUpperBound(0))
      ' Final pass. For each valid employee it reads the whole file again, builds one paycheck
      ' from all of that employee's "V" records and marks each of those records "P". The number of
      ' reads grows with records times employees.
      For ii = 1 To la_Fields.GetUpperBound(0)
        AppState.MainForm.ProgressUpdate(ii, "")
        If la_Fields(ii).IsValid Then
          '*** now go through the records and see if we have hours for this employee
          lb_Process = False
          For px = 1 To RecCount
            FileGet(FNum, lds_Record, px)
            If CType(lds_Record.Active, String) = "V" And CType(lds_Record.SSAN, String).Trim = la_Fields(ii).SSAN.Trim Then
              ' The paycheck is created at the first matching record. lb_Process is reused here to
              ' mean that a paycheck exists, so an employee with no matching "V" record gets no
              ' paycheck and is not counted.
              If Not lb_Process Then
                lo_Ph = New PayCheck(cmvPayDate, cmvBeginning, cmvEnding, la_Fields(ii).Id)
                lo_Ph.IdDp = la_Fields(ii).IdDp
                lo_Ph.PayByJob = la_Fields(ii).IsPayByJob
                lb_Process = True
                lb_FirstRec = True
              End If

              ' An employee paid by job gets one PayrollJob per record, keyed on the record's job
              ' code, with dimensions 2 and 3 set to 1. Within it, a zero or non-numeric rate
              ' keeps the default rate, while hours always replace the default hours.
              If la_Fields(ii).IsPayByJob Then
                '*** pay this employee by job
                lo_Pr = New PayrollJob(lo_Ph.Id, lo_Ph.IdEm, lo_Ph.Frequency)
                ls_DeptCode = CStr(lds_Record.Job).Trim
                If ls_DeptCode = "" Then ls_DeptCode = "<None>"
                lo_Pr.Dimension1Id = JobRecord.FindIdByAbbreviation(ls_DeptCode, cEnum.JobType.Job)
                lo_Pr.Dimension2Id = 1
                lo_Pr.Dimension3Id = 1
                For Each lo_Pj In lo_Pr.JbIncAL
                  If lo_Pj.Anchor = cEnum.IncAnchor.Regular Then
                    '*** get the hours and rates
                    If IsNumeric(lds_Record.RgRate) Then
                      ld_RateX = CDec(lds_Record.RgRate)
                    Else
                      ld_RateX = 0D
                    End If
                    If IsNumeric(lds_Record.RgHours) Then
                      ld_HoursX = CDec(lds_Record.RgHours)
                    Else
                      ld_HoursX = 0D
                    End If
                    If ld_RateX <> 0D Then
                      lo_Pj.Rate = ld_RateX
                    End If
                    lo_Pj.Hours = ld_HoursX
                  ElseIf lo_Pj.Anchor = cEnum.IncAnchor.Overtime Then
                    If IsNumeric(lds_Record.OvRate) Then
                      ld_RateX = CDec(lds_Record.OvRate)
                    Else
                      ld_RateX = 0D
                    End If
                    If IsNumeric(lds_Record.OvHours) Then
                      ld_HoursX = CDec(lds_Record.OvHours)
                    Else
                      ld_HoursX = 0D
                    End If
                    If ld_RateX <> 0D Then
                      lo_Pj.Rate = ld_RateX
                    End If
                    lo_Pj.Hours = ld_HoursX
                  End If
                Next
                lo_Pr.CalculateTotals()
                lo_Ph.JobEntries.Add(lo_Pr)
              Else
                ' For other employees, the hours from all records are added into the paycheck's
                ' regular and overtime lines. The second pass has already made sure the rates
                ' agree.
                For Each lo_Pg In lo_Ph.IncAL
                  If lo_Pg.Anchor = cEnum.IncAnchor.Regular Then
                    '*** get the hours and rates
                    If IsNumeric(lds_Record.RgRate) Then
                      ld_RateX = CDec(lds_Record.RgRate)
                    Else
                      ld_RateX = 0D
                    End If
                    If IsNumeric(lds_Record.RgHours) Then
                      ld_HoursX = CDec(lds_Record.RgHours)
                    Else
                      ld_HoursX = 0D
                    End If
                    ' A zero or non-numeric rate keeps the paycheck's existing rate. The first
                    ' record's hours replace the paycheck's hours; later records add to them.
                    If ld_RateX <> 0D Then
                      lo_Pg.Rate = ld_RateX
                    End If
                    If lb_FirstRec Then
                      lo_Pg.Hours = ld_HoursX
                    Else
                      lo_Pg.Hours += ld_HoursX
                    End If
                  ElseIf lo_Pg.Anchor = cEnum.IncAnchor.Overtime Then
                    If IsNumeric(lds_Record.OvRate) Then
                      ld_RateX = CDec(lds_Record.OvRate)
                    Else
                      ld_RateX = 0D
                    End If
                    If IsNumeric(lds_Record.OvHours) Then
                      ld_HoursX = CDec(lds_Record.OvHours)
                    Else
                      ld_HoursX = 0D
                    End If
                    If ld_RateX <> 0D Then
                      lo_Pg.Rate = ld_RateX
                    End If
                    If lb_FirstRec Then
                      lo_Pg.Hours = ld_HoursX
                    Else
                      lo_Pg.Hours += ld_HoursX
                    End If
                  End If
                Next
                ' The first-record flag is cleared only on this branch, because the by-job branch
                ' never reads it.
                lb_FirstRec = False
              End If

              '*** mark the record as processed
              lds_Record.Active = "P"
              ' The record is marked "P" as soon as it is read, before the paycheck is saved at
              ' the end of this employee's scan.
              FilePut(FNum, lds_Record, px)
            End If
          Next px
          If lb_Process Then
            ' Paychecks paid by job are recalculated from their job entries before Calculate runs.
            ' Other paychecks go straight to Calculate(True).
            If lo_Ph.PayByJob Then
              lo_Ph.RecalculateAll()
              lo_Ph.Calculate(False)
            Else
              lo_Ph.Calculate(True)
            End If
            lo_Ph.Save()
            AddCount += 1
          End If
        End If
      Next ii
      AppState.MainForm.ProgressEnd()

      ' The file is closed only here on the success path. The format-check exit closes it
      ' separately.
      FileClose(FNum)

      lmsg_Work = New ImportLogReport.ImLogMsgType
      lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Blank
      cmvImLog.MsgAL.Add(lmsg_Work)

      lmsg_Work = New ImportLogReport.ImLogMsgType
      lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Count
      ' Number of paychecks saved in this run.
      lmsg_Work.RecNum = AddCount
      lmsg_Work.Verbiage = "New Payroll Records:"
      cmvImLog.MsgAL.Add(lmsg_Work)

      lmsg_Work = New ImportLogReport.ImLogMsgType
      lmsg_Work.EntryType = ImportLogReport.ImLogEntryType.Summary
      lmsg_Work.Verbiage = "Import Process Complete"
      cmvImLog.MsgAL.Add(lmsg_Work)

      Cursor.Current = Cursors.Default
      Exit Sub

    End If

  End Sub

  ''' <summary>
  ''' Writes the log of the most recent DoImport, including when that run ended at one of its early
  ''' exits.
  ''' </summary>
  Public Shared Sub ShowReport()
    Dim lui_Imp As New ImportLogReport
    lui_Imp.WriteLog(cmvImLog)
  End Sub

End Class
End Namespace
