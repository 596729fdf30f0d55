Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmTmModeA
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every item in the list must be a cListItem, because RefreshData casts each one in its For
    ''' Each. The list is kept by reference.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()

        mv_Changed = False

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        '
        ' Fill the array list with the employees
        '
        mv_Employees = ao_EmAL

    End Sub

#End Region

#Region " Vars "

    Dim mv_Employees As ArrayList    ' Array List
    ''' <summary>
    ''' RefreshData does nothing while this is False.
    ''' </summary>
    Dim mv_Filled As Boolean         ' Screen has been filled
    Dim mv_Changed As Boolean        ' changes to the screen have been made
    Dim mv_LoadedDate As Date

#End Region

#Region " Events "

    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub Form_Load( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.EventArgs) _
    ' |           Handles MyBase.Load
    ' |
    ' | Overview:  When the form loads.
    ' +------------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim d As Bitmap
        '
        ' Init
        '
        mv_Filled = False
        '
        'Setup grid
        '
        EntryGrid.Clear()
        ' Columns 1, 3 and 4 have width 0 and hold the employee id, the time record id and the
        ' status code. The visible widths add up to 95% of the grid, e.g. 61, 201 and 61 on a 340
        ' wide grid.
        EntryGrid.Column(0).Width = EntryGrid.Width * 0.18
        EntryGrid.Column(0).Text = "Status"
        EntryGrid.Column(1).Width = 0
        EntryGrid.Column(2).Width = EntryGrid.Width * 0.59
        EntryGrid.Column(2).Text = "Name"
        EntryGrid.Column(3).Width = 0
        EntryGrid.Column(4).Width = 0
        EntryGrid.Column(5).Width = EntryGrid.Width * 0.18
        EntryGrid.Column(5).Alignment = System.Drawing.ContentAlignment.MiddleRight
        EntryGrid.Column(5).Text = "Hours"
        EntryGrid.ColumnCalc()
        '
        ' Set up the images for the drop down
        '
        d = New Bitmap(btnLeft.Image)
        d.MakeTransparent(Color.White)
        btnLeft.Image = d
        d = New Bitmap(btnRight.Image)
        d.MakeTransparent(Color.White)
        btnRight.Image = d
        '
        ' Fill the screen
        '
        DateInput.Value = Now
        mv_Filled = True
        Call RefreshData()
        cGen.SendTab()
        mv_Changed = False

    End Sub
    ''' <summary>
    ''' Reloading the grid throws away unsaved edits, which is why the day buttons save before they
    ''' change the date, and a date picked here asks first.
    ''' </summary>
    Private Sub DatePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateInput.ValueChanged
        If mv_Changed AndAlso TGeneral.KeepsUnsavedEdits(DateInput, mv_LoadedDate) Then Return
        '
        ' Refresh Weekday and data
        '
        DayOfWeekBox.Text = DateInput.Value.DayOfWeek.ToString()
        Call RefreshData()
        mv_Changed = False
        mv_LoadedDate = DateInput.Value

    End Sub


    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim vo_Result As New System.Windows.Forms.DialogResult

        If mv_Changed Then

            vo_Result = MessageBox.Show("Do you want to save the changes?", "Timesheet Data", _
                                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' Closing goes ahead by default. It is held back only on Cancel, or on Yes when
            ' SaveData returns False.
            e.Cancel = False
            If vo_Result = Windows.Forms.DialogResult.No Then
                e.Cancel = False
            ElseIf vo_Result = Windows.Forms.DialogResult.Yes Then
                If Not SaveData() Then
                    e.Cancel = True
                End If
            ElseIf vo_Result = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If

        End If
    End Sub

#End Region

#Region " Routines "

    Private Sub RefreshData()
        Dim vp_Command As OleDbCommand
        Dim vp_DataReader As OleDbDataReader
        Dim vp_FromDate As Date
        Dim vp_ToDate As Date
        ' Only element 1 is set here. Element 0 keeps its default, and both are passed to
        ' GetOverallStatus.
        Dim vp_Status(1) As cEnum.Status
        Dim vp_Row As Integer
        Dim vp_ListItem As cListItem
        
        '
        'Init
        '
        If Not mv_Filled Then Exit Sub

        ' Change the cursor
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Set up the start and end times
        vp_FromDate = New Date(DateInput.Value.Year, DateInput.Value.Month, DateInput.Value.Day, 0, 0, 0)
        ' BETWEEN includes both ends, so this covers the whole chosen day down to the last whole
        ' second.
        vp_ToDate = New Date(DateInput.Value.Year, DateInput.Value.Month, DateInput.Value.Day, 23, 59, 59)
        '
        ' Set up the command object
        '
        vp_Command = New OleDbCommand
        ' The connection is not opened here, so ExecuteReader needs it to be open already.
        vp_Command.Connection = Reports.AppState.Company.Connection
        '
        ' Loop through the employees to refresh
        ' the grid
        '
        vp_Row = -1
        EntryGrid.Clear()
        For Each vp_ListItem In mv_Employees
            '
            ' Add a row when a employee is found
            '
            vp_Row += 1
            EntryGrid.Rows = vp_Row + 1
            EntryGrid.Row(vp_Row).Cell(1).Text = vp_ListItem.Id.ToString
            EntryGrid.Row(vp_Row).Cell(2).Text = vp_ListItem.Display
            '
            ' Get the data for this employee
            '
            vp_Command.CommandText = "SELECT * FROM aTm WHERE EntryMode = 10" & _
                                     " AND IdEm = ?" & _
                                     " AND PunchIn BETWEEN ? AND ?"
            ' The command is reused for every employee. OleDb parameters are matched by position,
            ' so they are added in the order of the ? marks: employee, from date, to date.
            vp_Command.Parameters.Clear()
            vp_Command.Parameters.Add("IdEm", OleDbType.Integer).Value = vp_ListItem.Id
            vp_Command.Parameters.Add("FromDate", OleDbType.Date).Value = vp_FromDate
            vp_Command.Parameters.Add("ToDate", OleDbType.Date).Value = vp_ToDate
            vp_DataReader = vp_Command.ExecuteReader
            If Not vp_DataReader.HasRows Then
                vp_Status(1) = cEnum.Status.cDefault
                ' "0" in the hidden column 3 tells SaveData that no record exists yet for this
                ' row.
                EntryGrid.Row(vp_Row).Cell(3).Text = "0"
                EntryGrid.Row(vp_Row).Cell(4).Text = CStr(cEnum.Status.cDefault)
                EntryGrid.Row(vp_Row).Cell(5).ForeColor = SystemColors.ControlText
                EntryGrid.Row(vp_Row).Cell(5).EditStatus = cEnum.EditStatus.eGetData
                '
                ' Fill the hours with the data
                '
            Else
                ' Only the first matching record is read. Any other mode 10 records on the same
                ' day are not shown.
                vp_DataReader.Read()
                EntryGrid.Row(vp_Row).Cell(3).Text = vp_DataReader.Item("Id")
                If CInt(vp_DataReader.Item("Status")) = cEnum.Status.cEntered Then
                    vp_Status(1) = cEnum.Status.cEntered
                    EntryGrid.Row(vp_Row).Cell(4).Text = CStr(cEnum.Status.cEntered)
                    '
                    ' Leave the hours at the default value
                    '
                    EntryGrid.Row(vp_Row).Cell(5).ForeColor = SystemColors.ControlText
                    EntryGrid.Row(vp_Row).Cell(5).EditStatus = cEnum.EditStatus.eGetData
                Else
                    ' Any stored status other than cEntered is shown greyed and locked, with its
                    ' hours shown but not editable.
                    vp_Status(1) = cEnum.Status.cHoliday
                    EntryGrid.Row(vp_Row).Cell(4).Text = CStr(cEnum.Status.cHoliday)
                    EntryGrid.Row(vp_Row).Cell(5).ForeColor = Color.Gray
                    EntryGrid.Row(vp_Row).Cell(5).EditStatus = cEnum.EditStatus.eNoEdit
                End If
                ' This format shows at least two and at most six decimals, so 7.5 shows as "7.50"
                ' and 7.123456 stays "7.123456".
                EntryGrid.Row(vp_Row).Cell(5).Text = Format(vp_DataReader.Item("Hours"), "0.00####")
            End If
            ' The reader is closed on every pass before the same command runs again on the shared
            ' connection.
            vp_DataReader.Close()
            '
            ' Set the status for the form
            '
            EntryGrid.Row(vp_Row).Cell(0).Text = TGeneral.GetOverallStatus(vp_Status)

        Next
        EntryGrid.Refresh()

        ' Change the cursor
        Windows.Forms.Cursor.Current = Cursors.Default

        ' Done
        mv_Changed = False

    End Sub

#End Region

#Region " Gui Events "

    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub btnSaveClose_Click( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.EventArgs) _
    ' |           Handles btnSaveClose.Click
    ' |
    ' | Overview:  Save the data and close.
    ' +------------------------------------------------------------------------
    Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click

        If SaveData() Then
            Me.Close()
        End If

    End Sub


    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub btnSaveNext_Click( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.EventArgs) _
    ' |           Handles btnSaveNext.Click
    ' |
    ' | Overview:  Save the data and go to the next date.
    ' +------------------------------------------------------------------------
    Private Sub btnSaveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveNext.Click

        If SaveData() Then
            ' Setting the date fires ValueChanged, which reloads the grid for the new day and
            ' clears the changed flag.
            DateInput.Value = DateInput.Value.AddDays(1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Select()
        End If

    End Sub


    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub btnClose_Click( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.EventArgs) _
    ' |           Handles btnClose.Click
    ' |
    ' | Overview:  * When user clicks on the close buton
    ' +------------------------------------------------------------------------
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Functions "

    ' +------------------------------------------------------------------------
    ' | Function:  SaveData
    ' |
    ' | Overview:  Save the hours in the grid.
    ' | 
    ' | Calling Syntax:   Call SaveData()
    ' |
    ' | Arguments: N/A
    ' | Returns:   True when the screen may be left
    ' | 
    ' +------------------------------------------------------------------------
    Private Function SaveData() As Boolean
        Dim vp_Hours As Decimal
        Dim vp_PunchDate As Date
        Dim vp_Error As Integer = 0
        Dim vp_IdTm As Integer
        Dim vp_Row As Integer
        Dim vp_Tm As TimeEntry
        Dim vp_Ok As Boolean
        Dim vp_Hrs As String

        ' Change the cursor
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        vp_PunchDate = New Date(DateInput.Value.Year, DateInput.Value.Month, DateInput.Value.Day, 0, 0, 0)

        ' Rows with bad hours are counted and skipped, but valid rows are saved as the loop goes.
        ' An error answer afterwards does not undo them.
        For vp_Row = 0 To EntryGrid.Rows - 1

            '
            ' Find out if we add or change a record
            '
            vp_IdTm = CInt(EntryGrid.Row(vp_Row).Cell(3).Text)
            '
            ' Get the employee and hours id number
            '
            vp_Hrs = EntryGrid.Row(vp_Row).Cell(5).Text


            ' An empty hours cell counts as 0 hours.
            If vp_Hrs = "" Then
                vp_Hours = 0
                vp_Ok = True

            ElseIf IsNumeric(vp_Hrs) Then
                vp_Hours = CDec(vp_Hrs)
                ' Values below 0 or above 24 are rejected here, so 24 itself is accepted.
                If vp_Hours > 24 OrElse vp_Hours < 0 Then
                    vp_Ok = False
                Else
                    vp_Ok = True
                End If
            Else
                vp_Ok = False
            End If

            '
            ' Ok, look to see if we have good data
            '
            If vp_Ok Then
                ' A record id of 0 means the day has no time record for this employee, so a new
                ' one is added. Zero or empty hours on such a row create nothing.
                If vp_IdTm = 0 Then
                    '
                    ' Skip Zeros
                    '
                    If vp_Hours = 0 Then
                        Continue For
                    End If
                    ' 
                    ' Add a new record
                    '
                    vp_Tm = New TimeEntry(CInt(EntryGrid.Row(vp_Row).Cell(1).Text), TGeneral.ppTmMode.A_Mode)
                    ' PunchIn and PunchOut are both midnight of the chosen day and the hours are
                    ' stored apart, so the record falls inside the 00:00:00 to 23:59:59 range that
                    ' RefreshData queries.
                    vp_Tm.PunchIn = vp_PunchDate
                    vp_Tm.PunchOut = vp_PunchDate
                    vp_Tm.Hours = vp_Hours
                Else
                    '
                    ' Ok, we need to change this
                    '
                    vp_Tm = New TimeEntry(vp_IdTm)
                    '
                    ' If only it was this easy
                    '
                    If vp_Hours = 0 Then
                        ' Clearing an existing entry to 0 or empty changes its status and leaves
                        ' its stored hours as they were. The record is not deleted.
                        vp_Tm.Status = cEnum.Status.cNoHoursPosted
                    Else
                        vp_Tm.Hours = vp_Hours
                    End If
                End If
                vp_Tm.Save()
                ' The row now holds its record's id, so saving again after "stop and fix the data"
                ' changes that record instead of adding the hours a second time.
                EntryGrid.Row(vp_Row).Cell(3).Text = CStr(vp_Tm.Id)
            Else
                vp_Error += 1
            End If
        Next
        Windows.Forms.Cursor.Current = Cursors.Default
        ' 
        ' Ok, did we have any errors?
        '
        If vp_Error > 0 Then
            vp_Hrs = "Not all of the data was saved!  "
            If vp_Error > 1 Then
                vp_Hrs += vp_Error & " employees had invalid data.  "
            Else
                vp_Hrs += "One employee had invalid data.  "
            End If
            vp_Hrs += "Do you want to stop and fix the data?"
            If MessageBox.Show(vp_Hrs, "Invalid Data", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                ' Yes keeps the user on the screen. False stops the caller from closing or
                ' changing the date. Rows that were valid are already saved.
                SaveData = False
            Else
                ' No drops the invalid entries. The changed flag is cleared so the close prompt
                ' does not ask again.
                mv_Changed = False
                SaveData = True
            End If
        Else
            mv_Changed = False
            SaveData = True
        End If

    End Function


#End Region

#Region " Grid Event "

    Private Sub EntryGrid_EditComplete(ByVal pa_Row As Integer, ByVal pa_Column As Integer) Handles EntryGrid.EditComplete
        '
        ' Make sure that the data is good.
        ' Also, set the colors for any data changed flag
        '
        Dim vp_Status(1) As cEnum.Status
        Dim vp_Hours As Decimal
        Dim vp_Hrs As String

        ' A cell that was never filled can hold Nothing, so Nothing is treated as an empty entry
        ' before trimming.
        If EntryGrid.Row(pa_Row).Cell(pa_Column).Text Is Nothing Then
            vp_Hrs = ""
        Else
            vp_Hrs = EntryGrid.Row(pa_Row).Cell(pa_Column).Text.Trim
        End If

        If vp_Hrs = "" Then
            vp_Status(1) = cEnum.Status.cNoEntry
            EntryGrid.Row(pa_Row).Cell(5).ForeColor = SystemColors.ControlText
        ElseIf IsNumeric(vp_Hrs) Then
            vp_Hours = CDec(vp_Hrs)
            If vp_Hours > 24 OrElse vp_Hours < 0 Then
                vp_Status(1) = cEnum.Status.cBadHours
                EntryGrid.Row(pa_Row).Cell(5).ForeColor = Color.Red
            Else
                vp_Status(1) = cEnum.Status.cEntered
                EntryGrid.Row(pa_Row).Cell(5).ForeColor = SystemColors.ControlText
                ' A valid entry is rewritten in the same format used when the hours are loaded.
                EntryGrid.Row(pa_Row).Cell(5).Text = Format(vp_Hours, "0.00####")
            End If
        Else
            vp_Status(1) = cEnum.Status.cBadHours
            EntryGrid.Row(pa_Row).Cell(5).ForeColor = Color.Red
        End If
        EntryGrid.Row(pa_Row).Cell(4).Text = CInt(vp_Status(1))
        EntryGrid.Row(pa_Row).Cell(0).Text = TGeneral.GetOverallStatus(vp_Status)
        '
        ' Set the red flag for the status
        '
        If EntryGrid.Row(pa_Row).Cell(0).Text = "ERROR" Then
            EntryGrid.Row(pa_Row).Cell(0).ForeColor = Color.Red
        Else
            EntryGrid.Row(pa_Row).Cell(0).ForeColor = SystemColors.ControlText
        End If

        EntryGrid.Refresh()

    End Sub


    ''' <summary>
    ''' Any grid edit marks the screen as changed, so closing asks whether to save.
    ''' </summary>
    Private Sub GridChanged() Handles EntryGrid.DataChanged
        mv_Changed = True
    End Sub

#End Region

#Region " Button Events "

    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub btnLeft_Click( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.EventArgs) _
    ' |           Handles btnLeft.Click
    ' |
    ' | Overview:  Goto the previous day
    ' +------------------------------------------------------------------------
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click

        If SaveData() Then
            DateInput.Value = DateInput.Value.AddDays(-1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Select()
        End If

    End Sub

    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub btnRight_Click( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.EventArgs) _
    ' |           Handles btnRight.Click
    ' |
    ' | Overview:  The DateInput goes up a day
    ' +------------------------------------------------------------------------
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click

        If SaveData() Then
            DateInput.Value = DateInput.Value.AddDays(1)
            EntryGrid.EnterAtBottom = False
            EntryGrid.Select()
        End If

    End Sub

#End Region

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' 
        ' Return to the previous screen
        '
        Reports.AppState.FormStack.Pop()

    End Sub

    ' +------------------------------------------------------------------------
    ' | Event:    Private Sub Form_HelpRequested( _
    ' |               ByVal sender As System.Object, _
    ' |               ByVal e As System.Windows.Forms.HelpEventArgs) _
    ' |         Handles MyBase.HelpRequested, btnHelp.Click
    ' |
    ' | Overview:  Show help on the topic.
    ' +------------------------------------------------------------------------
    Private Sub Form_HelpRequested(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles btnHelp.Click
        Call cmdHelp()
    End Sub
    Private Sub Form_HelpRequested(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the help request from being passed on to the parent
        ' control.
        e.Handled = True
        Call cmdHelp()
    End Sub
    Private Sub cmdHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeA")
    End Sub

End Class
End Namespace
