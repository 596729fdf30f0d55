' Imports an XML timesheet export into employee time entries and records the outcome in an import
' log that a report can show afterwards. DoImport checks the export version, then walks each
' Timesheet_Record. For each record it resolves the employee from the SSAN, checks four kinds of
' child entries (hours only, hourly income, income amount and job-costed time), collects the good
' ones as TimeEntry objects, and saves them once that employee's record is finished. The private
' helpers check job and income sub-elements, read the current record number, SSAN and punch date
' from instance fields that DoImport sets beforehand, and append their own messages to the log.
' The log is a Shared field, so ShowReport, called without an instance, reports whatever the
' latest import or SetLog left there.
Imports RenbeTix.Support
Imports Reports
Imports Reports.ImportLogReport

Namespace RenbeTix
''' <summary>
''' Each instance carries the state of one import in progress; only the log outlives it, because
''' that field is shared by all instances.
''' </summary>
Public Class clsIm_Timesheet
#Region "Properties -----------------------------------------------"

  ''' <summary>
  ''' Shared by every instance and by ShowReport; DoImport replaces it with a fresh log at the start
  ''' of each run, so only the latest run's messages are kept.
  ''' </summary>
  Private Shared mo_Log As ImLogType

  ''' <summary>
  ''' Current employee record number (1-based position among the Timesheet_Record nodes), copied
  ''' from DoImport's counter so the helper functions can tag their log messages with it.
  ''' </summary>
  Private mn_RecNum As Integer
  ''' <summary>
  ''' Punch date of the job entry being processed; set only in the job section, where
  ''' GetIncomeHourly and GetIncomeAmount quote it in their messages.
  ''' </summary>
  Private md_PunchIn As Date
  ''' <summary>
  ''' SSAN of the current employee record, quoted by the helper functions' log messages.
  ''' </summary>
  Private ms_SSAN As String = ""

#End Region
#Region "Property Procedures --------------------------------------"

  ''' <summary>
  ''' Replaces the shared log outright; because the field is Shared this also changes what
  ''' ShowReport prints, until the next DoImport call overwrites it again.
  ''' </summary>
  Friend Sub SetLog(ByVal ao_Log As ImLogType)
    mo_Log = ao_Log
  End Sub

#End Region
#Region "Methods --------------------------------------------------"

  ''' <summary>
  ''' Works in one pass over the document: version check, then for each employee record the
  ''' validation and collection of time entries, then a summary of counts. When ab_SkipExisting is
  ''' True, any entry whose employee already has a timesheet row at the same punch date is dropped.
  ''' Each rejected or skipped item adds a log message; problems in the input data reach the caller
  ''' only through the log, since the method returns nothing.
  ''' </summary>
  Public Sub DoImport(ByVal ao_Doc As Xml.XmlDocument, _
                     ByVal ab_SkipExisting As Boolean)

    '--------------------------------------------
    'What: Imports the passed document
    '--------------------------------------------

    Dim lo_Cmd As OleDb.OleDbCommand
    ' Reused at two levels: first for the employee record as a whole, then reset for each child
    ' entry.
    Dim lb_Skip As Boolean
    ' Holds amounts from Timesheet_Income_Amount and Income_NonHourly nodes; they end up in
    ' TimeEntry.Hours.
    Dim ln_Amount As Decimal
    Dim ln_Hours As Decimal
    ' Explicit rate from Income_Rate, or -9999 when the file gives none.
    Dim ln_Rate As Decimal
    Dim ld_PunchIn As Date
    Dim ln_IdCoInc As Integer
    Dim ln_IdDp As Integer
    Dim ln_EmCount As Integer
    Dim ln_EmSkipped As Integer
    Dim ln_IdEm As Integer
    Dim ln_IdJ1 As Integer
    Dim ln_IdJ2 As Integer
    Dim ln_IdJ3 As Integer
    ' Every child entry seen increments this, and each one then adds to exactly one of the skipped
    ' or processed counters, so this count always equals skipped plus processed.
    Dim ln_JrecCount As Integer
    Dim ln_JrecSkipped As Integer
    Dim ln_JrecProcessed As Integer
    Dim lo_Tm As TimeEntry
    Dim lal_Tm As ArrayList
    Dim lo_XNode As Xml.XmlNode
    Dim lo_XNode_Job As Xml.XmlNode
    Dim lo_XNode_Meta As Xml.XmlNode
    Dim lo_XNode_JobNodes As Xml.XmlNode
    Dim lo_XNode_Record As Xml.XmlNode
    Dim lo_XNodeList_JobNodes As Xml.XmlNodeList
    Dim lo_XNodeList_Records As Xml.XmlNodeList
    Dim lo_Msg As ImLogMsgType
    ' Holds the export version first and later each income abbreviation; the two uses don't
    ' overlap.
    Dim ls_Income As String = ""
    Dim ls_SSAN As String = ""

    ' Each exit path below puts the default cursor back.
    Cursor.Current = Cursors.WaitCursor

    ''---------------------------------------------
    ''Set the command connection
    ''---------------------------------------------

    lo_Cmd = New OleDb.OleDbCommand
    ' One command object on the company connection is reused for every duplicate check made
    ' through GetExisting.
    lo_Cmd.Connection = AppState.Company.Connection

    ''---------------------------------------------
    ''Creates a new import error log
    ''---------------------------------------------

    mo_Log = New ImLogType
    ' A new message list per run means messages from an earlier import are discarded.
    mo_Log.MsgAL = New ArrayList
    mo_Log.Identifier = ImIdentifier.p_Timesheet

    ''---------------------------------------------
    ''Determine what version of the export
    ''---------------------------------------------

    lo_XNode_Meta = ao_Doc.SelectSingleNode("//MetaData")
    ' A missing MetaData node or Version child is treated as an empty version, which fails the
    ' check below.
    If IsNothing(lo_XNode_Meta) OrElse IsNothing(lo_XNode_Meta.SelectSingleNode("Version")) Then
      ls_Income = ""
    Else
      ls_Income = lo_XNode_Meta.SelectSingleNode("Version").InnerText
    End If

    ' This is a string comparison, not a numeric one: an empty version or "0.9" sorts below "1.0"
    ' and stops the import, while "1.0", "1.5" or "2.0" pass. Only the simple message is set, so
    ' the report gets no counts for this run.
    If ls_Income < "1.0" Then
      mo_Log.SimpleMsgOnly = True
      mo_Log.SimpleMsg = "The import file's version number is incompatible."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ln_EmCount = 0
    ln_EmSkipped = 0
    ln_JrecCount = 0
    ln_JrecSkipped = 0
    ln_JrecProcessed = 0

    ' The // path finds Timesheet_Record elements at any depth, not only directly under the root.
    lo_XNodeList_Records = ao_Doc.SelectNodes("//Timesheet_Record")

    ' An export without records stops here, before the progress bar is started, so no ProgressEnd
    ' call is needed on this path.
    If lo_XNodeList_Records.Count = 0 Then
      mo_Log.SimpleMsgOnly = True
      mo_Log.SimpleMsg = "There is no timesheet data in the file."
      Cursor.Current = Cursors.Default
      Exit Sub
    End If

    ' The progress bar is sized to the number of employee records and advances one step per
    ' record.
    AppState.MainForm.ProgressStart("Processing:", lo_XNodeList_Records.Count)

    For Each lo_XNode_Record In lo_XNodeList_Records

      lb_Skip = False
      ln_EmCount += 1
      ' Mirror the record number into the field read by the helper functions; it must be current
      ' before any of them runs for this record.
      mn_RecNum = ln_EmCount
      AppState.MainForm.ProgressUpdate(ln_EmCount, "")

      ''------------------------------------------
      ''Check for valid social security number
      ''------------------------------------------

      If IsNothing(lo_XNode_Record.SelectSingleNode("Employee_SSAN")) Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = ln_EmCount
        lo_Msg.Verbiage = "Error: Social security number missing from record"
        mo_Log.MsgAL.Add(lo_Msg)
        lb_Skip = True
        ln_EmSkipped += 1
      Else
        ls_SSAN = lo_XNode_Record.SelectSingleNode("Employee_SSAN").InnerText
        ' The field copy lets the helper functions quote the SSAN in their messages for this
        ' record's job entries.
        ms_SSAN = ls_SSAN

        ' Any failure at the employee level rejects the whole record: none of its child entries
        ' are examined, and they are not counted among the timesheet records.
        If IsValid(ls_SSAN, ValidateDataType.SSAN, False) = False Then
          lo_Msg = New ImLogMsgType
          lo_Msg.EntryType = ImLogEntryType.Record
          lo_Msg.RecNum = ln_EmCount
          lo_Msg.Verbiage = "Error: Invalid social security number: " & ls_SSAN
          mo_Log.MsgAL.Add(lo_Msg)
          lb_Skip = True
          ln_EmSkipped += 1
        Else

          ''--------------------------------------------
          ''Get the employee's id number
          ''--------------------------------------------

          ln_IdEm = Employee.GetIdEmp(ls_SSAN)

          ' A result of 0 from GetIdEmp is read as no matching employee.
          If ln_IdEm = 0 Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: No employee found with this social security number: " & ls_SSAN
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_EmSkipped += 1
          End If
        End If
      End If

      ' Entries from all four sections are gathered in lal_Tm and saved together only after every
      ' section for this employee has been checked; a bad entry rejects only itself, not the other
      ' entries of the same employee.
      If lb_Skip = False Then

        lal_Tm = New ArrayList

        '= H O U R S = = = = = = = = = = = = = = = = = = = = = = = = =

        ''------------------------------------------
        ''Add time with hours only
        ''------------------------------------------

        lo_XNodeList_JobNodes = lo_XNode_Record.SelectNodes("Timesheet_HoursOnly")

        ' Hours-only entries need a parsable Date and a numeric Hours element; no income type is
        ' involved. The next two sections repeat the same date, value and duplicate checks with
        ' their own element names.
        For Each lo_XNode_JobNodes In lo_XNodeList_JobNodes

          ' Reset for each entry so a failure in one entry doesn't carry over to the next.
          lb_Skip = False

          ln_JrecCount += 1

          ''---------------------------------------
          ''Get the date
          ''---------------------------------------

          If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Date")) Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Date missing from record."
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_JrecSkipped += 1
          ElseIf IsDate(lo_XNode_JobNodes.SelectSingleNode("Date").InnerText) = False Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid date."
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_JrecSkipped += 1
          Else
            ' IsDate and CDate both follow the current culture's date settings, so a day-month
            ' text may be read as month-day under other regional settings.
            ld_PunchIn = CDate(lo_XNode_JobNodes.SelectSingleNode("Date").InnerText)
            If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Hours")) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No hours for: " &
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              lb_Skip = True
              ln_JrecSkipped += 1
            Else
              ' For example "7.5" passes and becomes 7.5 hours; a blank value or "n/a" is logged
              ' and the entry skipped.
              If IsNumeric(lo_XNode_JobNodes.SelectSingleNode("Hours").InnerText) = False Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid hours for: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              Else
                ln_Hours = CDec(lo_XNode_JobNodes.SelectSingleNode("Hours").InnerText)
              End If
            End If
          End If

          If lb_Skip = False Then
            ' And doesn't short-circuit, so the database count runs for every accepted entry even
            ' when ab_SkipExisting is False; the entry is skipped only when both sides are True.
            If (GetExisting(lo_Cmd, ln_IdEm, ld_PunchIn) And ab_SkipExisting) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Skipped: (" & ls_SSAN & "): Existing timesheet record on: " & _
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              ln_JrecSkipped += 1
            Else
              ' A_Mode entries carry only the employee, the date and the hours.
              lo_Tm = New TimeEntry(ln_IdEm, ppTmMode.A_Mode)
              lo_Tm.PunchIn = ld_PunchIn
              lo_Tm.Hours = ln_Hours
              lal_Tm.Add(lo_Tm)
              ln_JrecProcessed += 1
            End If
          End If
        Next

        '= H O U R L Y = = = = = = = = = = = = = = = = = = = = = = = =

        ''------------------------------------------
        ''Add time with hours and hourly rate
        ''------------------------------------------

        lo_XNodeList_JobNodes = lo_XNode_Record.SelectNodes("Timesheet_Income_Hourly")

        ' Hourly income entries add a required Income_Abbreviation that must resolve to a company
        ' income type; the rate is not read in this section.
        For Each lo_XNode_JobNodes In lo_XNodeList_JobNodes

          lb_Skip = False

          ln_JrecCount += 1

          ''---------------------------------------
          ''Get the date
          ''---------------------------------------

          If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Date")) Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Date missing from record."
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_JrecSkipped += 1
          ElseIf IsDate(lo_XNode_JobNodes.SelectSingleNode("Date").InnerText) = False Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid date."
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_JrecSkipped += 1
          Else
            ld_PunchIn = CDate(lo_XNode_JobNodes.SelectSingleNode("Date").InnerText)

            If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Income_Abbreviation")) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income type missing from record: " &
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              lb_Skip = True
              ln_JrecSkipped += 1
            Else
              ' Unlike the job section, this abbreviation is looked up as written, without
              ' upper-casing.
              ls_Income = lo_XNode_JobNodes.SelectSingleNode("Income_Abbreviation").InnerText
              ln_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_Income)

              ' An abbreviation that maps to id 0 is rejected as an unknown income type.
              If ln_IdCoInc = 0 Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income type invalid: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              ElseIf IsNothing(lo_XNode_JobNodes.SelectSingleNode("Hours")) Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No hours for: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              ElseIf IsNumeric(lo_XNode_JobNodes.SelectSingleNode("Hours").InnerText) = False Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid hours for: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              Else
                ln_Hours = CDec(lo_XNode_JobNodes.SelectSingleNode("Hours").InnerText)
              End If
            End If
          End If

          If lb_Skip = False Then
            If (GetExisting(lo_Cmd, ln_IdEm, ld_PunchIn) And ab_SkipExisting) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Skipped: (" & ls_SSAN & "): Existing timesheet record on: " & _
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              ln_JrecSkipped += 1
            Else
              ' DHourly_Mode entries add the income type to the employee, date and hours.
              lo_Tm = New TimeEntry(ln_IdEm, ppTmMode.DHourly_Mode)
              lo_Tm.PunchIn = ld_PunchIn
              lo_Tm.IdCoInc = ln_IdCoInc
              lo_Tm.Hours = ln_Hours
              lal_Tm.Add(lo_Tm)
              ln_JrecProcessed += 1
            End If
          End If
        Next

        '= N O N - H O U R L Y = = = = = = = = = = = = = = = = = = = =

        ''------------------------------------------
        ''Add time with income amount
        ''------------------------------------------

        lo_XNodeList_JobNodes = lo_XNode_Record.SelectNodes("Timesheet_Income_Amount")

        ' Same flow as the hourly section, but the value comes from Amount instead of Hours.
        For Each lo_XNode_JobNodes In lo_XNodeList_JobNodes

          lb_Skip = False

          ln_JrecCount += 1

          ''---------------------------------------
          ''Get the date
          ''---------------------------------------

          If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Date")) Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Date missing from record."
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_JrecSkipped += 1
          ElseIf IsDate(lo_XNode_JobNodes.SelectSingleNode("Date").InnerText) = False Then
            lo_Msg = New ImLogMsgType
            lo_Msg.EntryType = ImLogEntryType.Record
            lo_Msg.RecNum = ln_EmCount
            lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid date."
            mo_Log.MsgAL.Add(lo_Msg)
            lb_Skip = True
            ln_JrecSkipped += 1
          Else
            ld_PunchIn = CDate(lo_XNode_JobNodes.SelectSingleNode("Date").InnerText)

            If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Income_Abbreviation")) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income type missing from record: " &
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              lb_Skip = True
              ln_JrecSkipped += 1
            Else
              ls_Income = lo_XNode_JobNodes.SelectSingleNode("Income_Abbreviation").InnerText
              ln_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_Income)

              If ln_IdCoInc = 0 Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Income type invalid: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              ElseIf IsNothing(lo_XNode_JobNodes.SelectSingleNode("Amount")) Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): No amount for: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              ElseIf IsNumeric(lo_XNode_JobNodes.SelectSingleNode("Amount").InnerText) = False Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & "): Invalid amount for: " &
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1
              Else
                ln_Amount = CDec(lo_XNode_JobNodes.SelectSingleNode("Amount").InnerText)
              End If
            End If
          End If

          If lb_Skip = False Then
            If (GetExisting(lo_Cmd, ln_IdEm, ld_PunchIn) And ab_SkipExisting) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Skipped: (" & ls_SSAN & "): Existing timesheet record on: " & _
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              ln_JrecSkipped += 1
            Else
              lo_Tm = New TimeEntry(ln_IdEm, ppTmMode.DOther_Mode)
              lo_Tm.PunchIn = ld_PunchIn
              lo_Tm.IdCoInc = ln_IdCoInc
              ' The amount is stored in the Hours property; the DOther_Mode entry type is what
              ' tells it apart from real hours.
              lo_Tm.Hours = ln_Amount
              lal_Tm.Add(lo_Tm)
              ln_JrecProcessed += 1
            End If
          End If
        Next

        '= J O B =  = H O U R L Y  = = = = = = = = = = = = = = = = = =

        ''------------------------------------------
        ''Add time with hourly rate
        ''------------------------------------------

        lo_XNodeList_JobNodes = lo_XNode_Record.SelectNodes("Timesheet_Job")

        ' Job-costed entries hand date, code and income parsing to the helper functions, which log
        ' their own messages; where a helper fails, DoImport only counts the skip.
        For Each lo_XNode_JobNodes In lo_XNodeList_JobNodes

          lb_Skip = False

          ln_JrecCount += 1

          ''------------------------------------
          ''Process the punch date
          ''------------------------------------

          If GetJrecDate(ld_PunchIn, lo_XNode_JobNodes) = False Then
            lb_Skip = True
            ln_JrecSkipped += 1
          Else
            ' Kept in the field for GetIncomeHourly and GetIncomeAmount, which quote it in their
            ' messages.
            md_PunchIn = ld_PunchIn

            ''------------------------------------
            ''Get the department
            ''------------------------------------

            GetJrecCodes(ln_IdDp, JobType.p_Department, lo_XNode_JobNodes)

            If IsNothing(lo_XNode_JobNodes.SelectSingleNode("Job")) Then
              lo_Msg = New ImLogMsgType
              lo_Msg.EntryType = ImLogEntryType.Record
              lo_Msg.RecNum = ln_EmCount
              lo_Msg.Verbiage = "Error: (" & ls_SSAN & _
                                "): Job data missing from record: " & _
                                Format(ld_PunchIn, AppState.Company.DateFormat)
              mo_Log.MsgAL.Add(lo_Msg)
              lb_Skip = True
              ln_JrecSkipped += 1
            Else
              lo_XNode_Job = lo_XNode_JobNodes.SelectSingleNode("Job")

              ' Or evaluates all three calls, so each bad code gets its own warning and all three
              ' ids are set, and any single failure skips the entry. An absent element yields 0
              ' without failing.
              If GetJrecCodes(ln_IdJ1, JobType.p_JobCode, lo_XNode_Job) = False Or _
                 GetJrecCodes(ln_IdJ2, JobType.p_JobClass, lo_XNode_Job) = False Or _
                 GetJrecCodes(ln_IdJ3, JobType.p_JobCategory, lo_XNode_Job) = False Then
                lb_Skip = True
                ln_JrecSkipped += 1
              ElseIf (ln_IdJ1 = 0 And ln_IdJ2 = 0 And ln_IdJ3 = 0) Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Error: (" & ls_SSAN & _
                                  "): No job costing data: " & _
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1

              ElseIf (GetExisting(lo_Cmd, ln_IdEm, ld_PunchIn) And ab_SkipExisting) Then
                lo_Msg = New ImLogMsgType
                lo_Msg.EntryType = ImLogEntryType.Record
                lo_Msg.RecNum = ln_EmCount
                lo_Msg.Verbiage = "Skipped: (" & ls_SSAN & "): Existing timesheet record on: " & _
                                  Format(ld_PunchIn, AppState.Company.DateFormat)
                mo_Log.MsgAL.Add(lo_Msg)
                lb_Skip = True
                ln_JrecSkipped += 1

              ElseIf Not (IsNothing(lo_XNode_Job.SelectSingleNode("Income_Hourly"))) Then

                ' Income_Hourly is checked first, so a Job carrying both income elements is
                ' imported as hourly only.
                lo_XNode = lo_XNode_Job.SelectSingleNode("Income_Hourly")

                If GetIncomeHourly(ln_IdCoInc, ln_Hours, ln_Rate, lo_XNode) = True Then
                  lo_Tm = New TimeEntry(ln_IdEm, ppTmMode.JHourly_Mode)
                  lo_Tm.PunchIn = ld_PunchIn
                  ' Punch out is set equal to punch in; the hours are carried separately in Hours.
                  lo_Tm.PunchOut = ld_PunchIn
                  lo_Tm.IdDp = ln_IdDp
                  lo_Tm.IdJ1 = ln_IdJ1
                  lo_Tm.IdJ2 = ln_IdJ2
                  lo_Tm.IdJ3 = ln_IdJ3
                  lo_Tm.IdCoInc = ln_IdCoInc

                  ' The income type's overtime flag decides whether the entry is booked as
                  ' overtime or straight time.
                  If clsCoInc.GetOvertime(ln_IdCoInc) Then
                    lo_Tm.IncType = ppTmIncType.Overtime
                  Else
                    lo_Tm.IncType = ppTmIncType.Straight
                  End If

                  lo_Tm.Hours = ln_Hours
                  ' -9999 is the marker GetIncomeHourly sets when Income_Rate is absent, and the
                  ' employee's rate for that income type is then looked up instead. A file that
                  ' gives -9999 as its rate gets the same treatment.
                  If ln_Rate = -9999 Then
                    lo_Tm.Rate = Income2.GetIncomeRate(ln_IdEm, ln_IdCoInc)
                  Else
                    lo_Tm.Rate = ln_Rate
                  End If
                  lal_Tm.Add(lo_Tm)
                  ln_JrecProcessed += 1
                Else
                  ln_JrecSkipped += 1
                End If

              ElseIf Not (IsNothing(lo_XNode_Job.SelectSingleNode("Income_NonHourly"))) Then
                lo_XNode = lo_XNode_Job.SelectSingleNode("Income_NonHourly")
                If GetIncomeAmount(ln_IdCoInc, ln_Amount, lo_XNode) = True Then
                  lo_Tm = New TimeEntry(ln_IdEm, ppTmMode.JOther_Mode)
                  lo_Tm.PunchIn = ld_PunchIn
                  lo_Tm.PunchOut = ld_PunchIn
                  lo_Tm.IdDp = ln_IdDp
                  lo_Tm.IdJ1 = ln_IdJ1
                  lo_Tm.IdJ2 = ln_IdJ2
                  lo_Tm.IdJ3 = ln_IdJ3
                  lo_Tm.IdCoInc = ln_IdCoInc
                  lo_Tm.Hours = ln_Amount
                  lal_Tm.Add(lo_Tm)
                  ln_JrecProcessed += 1
                Else
                  ln_JrecSkipped += 1
                End If
              Else
                ' A Job with neither Income_Hourly nor Income_NonHourly is counted as skipped
                ' without any log message.
                ln_JrecSkipped += 1
              End If
            End If
          End If
        Next

        ' Entries are saved in section order: hours only, hourly, amount, then job.
        For Each lo_Tm In lal_Tm
          lo_Tm.Save()
        Next

      End If
    Next

    ''-----------------------------------------
    ''Update the import log
    ''-----------------------------------------

    lo_Msg = New ImLogMsgType
    ' The summary follows the per-record messages: a blank line, the employee totals, another
    ' blank line, then the timesheet totals. In these Count entries RecNum carries the number.
    lo_Msg.EntryType = ImLogEntryType.Blank
    mo_Log.MsgAL.Add(lo_Msg)
    lo_Msg = New ImLogMsgType
    lo_Msg.EntryType = ImLogEntryType.Count
    lo_Msg.Verbiage = "Employee records in import: "
    lo_Msg.RecNum = ln_EmCount
    mo_Log.MsgAL.Add(lo_Msg)
    lo_Msg = New ImLogMsgType
    lo_Msg.EntryType = ImLogEntryType.Count
    lo_Msg.Verbiage = "  Employee records skipped: "
    lo_Msg.RecNum = ln_EmSkipped
    mo_Log.MsgAL.Add(lo_Msg)
    lo_Msg = New ImLogMsgType
    lo_Msg.EntryType = ImLogEntryType.Blank
    mo_Log.MsgAL.Add(lo_Msg)
    lo_Msg = New ImLogMsgType
    lo_Msg.EntryType = ImLogEntryType.Count
    lo_Msg.Verbiage = "Timesheet records in import: "
    lo_Msg.RecNum = ln_JrecCount
    mo_Log.MsgAL.Add(lo_Msg)
    lo_Msg = New ImLogMsgType
    lo_Msg.EntryType = ImLogEntryType.Count
    lo_Msg.Verbiage = "  Timesheet records skipped: "
    lo_Msg.RecNum = ln_JrecSkipped
    mo_Log.MsgAL.Add(lo_Msg)
    lo_Msg = New ImLogMsgType
    lo_Msg.EntryType = ImLogEntryType.Count
    lo_Msg.Verbiage = "  Timesheet records processed: "
    lo_Msg.RecNum = ln_JrecProcessed
    mo_Log.MsgAL.Add(lo_Msg)

    AppState.MainForm.ProgressEnd()

    Cursor.Current = Cursors.Default

  End Sub
  ''' <summary>
  ''' Date check for job entries. On success the parsed date is written to ad_PunchIn and True is
  ''' returned. On failure ad_PunchIn keeps its previous value, a message tagged with the current
  ''' record number and SSAN is logged, and False is returned.
  ''' </summary>
  Private Function GetJrecDate(ByRef ad_PunchIn As Date, _
                              ByVal ao_XNode As Xml.XmlNode) As Boolean

    Dim lo_Msg As ImLogMsgType
    Dim ls_Msg As String = ""

    If IsNothing(ao_XNode.SelectSingleNode("Date")) Then
      lo_Msg = New ImLogMsgType
      lo_Msg.EntryType = ImLogEntryType.Record
      lo_Msg.RecNum = mn_RecNum
      lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Date missing from record."
      mo_Log.MsgAL.Add(lo_Msg)
      Return False
    Else
      ls_Msg = ao_XNode.SelectSingleNode("Date").InnerText

      If IsDate(ls_Msg) = False Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Invalid date."
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      Else
        ad_PunchIn = CDate(ls_Msg)
      End If
    End If

    Return True

  End Function
  ''' <summary>
  ''' Resolves one department or job-costing abbreviation from the child element chosen by ae_Type.
  ''' An absent element is optional: an_Xxx becomes 0 and the call succeeds. A present element is
  ''' upper-cased and looked up; an id of 0 logs a Warning and returns False, with an_Xxx left at 0.
  ''' </summary>
  Private Function GetJrecCodes(ByRef an_Xxx As Integer, _
                                ByVal ae_Type As JobType, _
                                ByVal ao_XNode As Xml.XmlNode) As Boolean

    Dim lo_Msg As ImLogMsgType
    Dim ls_Find As String = ""
    Dim ls_COLUMN As String = ""
    Dim ls_Name As String = ""

    Select Case ae_Type
      Case JobType.p_Department
        ls_COLUMN = "Department_Abbreviation"
        ls_Name = "department"
      Case JobType.p_JobCode
        ls_COLUMN = "JobCode_Abbreviation"
        ls_Name = "job code"
      Case JobType.p_JobClass
        ls_COLUMN = "JobClass_Abbreviation"
        ls_Name = "job class"
      Case JobType.p_JobCategory
        ls_COLUMN = "JobCategory_Abbreviation"
        ls_Name = "job category"
    End Select

    If IsNothing(ao_XNode.SelectSingleNode(ls_COLUMN)) Then
      an_Xxx = 0
      Return True
    End If

    ' For example "shop" is looked up as "SHOP", and the warning below quotes the upper-cased
    ' text.
    ls_Find = ao_XNode.SelectSingleNode(ls_COLUMN).InnerText.ToUpper
    an_Xxx = JobRecord.FindIdByAbbreviation(ls_Find, ae_Type)

    If an_Xxx = 0 Then
      lo_Msg = New ImLogMsgType
      lo_Msg.EntryType = ImLogEntryType.Record
      lo_Msg.RecNum = mn_RecNum
      lo_Msg.Verbiage = "Warning: (" & ms_SSAN & "): Invalid " & ls_Name & _
                        ": " & ls_Find
      mo_Log.MsgAL.Add(lo_Msg)
      Return False
    Else
      Return True
    End If

  End Function
  ''' <summary>
  ''' Reads an Income_Hourly node: the abbreviation, a known income type and a numeric Income_Hours
  ''' are required, and Income_Rate is optional. The outputs are written as they are found, so on a
  ''' False return an_IdCoInc or an_Hours may already hold values from this node; DoImport doesn't
  ''' use them in that case.
  ''' </summary>
  Private Function GetIncomeHourly(ByRef an_IdCoInc As Integer, _
                                   ByRef an_Hours As Decimal, _
                                   ByRef an_Rate As Decimal, _
                                   ByVal xn As Xml.XmlNode) As Boolean

    Dim ls_INCOME As String = ""
    Dim lo_Msg As ImLogMsgType

    If IsNothing(xn.SelectSingleNode("Income_Abbreviation")) Then
      lo_Msg = New ImLogMsgType
      lo_Msg.EntryType = ImLogEntryType.Record
      lo_Msg.RecNum = mn_RecNum
      lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Income missing from record: " & _
                        Format(md_PunchIn, AppState.Company.DateFormat)
      mo_Log.MsgAL.Add(lo_Msg)
      Return False
    Else
      ' Upper-cased before lookup, as in GetJrecCodes; the same upper-cased abbreviation is quoted
      ' in the later messages.
      ls_INCOME = xn.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
      an_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_INCOME)

      If an_IdCoInc = 0 Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Income type invalid: " & _
                          Format(md_PunchIn, AppState.Company.DateFormat)
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      ElseIf IsNothing(xn.SelectSingleNode("Income_Hours")) Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): No hours for: " & ls_INCOME
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      ElseIf IsNumeric(xn.SelectSingleNode("Income_Hours").InnerText) = False Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Invalid hours for: " & ls_INCOME
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      Else
        an_Hours = CDec(xn.SelectSingleNode("Income_Hours").InnerText)
        ' Example: Income_Hours "8" with no Income_Rate gives 8 hours and a rate of -9999, which
        ' DoImport replaces with the stored rate. A rate that is present but not numeric rejects
        ' the whole entry.
        If IsNothing(xn.SelectSingleNode("Income_Rate")) Then
          an_Rate = -9999
        ElseIf IsNumeric(xn.SelectSingleNode("Income_Rate").InnerText) = False Then
          lo_Msg = New ImLogMsgType
          lo_Msg.EntryType = ImLogEntryType.Record
          lo_Msg.RecNum = mn_RecNum
          lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Invalid rate for: " & ls_INCOME
          mo_Log.MsgAL.Add(lo_Msg)
          Return False
        Else
          an_Rate = CDec(xn.SelectSingleNode("Income_Rate").InnerText)
        End If
        Return True
      End If
    End If

  End Function
  ''' <summary>
  ''' Same checks as GetIncomeHourly, but for a single Income_Amount value and with no rate.
  ''' </summary>
  Private Function GetIncomeAmount(ByRef an_IdCoInc As Integer, _
                                   ByRef an_Amount As Decimal, _
                                   ByVal xn As Xml.XmlNode) As Boolean

    Dim ls_INCOME As String = ""
    Dim lo_Msg As ImLogMsgType

    If IsNothing(xn.SelectSingleNode("Income_Abbreviation")) Then
      lo_Msg = New ImLogMsgType
      lo_Msg.EntryType = ImLogEntryType.Record
      lo_Msg.RecNum = mn_RecNum
      lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Income missing from record: " & _
                        Format(md_PunchIn, AppState.Company.DateFormat)
      mo_Log.MsgAL.Add(lo_Msg)
      Return False
    Else
      ls_INCOME = xn.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
      an_IdCoInc = clsCoInc.GetId_FromAbbreviation(ls_INCOME)

      If an_IdCoInc = 0 Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Income type invalid: " & _
                          Format(md_PunchIn, AppState.Company.DateFormat)
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      ElseIf IsNothing(xn.SelectSingleNode("Income_Amount")) Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): No amount for: " & ls_INCOME
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      ElseIf IsNumeric(xn.SelectSingleNode("Income_Amount").InnerText) = False Then
        lo_Msg = New ImLogMsgType
        lo_Msg.EntryType = ImLogEntryType.Record
        lo_Msg.RecNum = mn_RecNum
        lo_Msg.Verbiage = "Error: (" & ms_SSAN & "): Invalid amount for: " & ls_INCOME
        mo_Log.MsgAL.Add(lo_Msg)
        Return False
      Else
        an_Amount = CDec(xn.SelectSingleNode("Income_Amount").InnerText)
        Return True
      End If
    End If

  End Function
  ''' <summary>
  ''' Counts aTm rows for the employee whose PunchIn equals the given date exactly, and returns True
  ''' for any count above 0. A row on the same day with a different time of day does not match.
  ''' </summary>
  Private Function GetExisting(ByVal ao_Cmd As OleDb.OleDbCommand, _
                               ByVal an_IdEm As Integer, _
                               ByVal ad_FindDate_Punch As Date) As Boolean

    ''------------------------------------------
    ''Check for timesheet on the same date
    ''Returns True if record is found
    ''------------------------------------------

    With ao_Cmd

      .CommandText = "SELECT COUNT(*) FROM aTm WHERE IdEm = ? AND PunchIn = ?"
      ' The command is shared across calls, so old parameters must be cleared first. OLE DB binds
      ' the ? placeholders by position, so the Add order must match the SQL; the names play no
      ' part in binding.
      .Parameters.Clear()
      .Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = an_IdEm
      .Parameters.Add("@PunchIn", OleDb.OleDbType.Date).Value = ad_FindDate_Punch

      If CInt(.ExecuteScalar) = 0 Then
        Return False
      End If

    End With

    ''------------------------------------------
    ''If we made it this far, the record exists
    ''------------------------------------------

    Return True

  End Function
#End Region
#Region "Reports --------------------------------------------------"

  ''' <summary>
  ''' Shared, so it needs no instance; it passes on whatever log the latest DoImport or SetLog
  ''' stored, including an early-exit log that holds only a simple message.
  ''' </summary>
  Public Shared Sub ShowReport()

    Dim lo_Report As New ImportLogReport

    lo_Report.WriteLog(mo_Log)

  End Sub
#End Region

End Class
End Namespace
