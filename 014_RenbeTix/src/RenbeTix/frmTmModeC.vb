#Region " Options "
Option Explicit On 
Option Strict On
#End Region

#Region " Imports "
Imports RenbeTix.TGeneral
Imports RenbeTix.Support
#End Region

Namespace RenbeTix
Public Class frmTmModeC

    ''' <summary>
    ''' The list is kept by reference, not copied; its items must be cListItem because GridLoad
    ''' iterates them as such, and grid rows follow the list order as given.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'save employee data for later (sorted appropriately)
        mao_EmAL = ao_EmAL

    End Sub

#Region " Member Variables "

#End Region

#Region " Constants "

#End Region

#Region " Structures "


#End Region

#Region " Properties "


#End Region

#Region " Methods "

#End Region

#Region " Event Handler "


#End Region

#Region " Member Variables (Non-Prop) "

    Private mbln_DataHasChanged As Boolean = False

    Private mbln_OkToSave As Boolean
    Private mppTmClockOption As ppTmClockOption
    Private mppTmRoundOption As ppTmRoundOption
    Private mao_EmAL As ArrayList
    Private mdt_LoadedDate As Date

#End Region

#Region " Methods (Non-Prop) "

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GridLoad exits while this is False, so date changes raised before setup finishes,
        ' including the assignment below, do not query the database.
        mbln_OkToSave = False

        grd.Clear()
        With grd
            ' Widths are fractions of the grid width; at the designer width of 621, each visible
            ' time column is about 58 pixels and Name about 195. Zero-width columns 1, 3, 4, 8 and
            ' 9 hold the employee Id, the record Ids and the statuses.
            .Column(0).Width = CInt(.Width * 0.09339774557165861)
            .Column(0).Text = "Status"
            .Column(1).Width = 0
            .Column(2).Width = CInt(.Width * 0.3140096618357488)
            .Column(2).Text = "Name"
            .Column(3).Width = 0
            .Column(4).Width = 0
            .Column(5).Width = CInt(.Width * 0.09339774557165861)
            .Column(5).Alignment = ContentAlignment.MiddleRight
            .Column(5).Text = "Punch In"
            .Column(6).Width = CInt(.Width * 0.09339774557165861)
            .Column(6).Alignment = ContentAlignment.MiddleRight
            .Column(6).Text = "Punch Out"
            .Column(7).Width = CInt(.Width * 0.09339774557165861)
            .Column(7).Alignment = ContentAlignment.MiddleRight
            .Column(7).Text = "Hours"
            .Column(8).Width = 0
            .Column(9).Width = 0
            .Column(10).Width = CInt(.Width * 0.09339774557165861)
            .Column(10).Alignment = ContentAlignment.MiddleRight
            .Column(10).Text = "Punch In"
            .Column(11).Width = CInt(.Width * 0.09339774557165861)
            .Column(11).Alignment = ContentAlignment.MiddleRight
            .Column(11).Text = "Punch Out"
            .Column(12).Width = CInt(.Width * 0.09339774557165861)
            .Column(12).Alignment = ContentAlignment.MiddleRight
            .Column(12).Text = "Hours"
        End With
        grd.ColumnCalc()

        'make sure everything is valued to begin the form with (ESPECIALLY the DateTimePicker object)
        mppTmClockOption = CType(CInt(AppState.Company.GetAppSetting("Timesheet", "Type-1 Clock Option", CStr(1))), ppTmClockOption)
        mppTmRoundOption = CType(CInt(AppState.Company.GetAppSetting("Timesheet", "Type-1 Round Option", CStr(1))), ppTmRoundOption)

        'change transparent color of left and right buttons
        Dim b As New Bitmap(Me.btnLeft.Image)
        ' The button images are replaced with new bitmaps in which white pixels are transparent.
        b.MakeTransparent(System.Drawing.Color.White)
        Me.btnLeft.Image = b
        b = New Bitmap(Me.btnRight.Image)
        b.MakeTransparent(System.Drawing.Color.White)
        Me.btnRight.Image = b

        dtp.Value = Now
        mbln_OkToSave = True
        GridLoad()
        cGen.SendTab()
        ' Cleared last so that nothing raised during setup leaves the form marked as changed.
        mbln_DataHasChanged = False

    End Sub

    ''' <summary>
    ''' The buttons that step the date save first; this handler asks before dropping unsaved
    ''' edits, then reloads from the database and clears the change flag.
    ''' </summary>
    Private Sub DateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged

        If mbln_OkToSave AndAlso mbln_DataHasChanged AndAlso TGeneral.KeepsUnsavedEdits(dtp, mdt_LoadedDate) Then Return

        'update the multiple emp grid
        Me.txtDayOfWeek.Text = CType(dtp.Value.DayOfWeek, System.DayOfWeek).ToString
        GridLoad()

        'reload the screen based on the new date
        mbln_DataHasChanged = False
        mdt_LoadedDate = dtp.Value

    End Sub

    Private Sub FormClosingCheck(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        'verify that the user really wants to close without saving (if changes were made)

        Dim ldr_Result As DialogResult

        If mbln_DataHasChanged Then
            ldr_Result = MessageBox.Show("Do you want to save the changes?", "Timesheet Data", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            e.Cancel = False
            If ldr_Result = DialogResult.No Then
                e.Cancel = False
            ElseIf ldr_Result = DialogResult.Yes Then
                ' If the save returns False because the user chose to fix invalid data, the close
                ' is cancelled and the form stays open.
                If Not GridToTables() Then
                    e.Cancel = True
                End If
            ElseIf ldr_Result = DialogResult.Cancel Then
                e.Cancel = True
            End If
        Else
            'nothing to save...
        End If

    End Sub

    Private Sub GridLoad()
        'Purpose: Load the grid with all employee information.

        'comments:  Names are retrieved in the order of  last, first.
        Dim lcn_Command As System.Data.OleDb.OleDbCommand
        Dim lrd_Reader As System.Data.OleDb.OleDbDataReader

        Dim ldt_DateA As Date
        '(Used to set the punch ins/outs array)
        Dim ldt_DateB As Date
        '(Used to set the punch ins/outs array)
        Dim lppStatus(2) As Support.cEnum.Status
        '3 indexed array holding the In/Out statuses
        Dim lln_Index As Integer
        Dim lln_SubIndex As Integer
        Dim lcli_Employee As cListItem
        Dim ldt_DateC As Date
        Dim ldt_DateD As Date

        'don't attempt to load the grid until the form has loaded completely	
        If Not mbln_OkToSave Then Exit Sub

        'hang on...
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'set correct dates to search for as paramters
        ldt_DateC = dtp.Value
        ldt_DateA = New Date(ldt_DateC.Year, ldt_DateC.Month, ldt_DateC.Day, 0, 0, 0)
        'beginning of same-date
        ldt_DateD = dtp.Value
        ' Punches saved by this form carry whole seconds, so the 23:59:59 upper bound of BETWEEN
        ' covers the whole day.
        ldt_DateB = New Date(ldt_DateD.Year, ldt_DateD.Month, ldt_DateD.Day, 23, 59, 59)
        'end of same-date

        'create the SQL statemens for the particular time sheet
        lcn_Command = New System.Data.OleDb.OleDbCommand()
        lcn_Command.Connection = AppState.Company.Connection

        'loop through employees and get data for each	
        lln_Index = -1
        ' Rows are rebuilt from scratch, one per employee, so grid edits not yet saved are
        ' replaced by database values.
        Me.grd.Clear()
        For Each lcli_Employee In mao_EmAL

            lln_Index += 1
            grd.Rows = lln_Index + 1

            grd.Row(lln_Index).Cell(1).Text = lcli_Employee.Id.ToString

            grd.Row(lln_Index).Cell(2).Text = lcli_Employee.Display

            'determine status off all selections
            lcn_Command.CommandText = "SELECT * FROM aTm WHERE EntryMode = 30 AND IdEm = ? AND PunchIn BETWEEN ? AND ? ORDER BY PunchIn"
            lcn_Command.Parameters.Clear()
            lcn_Command.Parameters.Add("IdEm", System.Data.OleDb.OleDbType.Integer).Value = lcli_Employee.Id
            lcn_Command.Parameters.Add("DateA", System.Data.OleDb.OleDbType.Date).Value = ldt_DateA
            lcn_Command.Parameters.Add("DateB", System.Data.OleDb.OleDbType.Date).Value = ldt_DateB
            lrd_Reader = lcn_Command.ExecuteReader

            'initialize these segments of the array to "blank"
            lppStatus(1) = cEnum.Status.Blank
            ' "0" in the hidden Id cells marks a segment with no database record, which
            ' GridToTables later inserts rather than updates.
            grd.Row(lln_Index).Cell(3).Text = "0"
            grd.Row(lln_Index).Cell(4).Text = CStr(0)
            grd.Row(lln_Index).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
            grd.Row(lln_Index).Cell(5).EditStatus = cEnum.EditStatus.EditOnKeyPress
            grd.Row(lln_Index).Cell(5).Text = ""
            grd.Row(lln_Index).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
            grd.Row(lln_Index).Cell(6).EditStatus = cEnum.EditStatus.EditOnKeyPress
            grd.Row(lln_Index).Cell(6).Text = ""
            grd.Row(lln_Index).Cell(7).ForeColor = System.Drawing.SystemColors.ControlText
            grd.Row(lln_Index).Cell(7).Text = ""

            'The second row only needs info id and status added.  Security is done by the first...This
            '   is in case people in the future need to add another segment to the time sheet entry, ie
            '   a punch list based on things they've done, or accounts they've worked on.
            lppStatus(2) = cEnum.Status.Blank
            grd.Row(lln_Index).Cell(8).Text = "0"
            grd.Row(lln_Index).Cell(9).Text = CStr(0)
            grd.Row(lln_Index).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
            grd.Row(lln_Index).Cell(10).EditStatus = cEnum.EditStatus.EditOnKeyPress
            grd.Row(lln_Index).Cell(10).Text = ""
            grd.Row(lln_Index).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
            grd.Row(lln_Index).Cell(11).EditStatus = cEnum.EditStatus.EditOnKeyPress
            grd.Row(lln_Index).Cell(11).Text = ""
            grd.Row(lln_Index).Cell(12).ForeColor = System.Drawing.SystemColors.ControlText
            grd.Row(lln_Index).Cell(12).Text = ""

            lln_SubIndex = 0
            ' The first record by PunchIn fills segment one and every later record overwrites
            ' segment two, so with three or more records for the day only the last one shows
            ' there.
            While lrd_Reader.Read
                If lln_SubIndex = 0 Then

                    grd.Row(lln_Index).Cell(3).Text = CStr(lrd_Reader("Id"))
                    If CInt(lrd_Reader("Status")) = cEnum.Status.OK Then
                        lppStatus(1) = cEnum.Status.OK
                        grd.Row(lln_Index).Cell(4).Text = CStr(cEnum.Status.OK)
                        grd.Row(lln_Index).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                        grd.Row(lln_Index).Cell(5).EditStatus = cEnum.EditStatus.EditOnKeyPress
                        grd.Row(lln_Index).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
                        grd.Row(lln_Index).Cell(6).EditStatus = cEnum.EditStatus.EditOnKeyPress
                    Else
                        ' A record whose Status is anything but OK is shown gray and made
                        ' read-only, and its hidden status cell holds Staple.
                        lppStatus(1) = cEnum.Status.Staple
                        grd.Row(lln_Index).Cell(4).Text = CStr(cEnum.Status.Staple)
                        grd.Row(lln_Index).Cell(5).ForeColor = System.Drawing.Color.Gray
                        grd.Row(lln_Index).Cell(5).EditStatus = cEnum.EditStatus.NoEdit
                        grd.Row(lln_Index).Cell(6).ForeColor = System.Drawing.Color.Gray
                        grd.Row(lln_Index).Cell(6).EditStatus = cEnum.EditStatus.NoEdit
                    End If

                    grd.Row(lln_Index).Cell(5).Text = TGeneral.FormatFromDate(CDate(lrd_Reader("PunchIn")), mppTmClockOption)
                    grd.Row(lln_Index).Cell(6).Text = TGeneral.FormatFromDate(CDate(lrd_Reader("PunchOut")), mppTmClockOption)
                    ' "0.00####" shows at least two and up to six decimals, e.g. 7.5 as 7.50 and
                    ' 7.125 as 7.125.
                    grd.Row(lln_Index).Cell(7).Text = Format(lrd_Reader("Hours"), "0.00####")

                Else
                    grd.Row(lln_Index).Cell(8).Text = CStr(lrd_Reader("Id"))
                    If CInt(lrd_Reader("Status")) = cEnum.Status.OK Then
                        lppStatus(2) = cEnum.Status.OK
                        grd.Row(lln_Index).Cell(9).Text = CStr(cEnum.Status.OK)
                        grd.Row(lln_Index).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
                        grd.Row(lln_Index).Cell(10).EditStatus = cEnum.EditStatus.EditOnKeyPress
                        grd.Row(lln_Index).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
                        grd.Row(lln_Index).Cell(11).EditStatus = cEnum.EditStatus.EditOnKeyPress
                    Else
                        lppStatus(2) = cEnum.Status.Staple
                        grd.Row(lln_Index).Cell(9).Text = CStr(cEnum.Status.Staple)
                        grd.Row(lln_Index).Cell(10).ForeColor = System.Drawing.Color.Gray
                        grd.Row(lln_Index).Cell(10).EditStatus = cEnum.EditStatus.NoEdit
                        grd.Row(lln_Index).Cell(11).ForeColor = System.Drawing.Color.Gray
                        grd.Row(lln_Index).Cell(11).EditStatus = cEnum.EditStatus.NoEdit
                    End If

                    grd.Row(lln_Index).Cell(10).Text = TGeneral.FormatFromDate(CDate(lrd_Reader("PunchIn")), mppTmClockOption)
                    grd.Row(lln_Index).Cell(11).Text = TGeneral.FormatFromDate(CDate(lrd_Reader("PunchOut")), mppTmClockOption)
                    grd.Row(lln_Index).Cell(12).Text = Format(lrd_Reader("Hours"), "0.00####")

                End If
                lln_SubIndex += 1
            End While

            ' The reader must be closed before the next employee's ExecuteReader runs on the same
            ' connection.
            lrd_Reader.Close()

            'concatenate status for both employee sub-lines
            grd.Row(lln_Index).Cell(0).Text = TGeneral.GetOverallStatus(lppStatus)

        Next


        'draw the grid
        Me.grd.Refresh()

        'restore regular cursor
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        mbln_DataHasChanged = False

    End Sub

    ''' <summary>
    ''' Does the same as btnRight; the date moves only after GridToTables returns True.
    ''' </summary>
    Private Sub Forward(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click
        'the person wants to save and view the next day....
        If Not GridToTables() Then Return

        'Increment the date and redraw
        dtp.Value = dtp.Value.AddDays(+1)

        'correct the grid position
        Me.grd.EnterAtBottom = False
        Me.grd.Focus()

    End Sub

    Private Sub Save(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
        'saves the current date and then exits the form

        'grid to tables (status happens automatically)
        If Not GridToTables() Then Return

        'close the form
        Me.Close()

    End Sub

    Private Sub NoSave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub helpButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        'give help for this window
        ShowHelp()
    End Sub

    Private Sub helpF1(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marked handled so the help request is not passed on beyond this form.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "Tm_ModeC")
    End Sub

    Private Function GridToTables() As Boolean
        'Purpose: to save anything on the time sheet that was changed since the last save.

        'comments:  See the online help for more information...

        Dim lcn_Command As System.Data.OleDb.OleDbCommand
        Dim lstr_Punch As String, lstr_Hours As String
        Dim lln_ErrorCount As Integer = 0
        Dim lclsTm As TimeEntry
        Dim lbln_IsValid As Boolean, lcur_Hours As Decimal
        Dim lMins As Decimal
        Dim lInc As Integer
        Dim ldt_DateIn As Date
        Dim ldt_DateOut As Date
        Dim ln_Row As Integer

        ' Each row holds two independent segments, cells 3 to 7 and 8 to 12; each is checked and
        ' saved on its own, and lln_ErrorCount counts segments, not employees.
        For ln_Row = 0 To grd.Rows - 1
            'Was this entry flagged as an error?
            If CInt(grd.Row(ln_Row).Cell(4).Text) = cEnum.Status.Error Then
                lbln_IsValid = False
            Else
                lstr_Hours = grd.Row(ln_Row).Cell(7).Text
                If lstr_Hours.Length = 0 Then
                    lcur_Hours = 0
                    lbln_IsValid = True
                Else
                    'Is this a decimal parseable as a decimal...
                    If IsNumeric(lstr_Hours) Then
                        lcur_Hours = CDec(lstr_Hours)
                        If lcur_Hours > 24 Then
                            lbln_IsValid = False
                        Else
                            lbln_IsValid = True
                        End If
                    Else
                        lbln_IsValid = False
                    End If
                End If
            End If
            'Hours worked properly formated?
            If lbln_IsValid Then
                'If the record is new, or existing...
                lInc = CInt(grd.Row(ln_Row).Cell(3).Text)
                ' Cell 3 holds the record Id loaded by GridLoad; 0 means no record exists yet for
                ' this segment, so a new TimeEntry is created instead of loading one.
                If lInc = 0 Then
                    'New
                    If Not lcur_Hours = 0 Then
                        ' Cell 1 holds the employee Id for whom the new entry is created.
                        lclsTm = New TimeEntry(CInt(grd.Row(ln_Row).Cell(1).Text), ppTmMode.C_Mode)
                        lstr_Punch = grd.Row(ln_Row).Cell(5).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            ' The punch text is normalised to HoursMinutesSeconds and read at
                            ' offsets 0, 3 and 6, so that format must give two-digit hour, minute
                            ' and second fields; text like 08:30:00 yields 8, 30 and 0. The date
                            ' part always comes from the picker, not from the punch.
                            .PunchIn = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                        End With
                        lstr_Punch = grd.Row(ln_Row).Cell(6).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchOut = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                            ' Hours come from the grid text, already rounded by CellComplete, and
                            ' are not recomputed from the two punches.
                            .Hours = lcur_Hours
                            .Save()
                        End With
                        ' The segment now holds its record's id, so saving again after "stop and fix the data"
                        ' changes that record instead of adding the time a second time.
                        grd.Row(ln_Row).Cell(3).Text = CStr(lclsTm.Id)
                    End If
                Else
                    'Existing
                    lclsTm = New TimeEntry(lInc)
                    ' A cleared segment on an existing record is saved with status Deleted rather
                    ' than updated, while a cleared segment with Id 0 writes nothing at all.
                    If lcur_Hours = 0 Then
                        lclsTm.Status = cEnum.Status.Deleted
                        ' The segment has no record now, so times typed in again after "stop and
                        ' fix the data" are added as a new record instead of lost.
                        grd.Row(ln_Row).Cell(3).Text = "0"
                    Else
                        lstr_Punch = grd.Row(ln_Row).Cell(5).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchIn = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                        End With
                        lstr_Punch = grd.Row(ln_Row).Cell(6).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchOut = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                            .Hours = lcur_Hours
                        End With
                    End If
                    lclsTm.Save()
                End If
            Else
                lln_ErrorCount += 1
            End If
            'Was this entry flagged as an error?
            If CInt(grd.Row(ln_Row).Cell(9).Text) = cEnum.Status.Error Then
                lbln_IsValid = False
            Else
                lstr_Hours = grd.Row(ln_Row).Cell(12).Text
                If lstr_Hours.Length = 0 Then
                    lcur_Hours = 0
                    lbln_IsValid = True
                Else
                    'Is this decimal parseable as a decimal...
                    If IsNumeric(lstr_Hours) Then
                        lcur_Hours = CDec(lstr_Hours)
                        If lcur_Hours > 24 Then
                            lbln_IsValid = False
                        Else
                            lbln_IsValid = True
                        End If
                    Else
                        lbln_IsValid = False
                    End If
                End If
            End If
            'Hours worked properly formated?
            If lbln_IsValid Then
                'If the record is new, or existing...
                lInc = CInt(grd.Row(ln_Row).Cell(8).Text)
                If lInc = 0 Then
                    'New
                    If Not lcur_Hours = 0 Then
                        lclsTm = New TimeEntry(CInt(grd.Row(ln_Row).Cell(1).Text), ppTmMode.C_Mode)
                        lstr_Punch = grd.Row(ln_Row).Cell(10).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchIn = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                        End With
                        lstr_Punch = grd.Row(ln_Row).Cell(11).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchOut = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                            .Hours = lcur_Hours
                            .Save()
                        End With
                        grd.Row(ln_Row).Cell(8).Text = CStr(lclsTm.Id)
                    End If
                Else
                    'Existing
                    lclsTm = New TimeEntry(lInc)
                    If lcur_Hours = 0 Then
                        lclsTm.Status = cEnum.Status.Deleted
                        grd.Row(ln_Row).Cell(8).Text = "0"
                    Else
                        lstr_Punch = grd.Row(ln_Row).Cell(10).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchIn = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                        End With
                        lstr_Punch = grd.Row(ln_Row).Cell(11).Text
                        lMins = TGeneral.TimeAsMinutes(lstr_Punch, mppTmClockOption)
                        lstr_Punch = TGeneral.FormatFromMinutes(lMins, ppTmClockOption.HoursMinutesSeconds)
                        With lclsTm
                            .PunchOut = New DateTime(dtp.Value.Year, dtp.Value.Month, dtp.Value.Day, CInt(lstr_Punch.Substring(0, 2)), CInt(lstr_Punch.Substring(3, 2)), CInt(lstr_Punch.Substring(6, 2)))
                            .Hours = lcur_Hours
                        End With
                    End If
                    lclsTm.Save()
                End If
            Else
                lln_ErrorCount += 1
            End If
        Next ln_Row

        'Process errors...
        If lln_ErrorCount > 0 Then
            Dim lstr_Msg As String = "Not all of the data was saved!  At least one employee had invalid data.  " & "Do you want to stop and fix the data?"
            ' Valid segments were already saved by the loop above before this prompt. Answering
            ' Yes only returns False so the caller keeps the form open. Answering No clears the
            ' change flag, and the invalid segments are dropped without a further prompt.
            If MessageBox.Show(lstr_Msg, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                GridToTables = False
            Else
                mbln_DataHasChanged = False
                GridToTables = True
            End If
        Else
            mbln_DataHasChanged = False
            GridToTables = True
        End If

    End Function

    Private Sub CellComplete(ByVal fln_Row As Integer, ByVal fln_Column As Integer) Handles grd.EditComplete
        'When a punch in or out is entered, the hours worked should be calculated
        '  and entered if possible. 

        'comments: A hidden column is used for status of the time in and out punches
        '  in order not to recalc or otherwise mess with the grid heading.

        Dim lbln_PunchInIsOk As Boolean
        Dim lbln_PunchOutIsOk As Boolean
        Dim lcur_PunchIn As Decimal
        Dim lcur_PunchOut As Decimal
        ' Bounds are 0 to 2; only elements 1 and 2, one per segment, are set, and element 0 keeps
        ' its default when GetOverallStatus reads the array.
        Dim lppStatus(2) As Support.cEnum.Status
        Dim lstr_PunchIn As String
        Dim lstr_PunchOut As String

        'keep the status of the segment that is not being edited
        lppStatus(1) = CType(CInt(grd.Row(fln_Row).Cell(4).Text), Support.cEnum.Status)
        lppStatus(2) = CType(CInt(grd.Row(fln_Row).Cell(9).Text), Support.cEnum.Status)

        'Is the entry a punchin or out on the first line
        If fln_Column = 5 Or fln_Column = 6 Then
            'Verify if the punchin is good
            lstr_PunchIn = grd.Row(fln_Row).Cell(5).Text.Trim
            '  If yes, then update the datareader accordingly	
            If lstr_PunchIn.Length > 0 AndAlso TGeneral.TimeIsValid(lstr_PunchIn, mppTmClockOption) Then
                lbln_PunchInIsOk = True
                lcur_PunchIn = TGeneral.TimeAsMinutes(lstr_PunchIn, mppTmClockOption)
                'update the grid to be shown rounded to proper timing
                grd.Row(fln_Row).Cell(5).ForeColor = System.Drawing.SystemColors.ControlText
                ' Rewriting the cell with the rounded, reformatted time means GridToTables later
                ' parses this normalised text, not what was typed.
                grd.Row(fln_Row).Cell(5).Text = TGeneral.FormatFromMinutes(lcur_PunchIn, mppTmClockOption)
            Else
                'Display it in red
                grd.Row(fln_Row).Cell(5).ForeColor = System.Drawing.Color.Red
                'the punch is no good
                lbln_PunchInIsOk = False
            End If

            'Verify if the punchout is good
            lstr_PunchOut = grd.Row(fln_Row).Cell(6).Text.Trim
            '  If yes, then update the datareader accordingly	
            If lstr_PunchOut.Length > 0 AndAlso TGeneral.TimeIsValid(lstr_PunchOut, mppTmClockOption) Then
                lbln_PunchOutIsOk = True
                lcur_PunchOut = TGeneral.TimeAsMinutes(lstr_PunchOut, mppTmClockOption)
                'update the grid to be shown rounded to proper timing
                grd.Row(fln_Row).Cell(6).ForeColor = System.Drawing.SystemColors.ControlText
                grd.Row(fln_Row).Cell(6).Text = TGeneral.FormatFromMinutes(lcur_PunchOut, mppTmClockOption)
            Else
                'Display it in red
                grd.Row(fln_Row).Cell(6).ForeColor = System.Drawing.Color.Red
                'the punch is no good
                lbln_PunchOutIsOk = False
            End If

            'Update the ppStatus and put the times in the datareader
            If lbln_PunchInIsOk And lbln_PunchOutIsOk Then
                ' Both punches valid gives OK with rounded hours. Both empty gives Waiting with no
                ' hours, which GridToTables saves as 0, deleting an existing record. A valid
                ' punch-in with no punch-out gives Blank. Anything else is Error, including a
                ' punch-out typed before its punch-in.
                lppStatus(1) = Support.cEnum.Status.OK
                grd.Row(fln_Row).Cell(7).Text = Format(TGeneral.HoursFromTimes(lcur_PunchIn, lcur_PunchOut, mppTmClockOption, mppTmRoundOption), "0.00")
            ElseIf lstr_PunchIn.Length = 0 And lstr_PunchOut.Length = 0 Then
                lppStatus(1) = Support.cEnum.Status.Waiting
                grd.Row(fln_Row).Cell(7).Text = ""
            ElseIf fln_Column = 5 Then
                If lbln_PunchInIsOk And lstr_PunchOut.Length = 0 Then
                    lppStatus(1) = Support.cEnum.Status.Blank
                    grd.Row(fln_Row).Cell(7).Text = ""
                Else
                    lppStatus(1) = Support.cEnum.Status.Error
                    grd.Row(fln_Row).Cell(7).Text = ""
                End If
            ElseIf fln_Column = 6 Then
                lppStatus(1) = Support.cEnum.Status.Error
                grd.Row(fln_Row).Cell(7).Text = ""
            End If

        ElseIf fln_Column = 10 Or fln_Column = 11 Then
            'Verify if the punchin is good
            lstr_PunchIn = grd.Row(fln_Row).Cell(10).Text.Trim
            '  If yes, then update the datareader accordingly	
            If lstr_PunchIn.Length > 0 AndAlso TGeneral.TimeIsValid(lstr_PunchIn, mppTmClockOption) Then
                lbln_PunchInIsOk = True
                lcur_PunchIn = TGeneral.TimeAsMinutes(lstr_PunchIn, mppTmClockOption)
                'update the grid to be shown rounded to proper timing
                grd.Row(fln_Row).Cell(10).ForeColor = System.Drawing.SystemColors.ControlText
                grd.Row(fln_Row).Cell(10).Text = TGeneral.FormatFromMinutes(lcur_PunchIn, mppTmClockOption)
            Else
                'Display it in red
                grd.Row(fln_Row).Cell(10).ForeColor = System.Drawing.Color.Red
                'the punch is no good
                lbln_PunchInIsOk = False
            End If

            'Verify if the punchout is good
            lstr_PunchOut = grd.Row(fln_Row).Cell(11).Text.Trim
            '  If yes, then update the datareader accordingly	
            If lstr_PunchOut.Length > 0 AndAlso TGeneral.TimeIsValid(lstr_PunchOut, mppTmClockOption) Then
                lbln_PunchOutIsOk = True
                lcur_PunchOut = TGeneral.TimeAsMinutes(lstr_PunchOut, mppTmClockOption)
                'update the grid to be shown rounded to proper timing
                grd.Row(fln_Row).Cell(11).ForeColor = System.Drawing.SystemColors.ControlText
                grd.Row(fln_Row).Cell(11).Text = TGeneral.FormatFromMinutes(lcur_PunchOut, mppTmClockOption)
            Else
                'Display it in red
                grd.Row(fln_Row).Cell(11).ForeColor = System.Drawing.Color.Red
                'the punch is no good
                lbln_PunchOutIsOk = False
            End If

            'Update the ppStatus and put the times in the datareader
            If lbln_PunchInIsOk And lbln_PunchOutIsOk Then
                lppStatus(2) = Support.cEnum.Status.OK
                grd.Row(fln_Row).Cell(12).Text = Format(TGeneral.HoursFromTimes(lcur_PunchIn, lcur_PunchOut, mppTmClockOption, mppTmRoundOption), "0.00")
            ElseIf lstr_PunchIn.Length = 0 And lstr_PunchOut.Length = 0 Then
                lppStatus(2) = Support.cEnum.Status.Waiting
                grd.Row(fln_Row).Cell(12).Text = ""
            ElseIf fln_Column = 10 Then
                If lbln_PunchInIsOk And lstr_PunchOut.Length = 0 Then
                    lppStatus(2) = Support.cEnum.Status.Blank
                    grd.Row(fln_Row).Cell(12).Text = ""
                Else
                    lppStatus(2) = Support.cEnum.Status.Error
                    grd.Row(fln_Row).Cell(12).Text = ""
                End If
            ElseIf fln_Column = 11 Then
                lppStatus(2) = Support.cEnum.Status.Error
                grd.Row(fln_Row).Cell(12).Text = ""
            End If

        End If

        grd.Row(fln_Row).Cell(4).Text = CStr(lppStatus(1))
        grd.Row(fln_Row).Cell(9).Text = CStr(lppStatus(2))

        grd.Row(fln_Row).Cell(0).Text = TGeneral.GetOverallStatus(lppStatus)
        ' The red highlight depends on GetOverallStatus returning exactly "ERROR".
        If grd.Row(fln_Row).Cell(0).Text = "ERROR" Then
            grd.Row(fln_Row).Cell(0).ForeColor = System.Drawing.Color.Red
        Else
            grd.Row(fln_Row).Cell(0).ForeColor = System.Drawing.SystemColors.ControlText
        End If

        grd.Refresh()

    End Sub

    Private Sub Backward(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Not GridToTables() Then Return
        ' Decrement the date and redraw
        dtp.Value = dtp.Value.AddDays(-1)

        'correct the grid position
        Me.grd.EnterAtBottom = False
        Me.grd.Focus()
    End Sub

    Private Sub Forwards(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Not GridToTables() Then Return
        ' Increment the date and redraw
        dtp.Value = dtp.Value.AddDays(+1)

        'correct the grid position
        Me.grd.EnterAtBottom = False
        Me.grd.Focus()
    End Sub

    ''' <summary>
    ''' Any grid edit sets the flag that triggers the save prompt on closing.
    ''' </summary>
    Private Sub DataChanged() Handles grd.DataChanged
        mbln_DataHasChanged = True
    End Sub

    ''' <summary>
    ''' Removes one entry from AppState.FormStack each time this window closes, whichever path
    ''' closed it.
    ''' </summary>
    Private Sub FormClosedPop(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        AppState.FormStack.Pop()
    End Sub

#End Region

End Class
End Namespace
