' Imports a payroll file of fixed 256-byte records into paychecks for one pay date and pay period,
' and builds an import log that ShowReport later writes out. DoImport opens the file for random
' access and makes several passes over it. First it checks each active record against the
' employee, department and job tables and tags it "V". Next it checks that an employee not paid by
' job keeps one rate per income slot, then puts the records of rejected employees back to "A".
' Last it merges each valid employee's records into one PayCheck and tags them "P". The tags are
' written back into the file, so a later run skips records already imported, and the log sits in a
' shared field that ShowReport reads.
Imports System.IO
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' An instance only holds the import parameters; the one piece of state that outlives a call is the
''' shared log.
''' </summary>
Public Class clsIm_Legacy_PyAdvanced

  ''' <summary>
  ''' Layout of one record as FileGet and FilePut move it. The VBFixedString lengths fix each
  ''' field's width, and they must add up to the 256 passed to FileOpen. The eight
  ''' abbreviation/hours/rate groups are numbered 0 to 7, matching the slots of ImEmType.Income.
  ''' </summary>
  Private Structure PyAdvancedType
    ''' <summary>
    ''' Status tag. Only "A" records are picked up. The import rewrites it to "V" once validated and
    ''' to "P" once applied to a paycheck, and sets the "V" records of rejected employees back to
    ''' "A".
    ''' </summary>
    <VBFixedString(1)> Public Active As String   '  Byte 1
    ''' <summary>
    ''' Key that ties records to an employee; several records may share one SSAN, and they are
    ''' merged into a single paycheck.
    ''' </summary>
    <VBFixedString(11)> Public SSAN As String    '  Byte 2-12
    ' 1
    <VBFixedString(8)> Public Abbreviation0 As String    '  Byte 13-20
    ''' <summary>
    ''' Hours and rates are kept as text; each use goes through IsNumeric, and a non-numeric field
    ''' is read as 0.
    ''' </summary>
    <VBFixedString(10)> Public Hours0 As String          ' 21-30
    <VBFixedString(10)> Public Rate0 As String           ' 31-40
    ' 2
    <VBFixedString(8)> Public Abbreviation1 As String    '  Byte 41-48
    <VBFixedString(10)> Public Hours1 As String          ' 49-58
    <VBFixedString(10)> Public Rate1 As String           ' 59-68
    ' 3
    <VBFixedString(8)> Public Abbreviation2 As String    '  Byte 69-76
    <VBFixedString(10)> Public Hours2 As String          ' 77-86
    <VBFixedString(10)> Public Rate2 As String           ' 87-96
    ' 4
    <VBFixedString(8)> Public Abbreviation3 As String    '  Byte 97-104
    <VBFixedString(10)> Public Hours3 As String          ' 105-114
    <VBFixedString(10)> Public Rate3 As String           ' 115-124
    ' 5
    <VBFixedString(8)> Public Abbreviation4 As String    '  Byte 125-132
    <VBFixedString(10)> Public Hours4 As String          ' 133-142
    <VBFixedString(10)> Public Rate4 As String           ' 143-152
    ' 6
    <VBFixedString(8)> Public Abbreviation5 As String    '  Byte 153-160
    <VBFixedString(10)> Public Hours5 As String          ' 161-170
    <VBFixedString(10)> Public Rate5 As String           ' 171-180
    ' 7
    <VBFixedString(8)> Public Abbreviation6 As String    '  Byte 181-188
    <VBFixedString(10)> Public Hours6 As String          ' 189-198
    <VBFixedString(10)> Public Rate6 As String           ' 199-208
    ' 8
    <VBFixedString(8)> Public Abbreviation7 As String    '  Byte 209-216
    <VBFixedString(10)> Public Hours7 As String          ' 217-226
    <VBFixedString(10)> Public Rate7 As String           ' 227-236
    ' Department
    <VBFixedString(8)> Public Dept As String             ' Byte 237-244
    ' Job data
    <VBFixedString(8)> Public Job As String              ' Byte 245-252
    ''' <summary>
    ''' Filler that brings the record to 254 bytes before the line ending.
    ''' </summary>
    <VBFixedString(2)> Public Pad As String              ' Byte 253-254
    ''' <summary>
    ''' Must hold vbCrLf; DoImport tests it on the first record to catch a file whose record length
    ''' is not 256.
    ''' </summary>
    <VBFixedString(2)> Public CrLf As String             ' Byte 255-256
  End Structure

  ''' <summary>
  ''' Per-slot state for the rate check. Flag turns on at the first record with hours above zero in
  ''' that slot, and Rate keeps that record's rate so later records can be compared with it.
  ''' </summary>
  Private Structure ImIncome
    Public Flag As Boolean
    Public Rate As Decimal
  End Structure

  ''' <summary>
  ''' One entry per distinct employee found in the file, built in the first pass and read by every
  ''' later pass.
  ''' </summary>
  Private Structure ImEmType
    Public Id As Integer
    Public SSAN As String
    ''' <summary>
    ''' Starts True and is cleared by any failed check. Once False, the employee's records are put
    ''' back to "A" and no paycheck is written.
    ''' </summary>
    Public IsValid As Boolean
    ''' <summary>
    ''' Copied from the employee setup. It decides whether the rate check applies and how records
    ''' turn into paycheck entries.
    ''' </summary>
    Public IsPayByJob As Boolean
    Public Frequency As cEnum.Frequency
    ''' <summary>
    ''' Starts as the employee's own department. With the department feature on, a non-blank Dept in
    ''' any record replaces it, so the last such record wins.
    ''' </summary>
    Public IdDp As Integer
    ' This one is just to report, not actually used,
    '  it just shows how many records that the employee
    '  appeared in.
    Public RecordCount As Integer
    ''' <summary>
    ''' Keeps only the latest problem found, because a later check overwrites an earlier one.
    ''' </summary>
    Public Problem As ppEmProblem
    ''' <summary>
    ''' Eight slots, one per income group in a record, sized when the entry is created.
    ''' </summary>
    Public Income() As ImIncome
  End Structure

  ''' <summary>
  ''' Why an employee was rejected; the reporting pass maps it to log text, and None gives blank
  ''' text.
  ''' </summary>
  Private Enum ppEmProblem
    None = 0
    NoDepartment = 1
    NoJobCode = 2
    MultiRateNoJob = 3
  End Enum

  Private ms_FileSpec As String
  ''' <summary>
  ''' Passed unchanged to every PayCheck that is created.
  ''' </summary>
  Private md_PayDate, md_Beginning, md_Ending As Date
  ''' <summary>
  ''' Shared so that the Shared ShowReport can reach it. Each DoImport call replaces it, so all
  ''' instances share one log.
  ''' </summary>
  Private Shared mm_ImLog As ImportLogReport.ImLogType

  ''' <summary>
  ''' Only stores the arguments; nothing is checked or opened until DoImport.
  ''' </summary>
  Public Sub New(ByVal as_FileSpec As String, ByVal ad_PayDate As Date, _
    ByVal ad_Beginning As Date, ByVal ad_Ending As Date)

    ms_FileSpec = as_FileSpec
    md_PayDate = ad_PayDate
    md_Beginning = ad_Beginning
    md_Ending = ad_Ending

  End Sub

  ''' <summary>
  ''' Runs the validation passes, the reporting and the import in that order, leaving every message
  ''' in mm_ImLog. A bad pay year, a missing or unopenable file and a wrong record length are
  ''' reported through the log rather than thrown.
  ''' </summary>
  Public Sub DoImport()

    Dim lco_EmployeePayroll As PayCheck = Nothing
    Dim lco_EmployeeIncome As PayrollIncome
    Dim lco_EmployeeGroupIncome As PayrollJob
    Dim lco_EmployeeGroupIncomeItem As PayrollJobIncrement
    ' For the current employee, the incomes whose Amount a record has already overwritten, so that
    ' later records add to them instead of replacing them.
    Dim lal_AmountSet As ArrayList = Nothing
    Dim lmb_NewEmployee As Boolean
    Dim lmb_GotOne As Boolean
    Dim lmb_AllDone As Boolean
    Dim lmb_UseMe As Boolean
    Dim lm_PyAdvanced As PyAdvancedType
    ' Index 0 is never filled, because the count is raised before each new entry is stored; the
    ' passes after loading run from 1.
    Dim lae_ImEm(0) As ImEmType
    Dim lm_EmImport As Employee.EmPayrollImportType
    Dim lm_ImLogMsg As ImportLogReport.ImLogMsgType
    Dim ls_Tx As String
    Dim ld_Qty, ld_Rate As Decimal
    Dim liu_Loop As Integer
    Dim liu_LoopX As Integer
    Dim liu_ImEm As Integer
    Dim liu_FileNo As Integer
    Dim llg_Loop As Integer
    Dim llg_RecSize As Integer
    ' li_Processed counts records tagged "P" by earlier runs; li_Count1 counts the paychecks saved
    ' in this run.
    Dim li_Processed As Integer
    Dim li_Count1 As Integer
    Dim X As Exception

    ' Each branch below puts the default cursor back when it finishes.
    Cursor.Current = Cursors.WaitCursor

    ' A fresh log for each run. The early failures fill SimpleMsg and set SimpleMsgOnly; a full
    ' run fills MsgAL instead.
    mm_ImLog = New ImportLogReport.ImLogType
    mm_ImLog.MsgAL = New ArrayList
    mm_ImLog.Identifier = cEnum.ImIdentifier.Payroll

    ' The pay date must be in the program's year.
    If md_PayDate.Year.ToString <> AppState.Program.Year Then
      ' The pay date's year is compared as text with AppState.Program.Year, and when they differ
      ' nothing is read from the file.
      mm_ImLog.SimpleMsgOnly = True
      mm_ImLog.SimpleMsg = "The paydate must be in " & AppState.Program.Year
      Cursor.Current = Cursors.Default

    ' Check whether the file exists.  If not, give a message and exit.
    ElseIf Not File.Exists(ms_FileSpec) Then
      ' A missing file stops the import with only a simple message, and no data is touched.
      mm_ImLog.SimpleMsgOnly = True
      mm_ImLog.SimpleMsg = ms_FileSpec & vbCrLf & vbCrLf
      mm_ImLog.SimpleMsg &= "This file doesn't exist.  Check the file name."
      Cursor.Current = Cursors.Default

    Else

      ' A quick look at the first record tells us whether the file has
      '  the expected format.
      liu_FileNo = FreeFile()
      ' Records are fixed at 256 bytes, and ReadWrite access is needed because the status tags are
      ' written back into the same file.
      Try
        FileOpen( _
          liu_FileNo, _
          ms_FileSpec, _
          OpenMode.Random, _
          OpenAccess.ReadWrite, _
          OpenShare.Default, _
          256)
        ' The record count is the file length divided by 256: a 25,600-byte file gives 100
        ' records. CInt rounds a fractional result rather than truncating it. If the open fails,
        ' the file was never opened, so the handler only logs and leaves.
        llg_RecSize = CInt(FileLen(ms_FileSpec) / 256)
      Catch X
        mm_ImLog.SimpleMsgOnly = True
        mm_ImLog.SimpleMsg = "Unable to open the file."
        Cursor.Current = Cursors.Default
        Exit Sub
      End Try

      ' Only record 1 is read for the format test. When the records are not 256 bytes long, the
      ' line ending does not land in bytes 255-256, so CrLf differs from vbCrLf and the file is
      ' closed without changes.
      FileGet(liu_FileNo, lm_PyAdvanced, 1)
      If lm_PyAdvanced.CrLf <> vbCrLf Then
        FileClose(liu_FileNo)
        mm_ImLog.SimpleMsgOnly = True
        mm_ImLog.SimpleMsg = "Invalid file format!" & vbCrLf & vbCrLf
        mm_ImLog.SimpleMsg &= "There is no carriage-return/line-feed in positions 255 and 256." & vbCrLf
        mm_ImLog.SimpleMsg &= "This generally indicates that the record length is not 256 bytes."
        Cursor.Current = Cursors.Default
      Else
        ' Ok, it's fine, process the whole file.
        mm_ImLog.SimpleMsgOnly = False

        ' 1.  Load all valid and unprocessed records into the array.
        ' ==========================================================

        AppState.MainForm.ProgressStart("Importing Payroll Data:", llg_RecSize)
        ' Pass 1 validates each active record and builds the employee table. Records already
        ' tagged "V" or "P" are not looked at here.
        For llg_Loop = 1 To llg_RecSize
          AppState.MainForm.ProgressUpdate(llg_Loop, "")
          ' FileGet fills every field of the same structure, so nothing carries over from the
          ' previous record.
          FileGet(liu_FileNo, lm_PyAdvanced, llg_Loop)
          ' Only "A" records are examined, which keeps a rerun from importing "P" records a second
          ' time.
          If lm_PyAdvanced.Active = "A" Then

            ' We need information about the payroll identifier (id), department, whether the
            '  employee has more than one pay-rate, and whether the employee gets paid by job.
            ' (Note:  For PyAdvanced, the employee exists with only one pay-rate, or the
            '  employee gets paid by job.)
            lm_EmImport = Employee.GetPayrollImportInfo(lm_PyAdvanced.SSAN)
            ' If the id comes back = 0 then log it as an error and skip the record.
            If lm_EmImport.Id = 0 Then
              ' Unknown SSAN: the problem is logged against the record number and the record stays
              ' "A", so a later run tries it again.
              lmb_UseMe = False
              lm_ImLogMsg = New ImportLogReport.ImLogMsgType
              lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
              lm_ImLogMsg.RecNum = llg_Loop
              lm_ImLogMsg.Verbiage = "No employee found with social security number " & lm_PyAdvanced.SSAN
              mm_ImLog.MsgAL.Add(lm_ImLogMsg)

            ' The employee was found but is not active; log it and skip the record.
            ElseIf lm_EmImport.Status <> cEnum.Status.Active Then
              ' An inactive employee is handled like an unknown one: logged, left "A", and not
              ' added to the table.
              lmb_UseMe = False
              lm_ImLogMsg = New ImportLogReport.ImLogMsgType
              lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
              lm_ImLogMsg.RecNum = llg_Loop
              lm_ImLogMsg.Verbiage = "Employee with social security number " & lm_PyAdvanced.SSAN & " is not active"
              mm_ImLog.MsgAL.Add(lm_ImLogMsg)

            Else
              ' If the employee exists and is active we can continue----
              lmb_UseMe = True
              ' Treat the employee as new until the search below finds the SSAN.
              lmb_NewEmployee = True

              ' Look for the employee in the import array; add a new entry
              '  if the employee is not there yet.
              If liu_ImEm > 0 Then
                For liu_Loop = 0 To lae_ImEm.GetUpperBound(0)
                  ' The SSANs are compared untrimmed here, while the later passes compare trimmed
                  ' SSANs.
                  If lae_ImEm(liu_Loop).SSAN = lm_PyAdvanced.SSAN Then
                    lmb_NewEmployee = False
                    Exit For
                  End If
                Next
              End If
              ' A new entry takes the next index and copies the setup from GetPayrollImportInfo.
              ' In both cases liu_Loop now points to the entry, so the same code updates a new or
              ' an existing one.
              If lmb_NewEmployee Then
                liu_ImEm += 1
                liu_Loop = liu_ImEm
                ' ReDim Preserve grows the array by one slot per new employee and keeps the
                ' earlier entries.
                ReDim Preserve lae_ImEm(liu_ImEm)
                lae_ImEm(liu_Loop).Id = lm_EmImport.Id
                lae_ImEm(liu_Loop).IdDp = lm_EmImport.IdDp
                lae_ImEm(liu_Loop).SSAN = lm_PyAdvanced.SSAN
                lae_ImEm(liu_Loop).IsValid = True
                lae_ImEm(liu_Loop).IsPayByJob = lm_EmImport.PayByJob
                lae_ImEm(liu_Loop).Frequency = lm_EmImport.Frequency
                lae_ImEm(liu_Loop).Problem = ppEmProblem.None
                ' Income(7) gives slots 0 through 7, one for each group in the record.
                ReDim lae_ImEm(liu_Loop).Income(7)
              End If

              ' Don't forget to increment RecCount.
              lae_ImEm(liu_Loop).RecordCount += 1

              ' Intercede to validate departments and job codes.
              ' ================================================
              If AppState.Program.Feature(cEnum.ProgramFeature.Department) Then
                ' Validate the department:
                ls_Tx = lm_PyAdvanced.Dept.Trim
                ' A blank Dept keeps the current IdDp. A non-blank one is looked up and replaces
                ' it, and a result of 0 means it was not found.
                If ls_Tx.Length > 0 Then
                  lae_ImEm(liu_Loop).IdDp = JobRecord.FindIdByAbbreviation(ls_Tx, cEnum.JobType.Department)
                End If
                ' This test runs on every record. An employee can fail here even on a record with
                ' a blank Dept, when the setup had no department or an earlier lookup returned 0.
                ' A single failing record rejects the whole employee.
                If lae_ImEm(liu_Loop).IdDp = 0 Then
                  lae_ImEm(liu_Loop).IsValid = False
                  lae_ImEm(liu_Loop).Problem = ppEmProblem.NoDepartment
                  lm_ImLogMsg = New ImportLogReport.ImLogMsgType
                  lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                  lm_ImLogMsg.RecNum = llg_Loop
                  lm_ImLogMsg.Verbiage = "Department not found: " & ls_Tx
                  mm_ImLog.MsgAL.Add(lm_ImLogMsg)
                End If
              End If

              ' With the job feature on, each record's job must exist. A blank job is looked up as
              ' "<None>", so blank jobs pass only if a job with that abbreviation exists.
              If AppState.Program.Feature(cEnum.ProgramFeature.Job) Then
                ' Validate job:
                ls_Tx = lm_PyAdvanced.Job.Trim
                If ls_Tx = "" Then ls_Tx = "<None>"
                If JobRecord.FindIdByAbbreviation(ls_Tx, cEnum.JobType.Job) = 0 Then
                  lae_ImEm(liu_Loop).IsValid = False
                  lae_ImEm(liu_Loop).Problem = ppEmProblem.NoJobCode
                  lm_ImLogMsg = New ImportLogReport.ImLogMsgType
                  lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Record
                  lm_ImLogMsg.RecNum = llg_Loop
                  lm_ImLogMsg.Verbiage = "Job code not found: " & ls_Tx
                  mm_ImLog.MsgAL.Add(lm_ImLogMsg)
                End If
              End If
              ' Intercepts end.

              ' Mark the record as valid.
              If lae_ImEm(liu_Loop).IsValid Then
                lm_PyAdvanced.Active = "V"
                FilePut(liu_FileNo, lm_PyAdvanced, llg_Loop)
              End If
            End If
          End If  ' This is the valid record 
        Next  ' This is the pyadvanced record loop
        AppState.MainForm.ProgressEnd()

        ' An employee who is not paid by job must have the same rate for
        '  each income in all of the employee's records.
        ' -----------------------------------------------------------------

        If liu_ImEm > 0 Then
          ' Pass 2 checks rates for employees not paid by job. Each such employee causes a full
          ' rescan of the file.
          AppState.MainForm.ProgressStart("Importing Payroll Data:", lae_ImEm.GetUpperBound(0))
          For liu_Loop = 1 To lae_ImEm.GetUpperBound(0)
            AppState.MainForm.ProgressUpdate(liu_Loop, "")
            ' RecordCount is at least 1 for every entry, since it is raised right after an entry
            ' is created.
            If lae_ImEm(liu_Loop).IsValid And (lae_ImEm(liu_Loop).RecordCount > 0) And Not lae_ImEm(liu_Loop).IsPayByJob Then
              ' Test to be sure that none of the rates are different that we
              '  are about to assign.
              For llg_Loop = 1 To llg_RecSize
                FileGet(liu_FileNo, lm_PyAdvanced, llg_Loop)
                ' Only "V" records count, so records read before the employee failed in pass 1 are
                ' still examined, but records after the failure are not.
                If lm_PyAdvanced.Active = "V" And lm_PyAdvanced.SSAN.Trim = lae_ImEm(liu_Loop).SSAN.Trim Then
                  ' For slot liu_LoopX, the Select loads that slot's hours and rate into ld_Qty
                  ' and ld_Rate, with non-numeric text read as 0.
                  For liu_LoopX = 0 To 7
                    Select Case liu_LoopX
                      Case 0
                        If IsNumeric(lm_PyAdvanced.Hours0) Then
                          ld_Qty = lm_PyAdvanced.Hours0
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate0) Then
                          ld_Rate = lm_PyAdvanced.Rate0
                        Else
                          ld_Rate = 0
                        End If
                      Case 1
                        If IsNumeric(lm_PyAdvanced.Hours1) Then
                          ld_Qty = lm_PyAdvanced.Hours1
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate1) Then
                          ld_Rate = lm_PyAdvanced.Rate1
                        Else
                          ld_Rate = 0
                        End If
                      Case 2
                        If IsNumeric(lm_PyAdvanced.Hours2) Then
                          ld_Qty = lm_PyAdvanced.Hours2
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate2) Then
                          ld_Rate = lm_PyAdvanced.Rate2
                        Else
                          ld_Rate = 0
                        End If
                      Case 3
                        If IsNumeric(lm_PyAdvanced.Hours3) Then
                          ld_Qty = lm_PyAdvanced.Hours3
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate3) Then
                          ld_Rate = lm_PyAdvanced.Rate3
                        Else
                          ld_Rate = 0
                        End If
                      Case 4
                        If IsNumeric(lm_PyAdvanced.Hours4) Then
                          ld_Qty = lm_PyAdvanced.Hours4
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate4) Then
                          ld_Rate = lm_PyAdvanced.Rate4
                        Else
                          ld_Rate = 0
                        End If
                      Case 5
                        If IsNumeric(lm_PyAdvanced.Hours5) Then
                          ld_Qty = lm_PyAdvanced.Hours5
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate5) Then
                          ld_Rate = lm_PyAdvanced.Rate5
                        Else
                          ld_Rate = 0
                        End If
                      Case 6
                        If IsNumeric(lm_PyAdvanced.Hours6) Then
                          ld_Qty = lm_PyAdvanced.Hours6
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate6) Then
                          ld_Rate = lm_PyAdvanced.Rate6
                        Else
                          ld_Rate = 0
                        End If
                      Case 7
                        If IsNumeric(lm_PyAdvanced.Hours7) Then
                          ld_Qty = lm_PyAdvanced.Hours7
                        Else
                          ld_Qty = 0
                        End If
                        If IsNumeric(lm_PyAdvanced.Rate7) Then
                          ld_Rate = lm_PyAdvanced.Rate7
                        Else
                          ld_Rate = 0
                        End If
                    End Select
                    ' The first record with hours above zero fixes the slot's rate, and records
                    ' with zero hours never set or test it. Example: record 3 has Hours0 40 and
                    ' Rate0 12.50, and record 9 has Hours0 8 and Rate0 13.00. Slot 0 is flagged at
                    ' 12.50, and record 9 marks the employee MultiRateNoJob.
                    If Not lae_ImEm(liu_Loop).Income(liu_LoopX).Flag Then
                      If ld_Qty > 0 Then
                        lae_ImEm(liu_Loop).Income(liu_LoopX).Flag = True
                        lae_ImEm(liu_Loop).Income(liu_LoopX).Rate = ld_Rate
                      End If
                    Else
                      ' A blank or non-numeric rate reads as 0, which differs from a stored
                      ' nonzero rate and also rejects the employee. The rates are compared by slot
                      ' position, not by abbreviation.
                      If (ld_Qty > 0) And (lae_ImEm(liu_Loop).Income(liu_LoopX).Rate <> ld_Rate) Then
                        lae_ImEm(liu_Loop).IsValid = False
                        lae_ImEm(liu_Loop).Problem = ppEmProblem.MultiRateNoJob
                      End If
                    End If
                  Next
                End If
              Next
            End If
          Next
          AppState.MainForm.ProgressEnd()
        End If

        ' Count the valid records, reset the records of invalid employees,
        '  and count the records already processed (tag "P").
        ' ==================================================================================
        li_Processed = 0
        ' From here on, liu_ImEm counts valid records rather than sizing the table; the table
        ' bounds come from GetUpperBound.
        liu_ImEm = 0
        AppState.MainForm.ProgressStart("Importing Payroll Data:", llg_RecSize)
        ' Pass 3 resets the records of rejected employees and counts the valid and the
        ' already-processed records.
        For llg_Loop = 1 To llg_RecSize
          AppState.MainForm.ProgressUpdate(llg_Loop, "")
          FileGet(liu_FileNo, lm_PyAdvanced, llg_Loop)
          If lm_PyAdvanced.Active = "V" Then
            For liu_Loop = 1 To lae_ImEm.GetUpperBound(0)
              If lm_PyAdvanced.SSAN.Trim = lae_ImEm(liu_Loop).SSAN.Trim Then
                ' Records of rejected employees go back to "A" so that a later run can import them
                ' once the file or setup is corrected. Records of valid employees stay "V" for the
                ' import pass.
                If Not lae_ImEm(liu_Loop).IsValid Then
                  lm_PyAdvanced.Active = "A"
                  FilePut(liu_FileNo, lm_PyAdvanced, llg_Loop)
                Else
                  liu_ImEm += 1
                End If
              End If
            Next
          Else
            ' Records tagged "P" by an earlier run are only counted for the log.
            If lm_PyAdvanced.Active = "P" Then
              li_Processed += 1
            End If
          End If
        Next
        AppState.MainForm.ProgressEnd()
        If li_Processed > 0 Then
          lm_ImLogMsg = New ImportLogReport.ImLogMsgType
          lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
          lm_ImLogMsg.RecNum = li_Processed
          lm_ImLogMsg.Verbiage = "Records already processed:"
          mm_ImLog.MsgAL.Add(lm_ImLogMsg)
        End If
        lm_ImLogMsg = New ImportLogReport.ImLogMsgType
        lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
        ' This counts records, not employees: an employee with three valid records adds 3.
        lm_ImLogMsg.RecNum = liu_ImEm
        lm_ImLogMsg.Verbiage = "Valid records:"
        mm_ImLog.MsgAL.Add(lm_ImLogMsg)
        lm_ImLogMsg = New ImportLogReport.ImLogMsgType
        lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Blank
        mm_ImLog.MsgAL.Add(lm_ImLogMsg)

        ' Report the invalid employees and count the valid ones.
        liu_ImEm = 0
        ' Logs one Employee entry per rejected employee, with the text for its last recorded
        ' problem, and counts the valid employees.
        AppState.MainForm.ProgressStart("Importing Payroll Data:", lae_ImEm.GetUpperBound(0))
        For liu_Loop = 1 To lae_ImEm.GetUpperBound(0)
          AppState.MainForm.ProgressUpdate(liu_Loop, "")
          If Not lae_ImEm(liu_Loop).IsValid Then
            lm_ImLogMsg = New ImportLogReport.ImLogMsgType
            lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Employee
            lm_ImLogMsg.SSAN = lae_ImEm(liu_Loop).SSAN
            ' The rate pass only examines employees that are still valid, so MultiRateNoJob never
            ' overwrites a department or job problem.
            Select Case lae_ImEm(liu_Loop).Problem
              Case ppEmProblem.NoDepartment
                lm_ImLogMsg.Verbiage = "Record with invalid department"
              Case ppEmProblem.NoJobCode
                lm_ImLogMsg.Verbiage = "Record with invalid job code"
              Case ppEmProblem.MultiRateNoJob
                lm_ImLogMsg.Verbiage = "Records with different rates but not payed by job"
              Case Else
                lm_ImLogMsg.Verbiage = ""
            End Select
            mm_ImLog.MsgAL.Add(lm_ImLogMsg)
          Else
            liu_ImEm += 1
          End If
        Next
        AppState.MainForm.ProgressEnd()
        lm_ImLogMsg = New ImportLogReport.ImLogMsgType
        lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
        lm_ImLogMsg.RecNum = liu_ImEm
        lm_ImLogMsg.Verbiage = "Valid employees:"
        mm_ImLog.MsgAL.Add(lm_ImLogMsg)

        ' 2.  Add valid employee data to payroll database.
        ' ================================================

        AppState.MainForm.ProgressStart("Importing Payroll Data:", lae_ImEm.GetUpperBound(0))
        ' Import pass: for each valid employee, the file is rescanned and every "V" record with
        ' that SSAN is merged into one PayCheck.
        For liu_Loop = 1 To lae_ImEm.GetUpperBound(0)
          AppState.MainForm.ProgressUpdate(liu_Loop, "")
          If lae_ImEm(liu_Loop).IsValid Then
            ' The PayCheck is created only at the first matching record, so an employee with no
            ' "V" records gets no paycheck and no Save.
            lmb_GotOne = False
            For llg_Loop = 1 To llg_RecSize
              FileGet(liu_FileNo, lm_PyAdvanced, llg_Loop)
              If lm_PyAdvanced.Active = "V" And lm_PyAdvanced.SSAN.Trim = lae_ImEm(liu_Loop).SSAN.Trim Then
                If Not lmb_GotOne Then
                  ' The paycheck takes the constructor's dates and the employee id. Department and
                  ' pay-by-job come from the table entry, where IdDp may have been replaced by a
                  ' record's Dept.
                  lco_EmployeePayroll = New PayCheck(md_PayDate, md_Beginning, md_Ending, lae_ImEm(liu_Loop).Id)
                  lco_EmployeePayroll.IdDp = lae_ImEm(liu_Loop).IdDp
                  lco_EmployeePayroll.PayByJob = lae_ImEm(liu_Loop).IsPayByJob
                  lal_AmountSet = New ArrayList
                  lmb_GotOne = True
                End If
                ' Pay by job: each record becomes its own PayrollJob in JobEntries, so two records
                ' with the same job give two entries.
                If lae_ImEm(liu_Loop).IsPayByJob Then
                  lco_EmployeeGroupIncome = New PayrollJob(lco_EmployeePayroll.Id, lco_EmployeePayroll.IdEm, lco_EmployeePayroll.Frequency)
                  ls_Tx = lm_PyAdvanced.Job.Trim
                  If ls_Tx = "" Then ls_Tx = "<None>"
                  ' Dimension1 is the record's job, with a blank job mapped to "<None>" as in
                  ' validation; Dimensions 2 and 3 are fixed at 1.
                  lco_EmployeeGroupIncome.Dimension1Id = JobRecord.FindIdByAbbreviation(ls_Tx, cEnum.JobType.Job)
                  lco_EmployeeGroupIncome.Dimension2Id = 1
                  lco_EmployeeGroupIncome.Dimension3Id = 1
                  ' Each increment of the job is compared, trimmed and case-insensitive, with all
                  ' eight abbreviations in the record. If several slots match, the last matching
                  ' slot's values are used, because each match overwrites ld_Rate and ld_Qty.
                  For Each lco_EmployeeGroupIncomeItem In lco_EmployeeGroupIncome.JbIncAL
                    ' Reset for each increment, so an increment with no matching slot is left
                    ' unchanged.
                    lmb_AllDone = False
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation0.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate0) Then
                        ld_Rate = lm_PyAdvanced.Rate0
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours0) Then
                        ld_Qty = lm_PyAdvanced.Hours0
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation1.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate1) Then
                        ld_Rate = lm_PyAdvanced.Rate1
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours1) Then
                        ld_Qty = lm_PyAdvanced.Hours1
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation2.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate2) Then
                        ld_Rate = lm_PyAdvanced.Rate2
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours2) Then
                        ld_Qty = lm_PyAdvanced.Hours2
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation3.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate3) Then
                        ld_Rate = lm_PyAdvanced.Rate3
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours3) Then
                        ld_Qty = lm_PyAdvanced.Hours3
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation4.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate4) Then
                        ld_Rate = lm_PyAdvanced.Rate4
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours4) Then
                        ld_Qty = lm_PyAdvanced.Hours4
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation5.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate5) Then
                        ld_Rate = lm_PyAdvanced.Rate5
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours5) Then
                        ld_Qty = lm_PyAdvanced.Hours5
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation6.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate6) Then
                        ld_Rate = lm_PyAdvanced.Rate6
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours6) Then
                        ld_Qty = lm_PyAdvanced.Hours6
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeGroupIncomeItem.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation7.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate7) Then
                        ld_Rate = lm_PyAdvanced.Rate7
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours7) Then
                        ld_Qty = lm_PyAdvanced.Hours7
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lmb_AllDone Then
                      ' Unit-based calculations take the rate and add the hours. Every other
                      ' calculation reads the hours field as an amount and adds it.
                      Select Case lco_EmployeeGroupIncomeItem.Calculation
                        Case cEnum.IncCalculation.AmountTimesUnits, _
                          cEnum.IncCalculation.PayRateTimesUnits, _
                          cEnum.IncCalculation.ScheduleAmountTimesUnits, _
                          cEnum.IncCalculation.ScheduleRateTimesUnits
                          ' A zero rate, from a blank or non-numeric field, keeps the increment's
                          ' existing rate instead of clearing it.
                          If ld_Rate <> 0 Then
                            lco_EmployeeGroupIncomeItem.Rate = ld_Rate
                          End If
                          lco_EmployeeGroupIncomeItem.Hours += ld_Qty
                        Case Else
                          ' Here the amount is added to, whereas the non-job branch replaces the
                          ' setup amount the first time an income is hit.
                          lco_EmployeeGroupIncomeItem.Amount += ld_Qty
                      End Select
                    End If
                  Next
                  ' The job entry's totals are computed before it is attached to the paycheck.
                  lco_EmployeeGroupIncome.CalculateTotals()
                  lco_EmployeePayroll.JobEntries.Add(lco_EmployeeGroupIncome)
                Else
                  ' Not paid by job: the record's slots are matched the same way against the
                  ' paycheck's own income list. All of the employee's records therefore build up
                  ' the same PayrollIncome objects.
                  For Each lco_EmployeeIncome In lco_EmployeePayroll.IncAL
                    lmb_AllDone = False
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation0.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate0) Then
                        ld_Rate = lm_PyAdvanced.Rate0
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours0) Then
                        ld_Qty = lm_PyAdvanced.Hours0
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation1.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate1) Then
                        ld_Rate = lm_PyAdvanced.Rate1
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours1) Then
                        ld_Qty = lm_PyAdvanced.Hours1
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation2.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate2) Then
                        ld_Rate = lm_PyAdvanced.Rate2
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours2) Then
                        ld_Qty = lm_PyAdvanced.Hours2
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation3.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate3) Then
                        ld_Rate = lm_PyAdvanced.Rate3
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours3) Then
                        ld_Qty = lm_PyAdvanced.Hours3
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation4.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate4) Then
                        ld_Rate = lm_PyAdvanced.Rate4
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours4) Then
                        ld_Qty = lm_PyAdvanced.Hours4
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation5.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate5) Then
                        ld_Rate = lm_PyAdvanced.Rate5
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours5) Then
                        ld_Qty = lm_PyAdvanced.Hours5
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation6.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate6) Then
                        ld_Rate = lm_PyAdvanced.Rate6
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours6) Then
                        ld_Qty = lm_PyAdvanced.Hours6
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lco_EmployeeIncome.Abbreviation.Trim.ToUpper = lm_PyAdvanced.Abbreviation7.Trim.ToUpper Then
                      If IsNumeric(lm_PyAdvanced.Rate7) Then
                        ld_Rate = lm_PyAdvanced.Rate7
                      Else
                        ld_Rate = 0
                      End If
                      If IsNumeric(lm_PyAdvanced.Hours7) Then
                        ld_Qty = lm_PyAdvanced.Hours7
                      Else
                        ld_Qty = 0
                      End If
                      lmb_AllDone = True
                    End If
                    If lmb_AllDone Then
                      Select Case lco_EmployeeIncome.Calculation
                        Case cEnum.IncCalculation.AmountTimesUnits, _
                          cEnum.IncCalculation.PayRateTimesUnits, _
                          cEnum.IncCalculation.ScheduleAmountTimesUnits, _
                          cEnum.IncCalculation.ScheduleRateTimesUnits
                          ' As in the job branch, a zero rate leaves the income's rate alone, and
                          ' hours add up across records.
                          If ld_Rate <> 0 Then
                            lco_EmployeeIncome.Rate = ld_Rate
                          End If
                          lco_EmployeeIncome.Hours += ld_Qty
                        Case Else
                          ' The first record with this income replaces the amount from the
                          ' employee's setup; later records add to it.
                          If lal_AmountSet.Contains(lco_EmployeeIncome) Then
                            lco_EmployeeIncome.Amount += ld_Qty
                          Else
                            ' Example: two records give 100 and then 50 for the same income. The
                            ' first replaces the setup amount with 100, and the second makes it
                            ' 150. lal_AmountSet is recreated for each employee.
                            lco_EmployeeIncome.Amount = ld_Qty
                            lal_AmountSet.Add(lco_EmployeeIncome)
                          End If
                      End Select
                    End If
                  Next
                End If
                ' Each applied record is tagged "P" at once, so pass 1 of any later run skips it
                ' and counts it as already processed.
                lm_PyAdvanced.Active = "P"
                FilePut(liu_FileNo, lm_PyAdvanced, llg_Loop)
              End If
            Next
            If lmb_GotOne Then
              ' Job-paid checks are rebuilt from their job entries with RecalculateAll before
              ' Calculate(False); other checks only get Calculate(True).
              If lco_EmployeePayroll.PayByJob Then
                lco_EmployeePayroll.RecalculateAll()
                lco_EmployeePayroll.Calculate(False)
              Else
                lco_EmployeePayroll.Calculate(True)
              End If
              ' Saved once per employee, after all of that employee's records are merged.
              lco_EmployeePayroll.Save()
              li_Count1 += 1
            End If
          End If
        Next
        AppState.MainForm.ProgressEnd()

        ' The file is closed here and on the bad-format path; the other exits never opened it.
        FileClose(liu_FileNo)

        lm_ImLogMsg = New ImportLogReport.ImLogMsgType
        lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Blank
        mm_ImLog.MsgAL.Add(lm_ImLogMsg)

        lm_ImLogMsg = New ImportLogReport.ImLogMsgType
        lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Count
        ' The number of paychecks saved, one per valid employee that had records.
        lm_ImLogMsg.RecNum = li_Count1
        lm_ImLogMsg.Verbiage = "New Payroll Records:"
        mm_ImLog.MsgAL.Add(lm_ImLogMsg)

        lm_ImLogMsg = New ImportLogReport.ImLogMsgType
        lm_ImLogMsg.EntryType = ImportLogReport.ImLogEntryType.Summary
        lm_ImLogMsg.Verbiage = "Import Process Complete"
        mm_ImLog.MsgAL.Add(lm_ImLogMsg)

        Cursor.Current = Cursors.Default

      End If
    End If

  End Sub

  ''' <summary>
  ''' Writes out the log built by the most recent DoImport on any instance; called before any
  ''' import, it passes a log that was never filled.
  ''' </summary>
  Public Shared Sub ShowReport()

    Dim lc_ImportLog As New ImportLogReport

    lc_ImportLog.WriteLog(mm_ImLog)

  End Sub

End Class
End Namespace
