' Lets the user answer the Schedule H yes/no questions and pick a state, and keeps each answer as
' a report setting. On load, each radio pair is set from its saved value, and the state combo is
' filled from the aCoState table and moved to the saved state Id. OK runs Save_Settings, which
' writes every answer back under the same keys the load reads, then closes with DialogResult.OK.
' Cancel closes without writing anything. The state controls are enabled only while Question 10 is
' answered Yes and the combo holds items.
#Region " Imports "

Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum

#End Region

Namespace Reports
Friend Class ScheduleHSetupForm

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Settings are written before DialogResult is set, so a caller that sees OK finds the answers
  ''' already stored.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Save_Settings()
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' Nothing is written, so the stored answers stay as they were.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub frmRxTX_ScheduleB_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    ' The amounts go through Format with "$#,##0", so 1700 shows as $1,700.
    lblQuestionA.Text = "Did you pay any one household employee cash wages of " & Format(CDec(1700), "$#,##0") & " or more? "
    lblQuestionC.Text = "Did you pay total wages of " & Format(CDec(1000), "$#,##0") & " or more in any calendar quarter?"

    ' A missing setting defaults to "Yes". Any stored value other than exactly "Yes" selects No,
    ' so each pair always ends with one option checked.
    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question A", "Yes") = "Yes" Then
      rdoQuestionA_Yes.Checked = True
    Else
      rdoQuestionA_No.Checked = True
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question B", "Yes") = "Yes" Then
      rdoQuestionB_Yes.Checked = True
    Else
      rdoQuestionB_No.Checked = True
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question C", "Yes") = "Yes" Then
      rdoQuestionC_Yes.Checked = True
    Else
      rdoQuestionC_No.Checked = True
    End If

    ' This uses the shared company command object and overwrites its CommandText. The reader is
    ' closed below before any further reads.
    AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT Id, Abbreviation FROM aCoState"
    Dim r As OleDb.OleDbDataReader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
    cboQuestion10_State.DisplayMember = "Display"
    cboQuestion10_State.Items.Clear()

    Dim nId As Integer
    While r.Read
      ' Rows whose abbreviation StateName maps to an empty string are left out, so the combo can
      ' hold fewer items than the table has rows.
      Dim s As String = StateName(CStr(r.Item("Abbreviation")))
      If s <> "" Then cboQuestion10_State.Items.Add(New cListItem(s, CInt(r.Item("Id"))))
    End While
    r.Close()

    ' The saved Id is matched against item Ids, not list positions. For example, Id 3 found as the
    ' third item gives SelectedIndex 2. With no setting, Id 1 is looked for. If no item matches,
    ' nothing is selected and a later save stores -1.
    nId = CInt(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_ScheduleH, "Id State", "1"))
    If cboQuestion10_State.Items.Count > 0 Then
      For i As Integer = 0 To cboQuestion10_State.Items.Count - 1
        If CType(cboQuestion10_State.Items(i), cListItem).Id = nId Then
          cboQuestion10_State.SelectedIndex = i
          Exit For
        End If
      Next
      ' bComboHasItems is set before the Question 10 radios are checked below, because their
      ' CheckedChanged handler reads it to decide whether to enable the state controls.
      bComboHasItems = True
    Else
      bComboHasItems = False
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 10", "Yes") = "Yes" Then
      rdoQuestion10_Yes.Checked = True
    Else
      rdoQuestion10_No.Checked = True
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 11", "Yes") = "Yes" Then
      rdoQuestion11_Yes.Checked = True
    Else
      rdoQuestion11_No.Checked = True
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 12", "Yes") = "Yes" Then
      rdoQuestion12_Yes.Checked = True
    Else
      rdoQuestion12_No.Checked = True
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 1040", "Yes") = "Yes" Then
      rdoQuestion1040_Yes.Checked = True
    Else
      rdoQuestion1040_No.Checked = True
    End If

    If ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question Part IV", "Yes") = "Yes" Then
      rdoQuestionPartIV_Yes.Checked = True
    Else
      rdoQuestionPartIV_No.Checked = True
    End If
  End Sub

  Private Sub Save_Settings()
    Dim Id_State As Integer
    Dim sVal As String

    If rdoQuestionA_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question A", sVal)

    If rdoQuestionB_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question B", sVal)

    If rdoQuestionC_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question C", sVal)

    If rdoQuestion10_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 10", sVal)

    ' With no selection, either because the list is empty or the saved Id was not found, -1 is
    ' stored instead of a state Id.
    If cboQuestion10_State.SelectedIndex <> -1 Then
      Id_State = CType(cboQuestion10_State.SelectedItem, cListItem).Id
    Else
      Id_State = -1
    End If
    ' The state Id is written both to the company settings and to the report settings. On load it
    ' is read back through ReadDefaultSetting.
    AppState.Company.PutSetting("Report:TX_ScheduleH", "Id State", CStr(Id_State))
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 6, "Id State", CStr(Id_State))

    If rdoQuestion11_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 11", sVal)

    If rdoQuestion12_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 12", sVal)

    If rdoQuestion1040_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question 1040", sVal)

    If rdoQuestionPartIV_Yes.Checked Then sVal = "Yes" Else sVal = "No"
    ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_ScheduleH, "**", 0, 5, "Question Part IV", sVal)
  End Sub

  ''' <summary>
  ''' This handles both radios of the pair, so it runs whichever one changes. The state label and
  ''' combo follow Yes, and they stay disabled when the combo is empty.
  ''' </summary>
  Private Sub rdoQuestion10_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoQuestion10_No.CheckedChanged, rdoQuestion10_Yes.CheckedChanged
    If rdoQuestion10_Yes.Checked Then
      lblQuestion10_State.Enabled = bComboHasItems
      cboQuestion10_State.Enabled = bComboHasItems
    Else
      lblQuestion10_State.Enabled = False
      cboQuestion10_State.Enabled = False
    End If
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Show_Help()
  End Sub

  Private Sub frmRxTX_US_ScheduleH_Setup_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' Marking the event handled stops the default help processing, so only this topic is shown.
    e.Handled = True
    Show_Help()
  End Sub

  ''' <summary>
  ''' The Help button and the form's HelpRequested event both come here, so they open the same
  ''' topic.
  ''' </summary>
  Private Sub Show_Help()
    ShowHelpTopic(AppState.MainForm, "RpTX_ScheduleH_Setup")
  End Sub

  ''' <summary>
  ''' True when the state combo got at least one item during load. The Question 10 handler reads it.
  ''' </summary>
  Private bComboHasItems As Boolean
End Class
End Namespace
