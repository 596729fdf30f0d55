' Lets the user enter a daily hours total for one employee at a time, over a run of consecutive
' days that starts at a picked date. The constructor takes the employee list and the day count.
' Load sets the date picker, and the picker's change handler sets the start date and calls
' RowReFresh, which fills one grid row per day from matching aTm records. Edits are checked cell
' by cell in grd_EditComplete and mark the form dirty. RowSave writes rows back as new, changed or
' deleted TimeEntry records; the employee arrows and save-and-close call it first and stay put
' when it returns False.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmTmModeE

  ''' <summary>
  ''' ao_EmAL must hold cListItem entries, because RowReFresh casts the item at mi_EmIndex; an empty
  ''' list fails on the first refresh.
  ''' </summary>
  Public Sub New(ByVal ao_EmAL As ArrayList)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    mo_EmAL = ao_EmAL
    ' Number of days, and so grid rows, with "5" when unset; CInt raises an error if the stored
    ' text is not numeric.
    mlng_DaysDisplayed = CInt(Reports.AppState.Company.GetSetting("Timesheet", "Type-1 Days Displayed", "5"))

    ' setup grid 
    With grd
      .Clear()
      ' Widths are fractions of the grid width: Status and Hours about 17.6% each, Date and Day
      ' about 29.4% each. A 340-pixel grid gives 60, 100, 100 and 60 pixels.
      .Column(0).Width = CInt(grd.Width * 0.17647058823529413)
      .Column(0).Text = "Status"

      .Column(1).Width = CInt(grd.Width * 0.29411764705882354)
      .Column(1).Text = "Date"

      .Column(2).Width = CInt(grd.Width * 0.29411764705882354)
      .Column(2).Text = "Day"

      ' Hidden columns: 3 holds the aTm record Id (0 when the day has none) and 4 the row's
      ' numeric status code.
      .Column(3).Width = 0
      .Column(4).Width = 0

      .Column(5).Width = CInt(grd.Width * 0.17647058823529413)
      .Column(5).Alignment = System.Drawing.ContentAlignment.MiddleRight
      .Column(5).Text = "Hours"
      .ColumnCalc()

      ' Replaces each arrow image with a copy whose white pixels are transparent.
      Dim temp As New Bitmap(btnLeft.Image)
      temp.MakeTransparent(Color.White)
      btnLeft.Image = temp

      temp = New Bitmap(btnRight.Image)
      temp.MakeTransparent(Color.White)
      btnRight.Image = temp

    End With

    grd.Rows = mlng_DaysDisplayed

    mb_IsDirty = False

  End Sub

  ''' <summary>
  ''' Set by grd_DataChanged and cleared after each load or save; only dtp_ValueChanged reads it.
  ''' </summary>
  Dim mb_IsDirty As Boolean
  Dim miEm As Integer
  Dim mi_EmIndex As Integer

  ''' <summary>
  ''' Row n of the grid is always this date plus n days, in both RowReFresh and RowSave.
  ''' </summary>
  Dim md_StartDate As Date
  Dim mo_EmAL As ArrayList
  Dim mlng_DaysDisplayed As Integer


  Private Sub frmTmModeE_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    ' Pops one entry from the shared form stack on every close, whichever button closed the form.
    Reports.AppState.FormStack.Pop()
  End Sub

  Private Sub frmTmModeE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    mb_IsDirty = False
    mi_EmIndex = 0

    ' Makes the window end today: with 5 days it starts 4 days back. The resulting ValueChanged
    ' normally loads the grid, with no save prompt because the form is still clean.
    dtp.Value = Today.AddDays(-(mlng_DaysDisplayed - 1))
  End Sub


#Region " Row Data "

  Private Sub RowReFresh()
    Dim Cmd As OleDb.OleDbCommand
    Dim dr As OleDb.OleDbDataReader
    Dim lng_Row As Integer
    Dim dt_DateTime As DateTime
    Dim dt_PunchIn As DateTime
    Dim dt_PunchOut As DateTime
    Dim eStatus(1) As cEnum.Status

    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Cmd = New OleDb.OleDbCommand
    Cmd.Connection = Reports.AppState.Company.Connection

    ' get employee info
    Dim Em As cListItem
    ' Fails if mi_EmIndex is outside the list; the arrow handlers clamp it to 0..Count-1.
    Em = CType(mo_EmAL(mi_EmIndex), cListItem)
    txtEmployee.Text = Em.Display
    miEm = Em.Id

    grd.Clear()
    grd.Rows = mlng_DaysDisplayed
    For lng_Row = 0 To mlng_DaysDisplayed - 1
      ' A record belongs to a day when its PunchIn falls from midnight to 23:59:59 of that date.
      dt_DateTime = md_StartDate.AddDays(lng_Row)
      dt_PunchIn = New Date(dt_DateTime.Year, dt_DateTime.Month, dt_DateTime.Day, 0, 0, 0)
      dt_PunchOut = New Date(dt_DateTime.Year, dt_DateTime.Month, dt_DateTime.Day, 23, 59, 59)

      ' OleDb parameters are positional, so the three Add calls must stay in the order of the
      ' question marks.
      Cmd.CommandText = "SELECT * FROM aTm WHERE EntryMode = " & 50 & " AND IdEm = ?" & _
              " AND PunchIn BETWEEN ? AND ?"
      Cmd.Parameters.Clear()
      Cmd.Parameters.Add("@IdEm", OleDb.OleDbType.Integer).Value = miEm
      Cmd.Parameters.Add("@PunchIn", OleDb.OleDbType.Date).Value = dt_PunchIn
      Cmd.Parameters.Add("@PunchOut", OleDb.OleDbType.Date).Value = dt_PunchOut
      dr = Cmd.ExecuteReader()
      ' A day without a record gets Id 0 in column 3, which RowSave takes as "create new".
      ' Otherwise only the first matching record is read.
      If Not dr.HasRows Then      ' create a new row
        eStatus(1) = CType(cEnum.Status.aNone, cEnum.Status)
        grd.Row(lng_Row).Cell(1).Text = Format(dt_DateTime, Reports.AppState.Company.DateFormat)
        grd.Row(lng_Row).Cell(2).Text = dt_DateTime.DayOfWeek.ToString()
        grd.Row(lng_Row).Cell(3).Text = "0"
        grd.Row(lng_Row).Cell(4).Text = CStr(CInt(cEnum.Status.aNone))
        grd.Row(lng_Row).Cell(5).ForeColor = SystemColors.ControlText
        grd.Row(lng_Row).Cell(5).EditStatus = cEnum.EditStatus.xxxNone

      Else      ' read the existing row
        dr.Read()
        grd.Row(lng_Row).Cell(1).Text = Format(dt_DateTime, Reports.AppState.Company.DateFormat)
        grd.Row(lng_Row).Cell(2).Text = dt_DateTime.DayOfWeek.ToString()
        grd.Row(lng_Row).Cell(3).Text = CStr(dr.Item("Id"))

        ' Any status other than Active shows the hours gray and read-only.
        If CInt(dr.Item("Status")) = cEnum.Status.Active Then
          eStatus(1) = cEnum.Status.Active
          grd.Row(lng_Row).Cell(4).Text = CStr(CInt(cEnum.Status.Active))

          grd.Row(lng_Row).Cell(5).ForeColor = SystemColors.ControlText
          grd.Row(lng_Row).Cell(5).EditStatus = cEnum.EditStatus.xxxNone

        Else
          eStatus(1) = cEnum.Status.xDeleted
          grd.Row(lng_Row).Cell(4).Text = CStr(CInt(cEnum.Status.xDeleted))

          grd.Row(lng_Row).Cell(5).ForeColor = Color.Gray
          grd.Row(lng_Row).Cell(5).EditStatus = cEnum.EditStatus.aReadOnly

        End If
        ' For example, 8 shows as 8.00 and 7.125 as 7.125.
        grd.Row(lng_Row).Cell(5).Text = Format(dr.Item("Hours"), "0.00####")
      End If
      dr.Close()

      ' Only eStatus(1) is set; eStatus(0) keeps the enum's default.
      grd.Row(lng_Row).Cell(0).Text = TGeneral.GetOverallStatus(eStatus)
    Next

    grd.Refresh()

    ' Save-Next shares btnRight's handler, so both are disabled on the last employee.
    If mi_EmIndex = 0 Then
      btnLeft.Enabled = False
    Else
      btnLeft.Enabled = True
    End If

    If mi_EmIndex >= mo_EmAL.Count - 1 Then
      btnRight.Enabled = False
      btnSaveNext.Enabled = False
    Else
      btnRight.Enabled = True
      btnSaveNext.Enabled = True
    End If

    lblIndex.Text = CStr(mi_EmIndex + 1) & " of " & CStr(mo_EmAL.Count)

    Cursor.Current = Cursors.Default
    ' Cleared last so values written while filling the grid don't count as user edits.
    mb_IsDirty = False
  End Sub

  Private Sub dtp_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp.ValueChanged
    Dim l_DoChange As Boolean

    l_DoChange = True
    If mb_IsDirty Then
      ' Answering No cancels the date change; the edits stay in the grid.
      If MessageBox.Show("Do you want to save the current data?", "Save Current Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
        l_DoChange = False
      Else
        l_DoChange = RowSave()
      End If
    End If

    If l_DoChange Then
      md_StartDate = dtp.Value
      Call RowReFresh()
      grd.EnterAtBottom = False
      grd.Focus()
    Else
      ' The handler is detached while the picker is put back, so the revert does not run this
      ' method again.
      RemoveHandler dtp.ValueChanged, AddressOf dtp_ValueChanged
      dtp.Value = md_StartDate
      AddHandler dtp.ValueChanged, AddressOf dtp_ValueChanged
    End If
  End Sub

  Private Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
    ' Saves even when nothing changed; False means the user chose to fix invalid data, so the
    ' employee stays the same.
    If Not RowSave() Then Exit Sub

    mi_EmIndex -= 1
    If mi_EmIndex < 0 Then
      mi_EmIndex = 0
      Beep()
    End If

    Call RowReFresh()
    grd.EnterAtBottom = False
    grd.Focus()
  End Sub

  Private Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click, btnSaveNext.Click
    If Not RowSave() Then Exit Sub

    mi_EmIndex += 1
    If mi_EmIndex > (mo_EmAL.Count - 1) Then
      mi_EmIndex = mo_EmAL.Count - 1
      Beep()
    End If

    Call RowReFresh()
    grd.EnterAtBottom = False
    grd.Focus()
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  Private Sub btnSaveClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveClose.Click
    If RowSave() Then
      Me.Close()
    End If
  End Sub

  ''' <summary>
  ''' Returns False only when some rows are invalid and the user chooses to fix them. Valid rows are
  ''' written before that question, so they stay saved either way.
  ''' </summary>
  Private Function RowSave() As Boolean
    Dim lng_Row As Integer
    Dim dt_DateTime As DateTime
    Dim lng_Status As Integer
    Dim Val As Decimal
    Dim Tm As TimeEntry

    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    Dim lng_CountErrorDates As Integer = 0
    Dim l_Valid As Boolean
    Dim s_Msg As String
    Dim ls_Hr As String

    For lng_Row = 0 To grd.Rows - 1
      dt_DateTime = md_StartDate.AddDays(lng_Row)

      ' Column 3 holds the record Id despite the variable name.
      lng_Status = CInt(grd.Row(lng_Row).Cell(3).Text)
      ls_Hr = grd.Row(lng_Row).Cell(5).Text

      ' Blank counts as 0 hours. Numbers from 0 to 24 inclusive pass, so "24" is saved, while
      ' "24.5", "-1" or "abc" count as an error date.
      If ls_Hr = "" Then
        Val = 0D
        l_Valid = True
      ElseIf IsNumeric(ls_Hr) Then
        Val = CDec(ls_Hr)
        If Val > 24 OrElse Val < 0D Then
          l_Valid = False
        Else
          l_Valid = True
        End If
      Else
        l_Valid = False
      End If


      If l_Valid Then
        If lng_Status = 0 Then    ' no entry yet
          ' A new day with 0 hours writes nothing; PunchIn and PunchOut both get the day at
          ' midnight.
          If Val <> 0D Then
            Tm = New TimeEntry(miEm, TGeneral.ppTmMode.E_Mode)
            Tm.PunchIn = dt_DateTime
            Tm.PunchOut = dt_DateTime
            Tm.Hours = Val
            Tm.Save()
            ' The row now holds its record's id, so saving again after "stop and fix the data"
            ' changes that record instead of adding the hours a second time.
            grd.Row(lng_Row).Cell(3).Text = CStr(Tm.Id)
          End If
        Else
          Tm = New TimeEntry(lng_Status)
          ' Clearing an existing day's hours marks its record aDeleted instead of storing 0.
          If Val = 0 Then
            Tm.Status = cEnum.Status.aDeleted
          Else
            Tm.Hours = Val
          End If
          Tm.Save()
        End If

      Else
        lng_CountErrorDates += 1
      End If

    Next


    Cursor.Current = System.Windows.Forms.Cursors.Default

    If lng_CountErrorDates > 0 Then
      s_Msg = "Not all of the data was saved!  "
      If lng_CountErrorDates > 1 Then
        s_Msg &= CStr(lng_CountErrorDates) & " dates had invalid data.  "
      Else
        s_Msg &= "One date had invalid data.  "
      End If
      s_Msg &= "Do you want to stop and fix the data?"
      If MessageBox.Show(s_Msg, "Invalid Data", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
        RowSave = False
      Else
        ' Going on without fixing clears the dirty flag, so a date change won't prompt for the
        ' rejected cells.
        mb_IsDirty = False
        RowSave = True
      End If
    Else
      mb_IsDirty = False
      RowSave = True
    End If
  End Function
#End Region

  Private Sub grd_EditComplete(ByVal p_Row As Integer, ByVal p_Col As Integer) Handles grd.EditComplete
    ' col 5 editing.  check the hours entered
    Dim Hours As Decimal
    Dim eStatus(1) As cEnum.Status
    Dim s_Hr As String

    ' Uses the same 0-24 rule as RowSave, so bad input turns red before any save.
    If grd.Row(p_Row).Cell(p_Col).Text Is Nothing Then
      s_Hr = ""
    Else
      s_Hr = grd.Row(p_Row).Cell(p_Col).Text.Trim()
    End If

    If s_Hr = "" Then
      eStatus(1) = cEnum.Status.xStatusUnknown
      grd.Row(p_Row).Cell(5).ForeColor = SystemColors.ControlText
    ElseIf IsNumeric(s_Hr) Then
      Hours = CDec(s_Hr)
      If Hours > 24 OrElse Hours < 0D Then
          eStatus(1) = cEnum.Status.xxAddError
          grd.Row(p_Row).Cell(5).ForeColor = Color.Red
      Else
          eStatus(1) = cEnum.Status.Active
          grd.Row(p_Row).Cell(5).ForeColor = SystemColors.ControlText
          ' Valid input is rewritten in the display format, for example "8" becomes 8.00.
          grd.Row(p_Row).Cell(5).Text = Format(Hours, "0.00####")
      End If
    Else
        eStatus(1) = cEnum.Status.xxAddError
        grd.Row(p_Row).Cell(5).ForeColor = Color.Red
    End If
    grd.Row(p_Row).Cell(4).Text = CStr(CInt(eStatus(1)))

    grd.Row(p_Row).Cell(0).Text = TGeneral.GetOverallStatus(eStatus)
    ' The red color depends on GetOverallStatus returning exactly "ERROR".
    If grd.Row(p_Row).Cell(0).Text = "ERROR" Then
      grd.Row(p_Row).Cell(0).ForeColor = Color.Red
    Else
      grd.Row(p_Row).Cell(0).ForeColor = SystemColors.ControlText
    End If

    grd.Refresh()
  End Sub
  Private Sub grd_DataChanged() Handles grd.DataChanged
    ' Any grid change marks the form dirty, which makes the next date change ask about saving.
    mb_IsDirty = True
  End Sub


  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    DisplayHelp()
  End Sub

  Private Sub frmTmModeE_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marked handled so the default help handling does not also run.
    hlpevent.Handled = True
    DisplayHelp()
  End Sub

  Private Sub DisplayHelp()
    Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_ModeE")
  End Sub


End Class
End Namespace
