' Loads the company's check printing options into a dialog and writes them back only when OK is
' pressed. It covers payroll checks, Form 1099 checks, print pausing and blank check printing.
' SetupForm reads each setting through GetSetting with a default and sets the controls.
' btnOK_Click and SaveDefaultBlankCheck write the same section and key names back through
' AppState.Session.Co.SaveSetting, so a key renamed on one side must be renamed on the other. The
' CheckedChanged handlers enable or disable the dependent inputs, and they also fire while
' SetupForm checks boxes and radio buttons, so the enabled state follows the loaded values.
Imports System.IO
Imports System.Data.OleDb
Imports System.ComponentModel
Imports RenbeTix.Check
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' Modal options dialog; the caller passes the starting program mode and a check style id to the
''' constructor, and the Load event does all population.
''' </summary>
Public Class frmCkOptionsChecks

  ' Opening Variables
  Private nProgramMode As cEnum.ProgramMode
  ''' <summary>
  ''' Check style id given at construction; SetupForm looks it up only when it is greater than zero.
  ''' </summary>
  Private nIdCkStyle As Integer

  ' =========================================================================================
  ' Procedure : New
  ' Purpose   : Constructor that sets the starting program mode.
  ' -----------------------------------------------------------------------------------------
  Friend Sub New(ByVal nStartingMode As cEnum.ProgramMode, ByVal nStartingCkStyle As Integer)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    nProgramMode = nStartingMode
    ' Both values are only stored here; they are used in the Load handler, which runs after
    ' construction.
    nIdCkStyle = nStartingCkStyle
  End Sub

  ' =========================================================================================
  ' Procedure : SetupForm
  ' DateTime  : 12/08/2005 12:54
  ' Purpose   : populate the form
  ' =========================================================================================
  Private Sub SetupForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim myOption As cListItem
    Dim myList As ArrayList
    Dim rReader As OleDbDataReader
    Dim i As Integer, n As Integer, nSelectedItem As Integer
    Dim myStyle As cCkStyle

    ' A zero or negative style id skips the cCkStyle lookup, so myStyle stays Nothing in that
    ' case.
    If nIdCkStyle > 0 Then
      myStyle = New cCkStyle(AppState.Program.Connection, nIdCkStyle)
    End If

    ' DisplayMember makes the combo show each cListItem's Display text, while its Id carries the
    ' FormatName value that is saved and matched.
    cboPyFormat.DisplayMember = "Display"
    ' Fourteen name formats are added in a fixed order; the Form 1099 combo below gets the same
    ' fourteen in the same order.
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FIRST_MI_LAST), cEnum.FormatName.FIRST_MI_LAST))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LAST_FIRST_MI), cEnum.FormatName.LAST_FIRST_MI))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LAST_COMMA_FIRST_MI), cEnum.FormatName.LAST_COMMA_FIRST_MI))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LAST_FIRST_MI_NOPUNCT), cEnum.FormatName.LAST_FIRST_MI_NOPUNCT))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FIRST_MI_LAST_NOPUNCT), cEnum.FormatName.FIRST_MI_LAST_NOPUNCT))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FAMILY_COMMA_FIRST), cEnum.FormatName.FAMILY_COMMA_FIRST))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.COMPANY_NAME), cEnum.FormatName.COMPANY_NAME))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_LAST_FIRST_MI), cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_LAST_FIRST_MI))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_FIRST_MI_LAST), cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_FIRST_MI_LAST))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FAMILY_UNA_MEMBER_COMMA_FIRST), cEnum.FormatName.FAMILY_UNA_MEMBER_COMMA_FIRST))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.MEMBER_OF_FAMILY_UNA_FIRST_LAST), cEnum.FormatName.MEMBER_OF_FAMILY_UNA_FIRST_LAST))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.PAYROLL_ACCOUNT_FIRST_LAST_COMPANY), cEnum.FormatName.PAYROLL_ACCOUNT_FIRST_LAST_COMPANY))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.PAYROLL_ACCOUNT_LAST_FIRST_COMPANY), cEnum.FormatName.PAYROLL_ACCOUNT_LAST_FIRST_COMPANY))
    cboPyFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.PAYROLL_ACCOUNT_COMPANY), cEnum.FormatName.PAYROLL_ACCOUNT_COMPANY))

    ' The stored format id comes back as a string and is converted to an integer; with no stored
    ' value it falls back to FAMILY_COMMA_FIRST.
    nSelectedItem = AppState.Company.GetSetting("Check Options", "Payroll Name Format", CStr(cEnum.FormatName.FAMILY_COMMA_FIRST))
    ' Linear search for the item whose Id equals the stored format; the first match is selected
    ' and the loop stops, and if nothing matches no item is selected.
    For i = 0 To cboPyFormat.Items.Count - 1
      If CType(cboPyFormat.Items(i), cListItem).Id = nSelectedItem Then
        cboPyFormat.SelectedIndex = i
        Exit For
      End If
    Next
    ' Boolean settings are read as strings and converted by Visual Basic, which accepts both the
    ' numeric defaults such as "0" or "1" and the "True"/"False" text that btnOK_Click stores, so
    ' "1" and "True" both check the box.
    chkPyBeginning.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include Beginning", "0")
    chkPyEnding.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include Ending", "0")
    chkPyNetYTD.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include Net YTD", "0")
    ' Setting Checked here raises chkPyLeave_CheckedChanged, which enables or disables the
    ' Use-or-Lose box to match before that box's own value is loaded.
    chkPyLeave.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include Leave", "1")
    chkPyUseOrLose.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include Use-or-Lose", "0")
    ' Checking SSAN raises chkPySSAN_CheckedChanged, which sets whether the Last Four box can be
    ' edited.
    chkPySSAN.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include SSAN", "1")
    chkPySSAN_LastFour.Checked = AppState.Session.Co.GetSetting("Check Options", "Payroll Include Last Four", "0")
    chkPyCoDed.Checked = AppState.Company.GetSetting("Check Options", "Payroll Include CoDed", "1")
    ' Memo option codes 0 to 3 map to Blank, Text, Employee and Dates; any other stored number
    ' checks none of the four buttons.
    n = AppState.Company.GetSetting("Check Options", "Payroll Memo Option", "0")
    Select Case n
      Case 0
        ' Each assignment raises rdoMemo_CheckedChanged, which enables the memo text box only for
        ' the Text option.
        rdoPyBlank.Checked = True
      Case 1
        rdoPyText.Checked = True
      Case 2
        rdoPyEmployee.Checked = True
      Case 3
        rdoPyDates.Checked = True
    End Select
    txtPyMemo.Text = AppState.Company.GetSetting("Check Options", "Payroll Memo Text", "")
    ' Message option codes 0 to 3 map to Blank, Text, Notes and File, the same numbering
    ' btnOK_Click writes back.
    n = AppState.Company.GetSetting("Check Options", "Payroll Message Option", "0")
    Select Case n
      Case 0
        rdoPyMsgBlank.Checked = True
      Case 1
        rdoPyMsgText.Checked = True
      Case 2
        rdoPyMsgNotes.Checked = True
      Case 3
        rdoPyMsgFile.Checked = True
    End Select
    txtPyMsgFile.Text = AppState.Company.GetSetting("Check Options", "Payroll Message File", "")

    ' The Form 1099 feature gates the whole second tab; btnOK_Click checks the same feature before
    ' saving these controls.
    If AppState.Program.Feature(cEnum.ProgramFeature.FORM_1099) Then
      cboPaFormat.DisplayMember = "Display"
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FIRST_MI_LAST), cEnum.FormatName.FIRST_MI_LAST))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LAST_FIRST_MI), cEnum.FormatName.LAST_FIRST_MI))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LAST_COMMA_FIRST_MI), cEnum.FormatName.LAST_COMMA_FIRST_MI))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.LAST_FIRST_MI_NOPUNCT), cEnum.FormatName.LAST_FIRST_MI_NOPUNCT))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FIRST_MI_LAST_NOPUNCT), cEnum.FormatName.FIRST_MI_LAST_NOPUNCT))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FAMILY_COMMA_FIRST), cEnum.FormatName.FAMILY_COMMA_FIRST))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.COMPANY_NAME), cEnum.FormatName.COMPANY_NAME))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_LAST_FIRST_MI), cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_LAST_FIRST_MI))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_FIRST_MI_LAST), cEnum.FormatName.COMPANY_NAME_IN_CARE_OF_FIRST_MI_LAST))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.FAMILY_UNA_MEMBER_COMMA_FIRST), cEnum.FormatName.FAMILY_UNA_MEMBER_COMMA_FIRST))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.MEMBER_OF_FAMILY_UNA_FIRST_LAST), cEnum.FormatName.MEMBER_OF_FAMILY_UNA_FIRST_LAST))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.PAYROLL_ACCOUNT_FIRST_LAST_COMPANY), cEnum.FormatName.PAYROLL_ACCOUNT_FIRST_LAST_COMPANY))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.PAYROLL_ACCOUNT_LAST_FIRST_COMPANY), cEnum.FormatName.PAYROLL_ACCOUNT_LAST_FIRST_COMPANY))
      cboPaFormat.Items.Add(New cListItem(cGen.FormatNameAsString(cEnum.FormatName.PAYROLL_ACCOUNT_COMPANY), cEnum.FormatName.PAYROLL_ACCOUNT_COMPANY))

      ' Same lookup as for payroll, but under the Form 1099 keys, with the same FAMILY_COMMA_FIRST
      ' default.
      nSelectedItem = AppState.Company.GetSetting("Check Options", "Form 1099 Name Format", CStr(cEnum.FormatName.FAMILY_COMMA_FIRST))
      For i = 0 To cboPaFormat.Items.Count - 1
        If CType(cboPaFormat.Items(i), cListItem).Id = nSelectedItem Then
          cboPaFormat.SelectedIndex = i
          Exit For
        End If
      Next
      chkPaBeginning.Checked = AppState.Company.GetSetting("Check Options", "Form 1099 Include Beginning", "0")
      chkPaEnding.Checked = AppState.Company.GetSetting("Check Options", "Form 1099 Include Ending", "0")
      chkPaFEIN.Checked = AppState.Company.GetSetting("Check Options", "Form 1099 Include FEIN", "1")
      chkPaSSAN.Checked = AppState.Company.GetSetting("Check Options", "Form 1099 Include SSAN", "1")
      chkPaSSAN_LastFour.Checked = AppState.Company.GetSetting("Check Options", "Form 1099 Include Last Four", "0")
      ' Form 1099 memo codes 0 to 3 map to Blank, Text, Recipient and Dates.
      n = AppState.Company.GetSetting("Check Options", "Form 1099 Memo Option", "0")
      Select Case n
        Case 0
          rdoPaBlank.Checked = True
        Case 1
          rdoPaText.Checked = True
        Case 2
          rdoPaRecipient.Checked = True
        Case 3
          rdoPaDates.Checked = True
      End Select
      txtPaMemo.Text = AppState.Company.GetSetting("Check Options", "Form 1099 Memo Text", "")
      ' Same 0 to 3 message numbering as the payroll tab.
      n = AppState.Company.GetSetting("Check Options", "Form 1099 Message Option", "0")
      Select Case n
        Case 0
          rdoPaMsgBlank.Checked = True
        Case 1
          rdoPaMsgText.Checked = True
        Case 2
          rdoPaMsgNotes.Checked = True
        Case 3
          rdoPaMsgFile.Checked = True
      End Select
      txtPaMsgFile.Text = AppState.Company.GetSetting("Check Options", "Form 1099 Message File", "")

      ' Tab 1 is the Form 1099 tab only while it is still in the tab control, which is why the
      ' choice is made inside this branch.
      If nProgramMode = cEnum.ProgramMode.FORM_1099 Then
        tbs.SelectedIndex = 1
      Else
        tbs.SelectedIndex = 0
      End If
    Else
      ' Without the feature the Form 1099 tab is taken out of the tab control; its controls are
      ' still filled only when the feature is on, and saving skips them on the same test.
      tbs.Controls.Remove(tabPa)
    End If

    ' Only the exact text "Batch" selects batch printing; any other stored value selects separate
    ' printing.
    If AppState.Session.Co.GetSetting("Check Options", "Print Batch Option", "Batch") = "Batch" Then
      rdoPrBatch.Checked = True
    Else
      rdoPrSeparate.Checked = True
    End If
    chkPrPause.Checked = AppState.Company.GetSetting("Check Options", "Printing Pause Option", "0") ' Pause with multiple checks
    ' The stored text is converted with CInt and written to the NumericUpDown; a value outside the
    ' control's Minimum and Maximum makes the assignment throw.
    nudPrDelay.Value = CInt(AppState.Company.GetSetting("Check Options", "Printing Pause Delay", "20"))    ' Seconds to delay between checks
    nudPrInterval.Value = CInt(AppState.Company.GetSetting("Check Options", "Printing Pause Interval", "5")) ' Number of checks to print before delay

    '+ BLANK CHECKS +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE Status = " & CInt(cEnum.Status.ACTIVE) & _
                                          " AND RecordType <> " & CInt(cEnum.ckAct_RecordType.Check_Detail_Item) & _
                                          " ORDER BY ListPosition"
    ' Lists active accounts, leaving out the Check_Detail_Item record type, in ListPosition order;
    ' the reader uses the session company's shared command object and is closed right after the
    ' loop so that command can be reused.
    rReader = AppState.Session.Co.Cmd.ExecuteReader
    cboBlank_CkAct.DisplayMember = "Display"
    ' Clearing first means each load starts from an empty list, with one cListItem per row holding
    ' the title and the account id.
    cboBlank_CkAct.Items.Clear()
    While rReader.Read
      cboBlank_CkAct.Items.Add(New cListItem(CStr(rReader("Title")), CInt(rReader("Id"))))
    End While
    rReader.Close()
    ' The account combo is set only when the query returned rows; otherwise it is disabled and no
    ' selection is made.
    If cboBlank_CkAct.Items.Count > 0 Then
      n = AppState.Company.GetSetting("Checks", "Default Blank Account", "0")
      ' A stored id of 0 means no default; a positive id that is not in the active list also
      ' leaves the selection empty, and the fallback below picks the first account.
      If n > 0 Then
        For i = 0 To cboBlank_CkAct.Items.Count - 1
          If CType(cboBlank_CkAct.Items(i), cListItem).Id = n Then
            ' Setting SelectedIndex raises cboBlank_CkAct_SelectedIndexChanged, which fills
            ' txtBlank_Number from the chosen account's last check number.
            cboBlank_CkAct.SelectedIndex = i
            Exit For
          End If
        Next
      End If
      If cboBlank_CkAct.SelectedIndex < 0 Then
        cboBlank_CkAct.SelectedIndex = 0
      End If
      cboBlank_CkAct.Enabled = True
    Else
      cboBlank_CkAct.Enabled = False
    End If

    myList = New ArrayList
    ' The list returned by cGen.StyleNames takes the place of the empty ArrayList created on the
    ' line above.
    myList = cGen.StyleNames(AppState.Program.Connection, True)
    cboBlank_Style.DisplayMember = "Display"
    cboBlank_Style.Items.Clear()
    For Each myOption In myList
      ' Only style items whose Flag is set are offered for blank checks.
      If myOption.Flag Then
        cboBlank_Style.Items.Add(myOption)
      End If
    Next

    ' Same default-then-first selection rule as the account combo, using the Default Blank Style
    ' key.
    If cboBlank_Style.Items.Count > 0 Then
      n = AppState.Company.GetSetting("Checks", "Default Blank Style", "0")
      If n > 0 Then
        For i = 0 To cboBlank_Style.Items.Count - 1
          If CType(cboBlank_Style.Items(i), cListItem).Id = n Then
            cboBlank_Style.SelectedIndex = i
            Exit For
          End If
        Next
      End If
      If cboBlank_Style.SelectedIndex < 0 Then
        cboBlank_Style.SelectedIndex = 0
      End If
      cboBlank_Style.Enabled = True
    Else
      cboBlank_Style.Enabled = False
    End If

    ' The stored count goes through CInt and back to text, so a stored "3" shows as "3" and a
    ' non-numeric stored value makes this conversion throw.
    txtBlank_Count.Text = CInt(AppState.Company.GetSetting("Checks", "Default Blank Count", "1")).ToString
    ' Default is CStr(False), i.e. "False", which CType converts back to a Boolean;
    ' SaveDefaultBlankCheck stores the same text form.
    chkBlank_Signature.Checked = CType(AppState.Session.Co.GetSetting("Checks", "Signature on Blank", CStr(False)), Boolean)

    ' Only hides the blank check group; its controls are still filled above, and btnOK_Click still
    ' saves them.
    grpBlank.Visible = AppState.Program.Feature(cEnum.ProgramFeature.BLANK_CK)
  End Sub

  ' =========================================================================================
  ' Procedure : btnOK_Click
  ' Purpose   : Update the check options settings file and exit.
  ' -----------------------------------------------------------------------------------------
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim n As Integer
    Dim mStr As String

    '+ PAYROLL CHECKS +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    'Save the payroll check settings
    n = CType(cboPyFormat.SelectedItem, cListItem).Id
    ' Saving goes through AppState.Session.Co. The name format is stored as the selected item's
    ' integer Id in text form, matching the integer lookup in SetupForm.
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Name Format", CStr(n))
    ' CStr of a Boolean gives "True" or "False"; SetupForm converts that text back when it sets
    ' Checked.
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include Beginning", CStr(chkPyBeginning.Checked))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include Ending", CStr(chkPyEnding.Checked))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include Net YTD", CStr(chkPyNetYTD.Checked))
    ' Disabled boxes such as Use-or-Lose and Last Four are still saved with whatever checked state
    ' they hold.
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include Leave", CStr(chkPyLeave.Checked))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include Use-or-Lose", CStr(chkPyUseOrLose.Checked))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include SSAN", CStr(chkPySSAN.Checked))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include Last Four", CStr(chkPySSAN_LastFour.Checked))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Include CoDed", CStr(chkPyCoDed.Checked))
    ' n is reused; the four tests turn the checked radio button back into the 0 to 3 code that
    ' SetupForm reads, and only one button in the group is checked at a time.
    If rdoPyBlank.Checked Then n = 0
    If rdoPyText.Checked Then n = 1
    If rdoPyEmployee.Checked Then n = 2
    If rdoPyDates.Checked Then n = 3
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Memo Option", CStr(n))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Memo Text", CStr(txtPyMemo.Text))
    ' Same reuse of n for the message code; Text has its content edited through frmCkOptionsMsg,
    ' and File uses the path saved just after.
    If rdoPyMsgBlank.Checked Then n = 0
    If rdoPyMsgText.Checked Then n = 1
    If rdoPyMsgNotes.Checked Then n = 2
    If rdoPyMsgFile.Checked Then n = 3
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Message Option", CStr(n))
    AppState.Session.Co.SaveSetting("Check Options", "Payroll Message File", txtPyMsgFile.Text)

    '+ FORM 1099 CHECKS ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    'Save Form 1099 check settings
    If AppState.Program.Feature(cEnum.ProgramFeature.FORM_1099) Then
      ' Runs only with the Form 1099 feature on, which is also when the tab and its combo were
      ' kept and filled.
      n = CType(cboPaFormat.SelectedItem, cListItem).Id
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Name Format", CStr(n))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Include Beginning", CStr(chkPaBeginning.Checked))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Include Ending", CStr(chkPaEnding.Checked))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Include FEIN", CStr(chkPaFEIN.Checked))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Include SSAN", CStr(chkPaSSAN.Checked))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Include Last Four", CStr(chkPaSSAN_LastFour.Checked))
      If rdoPaBlank.Checked Then n = 0
      If rdoPaText.Checked Then n = 1
      If rdoPaRecipient.Checked Then n = 2
      If rdoPaDates.Checked Then n = 3
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Memo Option", CStr(n))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Memo Text", CStr(txtPaMemo.Text))
      If rdoPaMsgBlank.Checked Then n = 0
      If rdoPaMsgText.Checked Then n = 1
      If rdoPaMsgNotes.Checked Then n = 2
      If rdoPaMsgFile.Checked Then n = 3
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Message Option", CStr(n))
      AppState.Session.Co.SaveSetting("Check Options", "Form 1099 Message File", txtPaMsgFile.Text)
    End If

    ' Written as the literal "Batch" or "Separate"; SetupForm compares only against "Batch".
    If rdoPrBatch.Checked = True Then 'Batch Print
      mStr = "Batch"
    Else 'Separate Print
      mStr = "Separate"
    End If
    AppState.Session.Co.SaveSetting("Check Options", "Print Batch Option", mStr)               'Batch or Separate option
    Call AppState.Session.Co.SaveSetting("Check Options", "Printing Pause Option", CStr(chkPrPause.Checked))
    ' The NumericUpDown values are Decimals written as text; SetupForm reads them back through
    ' CInt.
    Call AppState.Session.Co.SaveSetting("Check Options", "Printing Pause Delay", CStr(nudPrDelay.Value))
    Call AppState.Session.Co.SaveSetting("Check Options", "Printing Pause Interval", CStr(nudPrInterval.Value))

    '+ BLANK CHECKS +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    'Save the blank check account
    Call SaveDefaultBlankCheck()

    ' Closing here after all the SaveSetting calls is the only path that keeps changes;
    ' btnCancel_Click closes without writing.
    Me.Close()
  End Sub

  ' =========================================================================================
  ' Procedure : SaveDefaultBlankCheck
  ' DateTime  : 04/13/2007 11:38
  ' Purpose   : Save the default blank check account and style
  ' =========================================================================================
  Private Sub SaveDefaultBlankCheck()
    Dim n As Integer
    Dim myCkAct As cCkAct

    'Account
    If cboBlank_CkAct.SelectedItem IsNot Nothing Then
      ' n keeps this account id for the check number step below, which runs only when an account
      ' is selected, so the id is always set by the time it is used.
      n = CType(cboBlank_CkAct.SelectedItem, cListItem).Id
      AppState.Session.Co.SaveSetting("Checks", "Default Blank Account", CStr(n))
    End If

    'Next check number
    If IsNumeric(txtBlank_Number.Text) AndAlso cboBlank_CkAct.SelectedItem IsNot Nothing Then
      myCkAct = New cCkAct(AppState.Company.Connection, n)
      If cGen.BitCheck(myCkAct.Options, 2) Then
        ' CInt rounds numeric text, so an entry of "1500.7" is handled as 1501 before the step is
        ' applied.
        myCkAct.LastCheckNumber = CInt(txtBlank_Number.Text) + 1
      Else
        myCkAct.LastCheckNumber = CInt(txtBlank_Number.Text) - 1
      End If
      ' The adjusted number is written through the account object, so the next time this account
      ' is selected the box shows the same next number.
      myCkAct.SaveCheckNumber()
    End If

    'Check style
    If cboBlank_Style.SelectedItem IsNot Nothing Then
      n = CType(cboBlank_Style.SelectedItem, cListItem).Id
      AppState.Session.Co.SaveSetting("Checks", "Default Blank Style", CStr(n))
    End If

    'Number of blank checks to print
    If IsNumeric(txtBlank_Count.Text) Then
      n = CInt(txtBlank_Count.Text)
    Else
      n = 1
    End If
    AppState.Session.Co.SaveSetting("Checks", "Default Blank Count", CStr(n))

    'Signature
    AppState.Session.Co.SaveSetting("Checks", "Signature on Blank", CType(chkBlank_Signature.Checked, String))

  End Sub

  ' =========================================================================================
  ' Procedure : btnCancel_Click
  ' Purpose   : Exit the form without saving the updated settings.
  ' -----------------------------------------------------------------------------------------
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Nothing is written on this path; settings keep the values they had before the form opened.
    Me.Close()
  End Sub

  ' =========================================================================================
  ' Procedure : rdoMemo_CheckedChanged
  ' DateTime  : 03/10/2005 07:35
  ' Purpose   : Enable or disable the text box inputs based on the select buttons.
  ' =========================================================================================
  Private Sub rdoMemo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPyText.CheckedChanged, rdoPyBlank.CheckedChanged, rdoPyEmployee.CheckedChanged, rdoPyDates.CheckedChanged
    ' Wired to all four memo buttons so any change in the group recomputes the state; the text box
    ' is editable only for the Text option.
    txtPyMemo.Enabled = rdoPyText.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : rdoFormat_CheckedChanged
  ' DateTime  : 03/12/2005 07:35
  ' Purpose   : Enable or disable the text box inputs based on the select buttons.
  ' =========================================================================================
  Private Sub rdoFormat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPaText.CheckedChanged, rdoPaBlank.CheckedChanged, _
                                       rdoPaRecipient.CheckedChanged, rdoPaDates.CheckedChanged
    ' Form 1099 counterpart: the memo text box is editable only when the Text option is chosen.
    txtPaMemo.Enabled = rdoPaText.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : txtPyMemo_KeyPress
  ' Purpose   : Add tab to Enter if global setting is on
  ' =========================================================================================
  Private Sub txtPyMemo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    ' Character 13 is Enter; when the user's TabOnEnter setting is on, a Tab is sent instead and
    ' marking the key handled keeps the box from processing the Enter.
    If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
      cGen.SendTab()
      e.Handled = True
    End If
  End Sub

  ' =========================================================================================
  ' Procedure : txtPyMemo_Validating
  ' DateTime  : 10/06/2006 08:00
  ' Purpose   : Change to proper capitalization
  ' =========================================================================================
  Private Sub txtPyMemo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ' With the user's AutoCapitals setting on, the memo text is rewritten by cGen.ProperNoun as
    ' the box is validated, so the capitalised form is what btnOK_Click saves.
    If AppState.User.Setting_AutoCapitals Then txtPyMemo.Text = cGen.ProperNoun(txtPyMemo.Text)
  End Sub

  ' =========================================================================================
  ' Procedure : txtPaMemo_Validating
  ' DateTime  : 10/19/2006 11:00
  ' Purpose   : proper nouns
  ' =========================================================================================
  Private Sub txtPaMemo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    ' Same capitalisation rule as the payroll memo, applied to the Form 1099 memo.
    If AppState.User.Setting_AutoCapitals Then txtPaMemo.Text = cGen.ProperNoun(txtPaMemo.Text)
  End Sub

  ' =========================================================================================
  ' Procedure : rdoPyMsg_CheckedChanged
  ' DateTime  : 03/12/2005 08:04
  ' Purpose   : Enable or disable the text box inputs based on the select buttons.
  ' =========================================================================================
  Private Sub rdoPyMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPyMsgBlank.CheckedChanged, rdoPyMsgText.CheckedChanged, _
                                          rdoPyMsgNotes.CheckedChanged, rdoPyMsgFile.CheckedChanged
    ' The message editor button is enabled only for the Text option, and the file label, box and
    ' browse button only for File; Blank and Notes disable all four.
    btnPyMsg.Enabled = rdoPyMsgText.Checked
    lblPyMsgFile.Enabled = rdoPyMsgFile.Checked
    txtPyMsgFile.Enabled = rdoPyMsgFile.Checked
    btnPyMsgBrowse.Enabled = rdoPyMsgFile.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : rdoPaMsg_CheckedChanged
  ' DateTime  : 03/12/2005 08:04
  ' Purpose   : Enable or disable the text box inputs based on the select buttons.
  ' =========================================================================================
  Private Sub rdoPaMsg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoPaMsgBlank.CheckedChanged, rdoPaMsgText.CheckedChanged, _
                                       rdoPaMsgNotes.CheckedChanged, rdoPaMsgFile.CheckedChanged
    ' Same enable rules as the payroll message group, applied to the Form 1099 controls.
    btnPaMsg.Enabled = rdoPaMsgText.Checked
    lblPaMsgFile.Enabled = rdoPaMsgFile.Checked
    txtPaMsgFile.Enabled = rdoPaMsgFile.Checked
    btnPaMsgBrowse.Enabled = rdoPaMsgFile.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : btnPaMsg_Click
  ' DateTime  : 03/12/2005 08:05
  ' Purpose   : Open a form to enter new vendor check stub message text.
  ' =========================================================================================
  Private Sub btnPaMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaMsg.Click
    Dim myMsg As frmCkOptionsMsg

    ' Opens the message editor for the VENDOR check family with a second argument of 0; the
    ' message text is handled inside that form, not by this dialog.
    myMsg = New frmCkOptionsMsg(cEnum.CkFamily.VENDOR, 0)
    myMsg.ShowDialog()
    ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once the
    ' dialog returns.
    myMsg.Dispose()
  End Sub

  ' =========================================================================================
  ' Procedure : btnPyMsg_Click
  ' DateTime  : 03/12/2004 08:23
  ' Purpose   : Open a form to enter new payroll check stub message text.
  ' =========================================================================================
  Private Sub btnPyMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyMsg.Click
    Dim myMsg As frmCkOptionsMsg

    ' Same editor, opened for the PAYROLL check family.
    myMsg = New frmCkOptionsMsg(cEnum.CkFamily.PAYROLL, 0)
    myMsg.ShowDialog()
    myMsg.Dispose()
  End Sub

  ' =========================================================================================
  ' Procedure : btnPyMsgBrowse_Click
  ' DateTime  : 03/12/2004 09:10
  ' Purpose   : Use the common dialog control to find the text file to include in the
  '             payroll check stubs.
  ' =========================================================================================
  Private Sub btnPyMsgBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyMsgBrowse.Click
    Dim myDlg As OpenFileDialog
    Dim myFolder As String
    Dim myFile As String

    Try 'To get the folder and file contents of the current value
      ' Splits the current path so the dialog opens in that folder with that file name; if either
      ' call throws, for example on illegal path characters, the catch uses the executable's
      ' folder and "words.txt".
      myFolder = System.IO.Path.GetDirectoryName(Me.txtPyMsgFile.Text)
      myFile = System.IO.Path.GetFileName(Me.txtPyMsgFile.Text)
    Catch
      myFolder = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
      myFile = "words.txt"
    End Try

    Try 'To change the default file name
      ' Any exception while the dialog is set up or shown is caught and ignored, leaving the text
      ' box as it was.
      myDlg = New OpenFileDialog
      myDlg.Title = "Check Message File"
      myDlg.InitialDirectory = myFolder
      myDlg.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
      ' Text files come first in the filter; DefaultExt adds ".txt" when the user types a name
      ' without an extension.
      myDlg.FilterIndex = 0
      myDlg.FileName = myFile
      myDlg.DefaultExt = "txt"
      ' FileName is copied only when the user confirms a file. On cancel the box keeps its value.
      If myDlg.ShowDialog() = DialogResult.OK Then
        Me.txtPyMsgFile.Text = myDlg.FileName
      End If
    Catch
    Finally
      ' Only the reference is dropped here; the dialog object is not disposed in this routine.
      myDlg = Nothing
    End Try
  End Sub

  ' =========================================================================================
  ' Procedure : btnPaMsgBrowse_Click
  ' DateTime  : 03/12/2004 09:12
  ' Purpose   : Use the common dialog control to find the text file to include in the
  '             Form 1099 check stubs.
  ' =========================================================================================
  Private Sub btnPaMsgBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaMsgBrowse.Click
    Dim myDlg As OpenFileDialog
    Dim myFolder As String
    Dim myFile As String

    Try 'To get the folder and file contents of the current value
      ' Same fallback as the payroll browse: on an exception the executable's folder and
      ' "words.txt" are used.
      myFolder = System.IO.Path.GetDirectoryName(Me.txtPaMsgFile.Text)
      myFile = System.IO.Path.GetFileName(Me.txtPaMsgFile.Text)
    Catch
      myFolder = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
      myFile = "words.txt"
    End Try

    Try 'To change the default file name
      ' Same setup as the payroll browse; errors are swallowed and the text box keeps its value.
      myDlg = New OpenFileDialog
      myDlg.Title = "Check Message File"
      myDlg.InitialDirectory = myFolder
      myDlg.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
      myDlg.FilterIndex = 0
      myDlg.FileName = myFile
      myDlg.DefaultExt = "txt"
      ' The box takes FileName only when the user confirms a file.
      If myDlg.ShowDialog() = DialogResult.OK Then
        Me.txtPaMsgFile.Text = myDlg.FileName
      End If
    Catch
    Finally
      myDlg = Nothing
    End Try
  End Sub

  ' =========================================================================================
  ' Procedure : btnHelp_Click
  ' Purpose   : Button for specifying help topic
  ' -----------------------------------------------------------------------------------------
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ' Button and F1 both go through GetHelp, so the topic name lives in one place.
    GetHelp()
  End Sub

  ' =========================================================================================
  ' Procedure : FormF1Help
  ' Purpose   : Respond to use of the F1 key
  ' -----------------------------------------------------------------------------------------
  Private Sub FormF1Help(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the request handled stops further default processing of F1 before the topic is
    ' opened.
    e.Handled = True
    GetHelp()
  End Sub

  ' =========================================================================================
  ' Procedure : GetHelp
  ' Purpose   : Open the appropriate help topic
  ' -----------------------------------------------------------------------------------------
  Private Sub GetHelp()
    ' Opens the "CkOptions" topic with the main application form as owner.
    cGen.ShowHelpTopic(AppState.MainForm, "CkOptions")
  End Sub

  ' =========================================================================================
  ' Procedure : chkPyLeave_CheckedChanged
  ' Purpose   : Enable the Use or Lose Column checkbox if Leave is selected
  ' =========================================================================================
  Private Sub chkPyLeave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyLeave.CheckedChanged
    ' Use-or-Lose can be edited only when Leave is included; its checked value is kept and saved
    ' even while disabled.
    chkPyUseOrLose.Enabled = chkPyLeave.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : chkPySSAN_CheckedChanged
  ' DateTime  : 03/28/2006 12:25
  ' Purpose   : Enable the last four option for payroll if checked to show SSAN on stubs
  ' =========================================================================================
  Private Sub chkPySSAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPySSAN.CheckedChanged
    ' The last-four choice can be edited only while the SSAN is shown on payroll stubs.
    chkPySSAN_LastFour.Enabled = chkPySSAN.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : chkPaSSAN_CheckedChanged
  ' DateTime  : 03/28/2006 12:25
  ' Purpose   : Enable the last four option for 1099 if checked to show SSAN on stubs
  ' =========================================================================================
  Private Sub chkPaSSAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaSSAN.CheckedChanged
    ' The last-four choice can be edited only while the SSAN is shown on Form 1099 stubs.
    chkPaSSAN_LastFour.Enabled = chkPaSSAN.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : chkPrPause_CheckedChanged
  ' Purpose   : Enable the pause settings
  ' =========================================================================================
  Private Sub chkPrPause_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrPause.CheckedChanged
    ' All six delay and interval controls follow the pause box; their values are saved whether or
    ' not they are enabled.
    lblPrDelay.Enabled = chkPrPause.Checked
    nudPrDelay.Enabled = chkPrPause.Checked
    lblPrDelaySeconds.Enabled = chkPrPause.Checked
    lblPrInterval.Enabled = chkPrPause.Checked
    nudPrInterval.Enabled = chkPrPause.Checked
    lblPrIntervalChecks.Enabled = chkPrPause.Checked
  End Sub

  ' =========================================================================================
  ' Procedure : cboBlank_CkAct_SelectedIndexChanged
  ' Purpose   : Update the next check# based on the account selected
  ' =========================================================================================
  Private Sub cboBlank_CkAct_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBlank_CkAct.SelectedIndexChanged
    Dim mCkAct As cCkAct
    Dim n As Integer

    ' Runs when SetupForm sets the default account and whenever the user picks another; the
    ' account is loaded through AppState.Company.Connection.
    n = CType(cboBlank_CkAct.SelectedItem, cListItem).Id
    mCkAct = New cCkAct(AppState.Company.Connection, n)
    ' The next number is one step from the last used number: with LastCheckNumber 1500, the box
    ' shows 1501 when bit 2 of Options is clear and 1499 when it is set; SaveDefaultBlankCheck
    ' reverses this step.
    If cGen.BitCheck(mCkAct.Options, 2) Then
      txtBlank_Number.Text = (mCkAct.LastCheckNumber - 1).ToString
    Else
      txtBlank_Number.Text = (mCkAct.LastCheckNumber + 1).ToString
    End If
  End Sub

  ' =========================================================================================
  ' Procedure : btnBlank_Print_Click
  ' Purpose   : Print blank checks
  ' =========================================================================================
  Private Sub btnBlank_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlank_Print.Click
    ' Builds one blank check entry per requested copy and hands them with the chosen account to
    ' CheckXmlBuilder for printing.
    Dim mCheck As List(Of CheckXmlBuilder.CkType)
    Dim mBlank As CheckXmlBuilder.CkType
    Dim i As Integer, n As Integer, nCkAct As Integer, nCkStyle As Integer
    Dim nCkNumber As Integer
    Dim mCkAct As cCkAct, mPrinter As CheckXmlBuilder, s As String

    'Save the selected account and style as default
    SaveDefaultBlankCheck()

    'Set the account and style
    nCkAct = CType(cboBlank_CkAct.SelectedItem, cListItem).Id
    mCkAct = New cCkAct(AppState.Company.Connection, nCkAct)
    nCkStyle = CType(cboBlank_Style.SelectedItem, cListItem).Id
    ' The selected style is set only on this in-memory account object for this print run; no save
    ' call follows on the account.
    mCkAct.IdCkStyle = nCkStyle

    s = mCkAct.PrintSetup.PrinterName
    ' An empty printer name on the account falls back to the system default printer, which a new
    ' PrinterSettings reports, and that name is then set on the account's print setup.
    If s = "" Then
      Dim ps As New System.Drawing.Printing.PrinterSettings
      s = ps.PrinterName
    End If
    mCkAct.PrintSetup.PrinterName = s

    ' Non-numeric count text prints one check, the same fallback that SaveDefaultBlankCheck
    ' stores.
    If IsNumeric(txtBlank_Count.Text) Then
      n = CInt(txtBlank_Count.Text)
    Else
      n = 1
    End If

    mCheck = New List(Of CheckXmlBuilder.CkType)
    ' Entries are added only when the number box is numeric; otherwise the list stays empty and
    ' nCkNumber stays 0 when the builder is created.
    If IsNumeric(txtBlank_Number.Text) Then
      nCkNumber = CInt(txtBlank_Number.Text)
      For i = 1 To n
        mBlank = New CheckXmlBuilder.CkType
        ' Each entry has record id 0 and the BLANK family; no payroll or vendor record is attached
        ' to it.
        mBlank.IdRecord = 0
        mBlank.Family = cEnum.CkFamily.BLANK
        mCheck.Add(mBlank)
      Next
    End If

    ' The builder gets the account, with its style and printer set above, and the starting check
    ' number typed by the user.
    mPrinter = New CheckXmlBuilder(mCkAct, nCkNumber)

    mPrinter.PrintChecks(mCheck)

    ' After printing, the box is recomputed from the account's LastCheckNumber as it stands after
    ' PrintChecks, using the same one-step rule as the selection handler.
    If cGen.BitCheck(mCkAct.Options, 2) Then
      txtBlank_Number.Text = (mCkAct.LastCheckNumber - 1).ToString
    Else
      txtBlank_Number.Text = (mCkAct.LastCheckNumber + 1).ToString
    End If

  End Sub


End Class
End Namespace
