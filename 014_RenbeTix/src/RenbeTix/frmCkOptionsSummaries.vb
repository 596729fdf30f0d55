' Loads the summary-report options from the company's "Summary Options" settings into the form's
' controls, lets the user edit them, and writes them back under the same key names when OK is
' pressed. Load and SaveUserChanges must stay in step: each key read in one is written in the
' other, and both use the same Form1099 feature test to decide whether the 1099 page exists.
' Several CheckedChanged handlers enable a dependent control only while its parent option is
' checked. Closing the form pops the session form stack, and the layout link pushes this form
' before opening the layout editor.
Imports RenbeTix.Check
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmCkOptionsSummaries

    ''' <summary>
    ''' Set by the constructor and read only in Load, where it picks the starting tab when the 1099
    ''' page is present.
    ''' </summary>
    Private PassedProgramMode As cEnum.ProgramMode
    ''' <summary>
    ''' Set by the constructor and handed to CheckSummaryPrinter when the layout link is clicked.
    ''' </summary>
    Private PassedCheckAct As cCkAct

    ''' <summary>
    ''' InitializeComponent must run first so the designer controls exist before Load touches them;
    ''' the two arguments are only stored here for later use.
    ''' </summary>
    Friend Sub New(ByVal _ProgramMode As cEnum.ProgramMode, ByVal _CheckAct As cCkAct)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PassedProgramMode = _ProgramMode
        PassedCheckAct = _CheckAct

    End Sub

    ''' <summary>
    ''' Pops one entry off the session form stack on every close, whether it comes from OK, Cancel
    ''' or the window's close box.
    ''' </summary>
    Private Sub frmCkOptionsSummaries_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Each option is read with GetSetting(section, key, default), where the default is used when
    ''' the key is absent, then converted with CBool or CInt. For example, a missing "Assign
    ''' Numbers" key yields "0", and CBool("0") is False.
    ''' </summary>
    Private Sub frmCkOptionsSummaries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        chkPyAssign.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Assign Numbers", "0"))
        chkPyAssignPost.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Assign Numbers Post", "0"))
        chkPyAssignEmail.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Assign Numbers Email", "0"))
        ' Assigning Checked raises CheckedChanged only when the value actually changes, and that
        ' handler sets the enabled state of the offset labels and spinners.
        chkPyWindow.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Format for Envelope", "0"))
        ' NumericUpDown.Value throws ArgumentOutOfRangeException if the stored number lies outside
        ' the control's Minimum and Maximum.
        nupUpDown.Value = CInt( _
          AppState.Company.GetSetting("Summary Options", "Up/Down Offset", "0"))
        nupLeftRight.Value = CInt( _
          AppState.Company.GetSetting("Summary Options", "Left/Right Offset", "0"))

        ' ** Payroll summary options
        If AppState.Program.Feature(cEnum.ProgramFeature.Department) Then
            ' Only visibility depends on the Department feature; the Department and Job check
            ' states are still loaded below and saved in SaveUserChanges either way.
            chkPyDepartment.Visible = True
            chkPyJob.Visible = True
        Else
            chkPyDepartment.Visible = False
            chkPyJob.Visible = False
        End If

        txtPyTitle.Text = CStr(AppState.Company.GetSetting( _
          "Summary Options", "Payroll Report Title", "Payroll Summary"))

        ' DisplayMember makes the combo show each cListItem's Display text, while Id holds the
        ' FormatName enum value as an Integer so it can be matched against the stored setting.
        ' Fourteen formats are added here, in the same order as the 1099 combo below.
        cboPyFormat.DisplayMember = "Display"
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.LastThenFirstMI), CInt(cEnum.FormatName.LastThenFirstMI)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.LastThenFirst), CInt(cEnum.FormatName.LastThenFirst)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.FirstThenLastMI), CInt(cEnum.FormatName.FirstThenLastMI)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.FirstThenLast), CInt(cEnum.FormatName.FirstThenLast)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstMILast), CInt(cEnum.FormatName.PrefixFirstMILast)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstLast), CInt(cEnum.FormatName.PrefixFirstLast)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.MICap), CInt(cEnum.FormatName.MICap)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.LastThenFirstMISuffix), CInt(cEnum.FormatName.LastThenFirstMISuffix)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.LastThenFirstSuffix), CInt(cEnum.FormatName.LastThenFirstSuffix)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.FirstThenLastMISuffix), CInt(cEnum.FormatName.FirstThenLastMISuffix)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.FirstThenLastSuffix), CInt(cEnum.FormatName.FirstThenLastSuffix)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstMILastSuffix), CInt(cEnum.FormatName.PrefixFirstMILastSuffix)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstLastSuffix), CInt(cEnum.FormatName.PrefixFirstLastSuffix)))
        cboPyFormat.Items.Add(New cListItem( _
          cGen.FormatNameAsString(cEnum.FormatName.MICapSuffix), CInt(cEnum.FormatName.MICapSuffix)))

        ' CStr on the enum gives its numeric value as text, so the default and the stored setting
        ' are both integer ids in string form.
        Dim FormatId As Integer = CInt(AppState.Company.GetSetting( _
          "Summary Options", "Payroll Name Format", CStr(cEnum.FormatName.FirstThenLastSuffix)))

        Dim i As Integer
        ' Linear search that selects the first item whose Id equals the stored id. If no item
        ' matches, the loop ends without selecting anything.
        For i = 0 To cboPyFormat.Items.Count - 1
            If CType(cboPyFormat.Items(i), cListItem).Id = FormatId Then
                cboPyFormat.SelectedIndex = i
                Exit For
            End If
        Next

        chkPyBeginning.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Beginning", "0"))
        chkPyEnding.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Ending", "0"))
        ' Leave defaults to "1" (checked), unlike most options here. Its CheckedChanged handler
        ' enables or disables the use-or-lose box.
        chkPyLeave.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Leave", "1"))
        chkPyUseOrLose.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Use-or-Lose", "0"))
        chkPySSAN.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include SSAN", "0"))
        ' Enabled only while chkPySSAN is checked, through chkPySSAN_CheckedChanged.
        chkPySSAN_LastFour.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Last Four", "0"))
        chkPyEmNumber.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Em Number", "0"))
        chkPyCoFEIN.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Co FEIN", "0"))
        ' Company deductions default to "1" (checked) when no setting exists.
        chkPyCoDed.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include CoDed", "1"))
        chkPyDepartment.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Department", "0"))
        chkPyJob.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Job", "0"))
        ' Defaults to "1" (checked). Its last-four option is enabled only while this box is
        ' checked.
        chkPyDDAccount.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include DD Account", "1"))
        chkPyDDAccount_LastFour.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include DD Last Four", "0"))
        chkPyMemo.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Memo", "0"))
        chkPyMessage.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Message", "0"))
        chkPyZeroCheck.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payroll Include Zero Check", "0"))

        ' ** Form 1099 Summary options
        If AppState.Program.Feature(cEnum.ProgramFeature.Form1099) Then

            ' The whole 1099 block runs only when the Form1099 feature is on, and SaveUserChanges
            ' applies the same test before writing these keys.
            txtPaTitle.Text = CStr(AppState.Company.GetSetting( _
              "Summary Options", "Form 1099 Report Title", "Pay Summary"))

            cboPaFormat.DisplayMember = "Display"
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.LastThenFirstMI), CInt(cEnum.FormatName.LastThenFirstMI)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.LastThenFirst), CInt(cEnum.FormatName.LastThenFirst)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.FirstThenLastMI), CInt(cEnum.FormatName.FirstThenLastMI)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.FirstThenLast), CInt(cEnum.FormatName.FirstThenLast)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstMILast), CInt(cEnum.FormatName.PrefixFirstMILast)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstLast), CInt(cEnum.FormatName.PrefixFirstLast)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.MICap), CInt(cEnum.FormatName.MICap)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.LastThenFirstMISuffix), CInt(cEnum.FormatName.LastThenFirstMISuffix)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.LastThenFirstSuffix), CInt(cEnum.FormatName.LastThenFirstSuffix)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.FirstThenLastMISuffix), CInt(cEnum.FormatName.FirstThenLastMISuffix)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.FirstThenLastSuffix), CInt(cEnum.FormatName.FirstThenLastSuffix)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstMILastSuffix), CInt(cEnum.FormatName.PrefixFirstMILastSuffix)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.PrefixFirstLastSuffix), CInt(cEnum.FormatName.PrefixFirstLastSuffix)))
            cboPaFormat.Items.Add(New cListItem( _
              cGen.FormatNameAsString(cEnum.FormatName.MICapSuffix), CInt(cEnum.FormatName.MICapSuffix)))
            ' Reuses FormatId and i from the payroll lookup, with the same default id and the same
            ' first-match search.
            FormatId = CInt(AppState.Company.GetSetting( _
              "Summary Options", "Form 1099 Name Format", CStr(cEnum.FormatName.FirstThenLastSuffix)))
            For i = 0 To cboPaFormat.Items.Count - 1
                If CType(cboPaFormat.Items(i), cListItem).Id = FormatId Then
                    cboPaFormat.SelectedIndex = i
                    Exit For
                End If
            Next

            chkPaBeginning.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Beginning", "0"))
            chkPaEnding.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Ending", "0"))
            chkPaFEIN.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Federal EIN", "0"))
            chkPaSSAN.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include SSAN", "0"))
            chkPaSSAN_LastFour.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Last Four", "0"))
            chkPaCoFEIN.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Co FEIN", "0"))
            chkPaDepartment.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Department", "0"))
            chkPaJob.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Job", "0"))
            chkPaDDAccount.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include DD Account", "1"))
            chkPaDDAccount_LastFour.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include DD Last Four", "0"))
            chkPaMemo.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Memo", "0"))
            chkPaMessage.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Message", "0"))
            chkPaZeroCheck.Checked = CBool( _
              AppState.Company.GetSetting("Summary Options", "Form 1099 Include Zero Check", "0"))

            ' Index 1 is the second page of tbs, so this choice depends on the page order set in
            ' the designer. TaxSummary mode opens that page; every other mode opens the first.
            If PassedProgramMode = cEnum.ProgramMode.TaxSummary Then
                tbs.SelectedIndex = 1
            Else
                tbs.SelectedIndex = 0
            End If

        Else
            ' Removing tabPa from the tab control hides the 1099 page. Its controls are left
            ' unloaded, and SaveUserChanges skips them under the same feature test.
            tbs.Controls.Remove(tabPa)
        End If

        ' The tax deposit and deduction payment titles and the payment memo and message options
        ' are loaded whatever features are enabled.
        txtTaxTitle.Text = CStr(AppState.Company.GetSetting( _
          "Summary Options", "Tax Deposit Report Title", "Deposit Summary"))
        txtDedTitle.Text = CStr(AppState.Company.GetSetting( _
          "Summary Options", "Ded Payment Report Title", "Payment Summary"))
        chkPmtMemo.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payment Include Memo", "0"))
        chkPmtMessage.Checked = CBool( _
          AppState.Company.GetSetting("Summary Options", "Payment Include Message", "0"))
    End Sub


    ''' <summary>
    ''' Saves before closing; Close then raises FormClosing, which pops the form stack.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SaveUserChanges()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes each control's value under the same key that Load reads. Check boxes pass a Boolean,
    ''' and the two spinners pass their Decimal Value.
    ''' </summary>
    Private Sub SaveUserChanges()
        AppState.Company.SaveSetting("Summary Options", "Assign Numbers", chkPyAssign.Checked)
        AppState.Company.SaveSetting("Summary Options", "Assign Numbers Post", chkPyAssignPost.Checked)
        AppState.Company.SaveSetting("Summary Options", "Assign Numbers Email", chkPyAssignEmail.Checked)
        AppState.Company.SaveSetting("Summary Options", "Format for Envelope", chkPyWindow.Checked)
        AppState.Company.SaveSetting("Summary Options", "Up/Down Offset", nupUpDown.Value)
        AppState.Company.SaveSetting("Summary Options", "Left/Right Offset", nupLeftRight.Value)

        ' ** Save the payroll summary options
        AppState.Company.SaveSetting("Summary Options", "Payroll Report Title", txtPyTitle.Text)
        ' The chosen format is stored as its enum id in string form, so Load's CInt conversion and
        ' Id comparison can find it again.
        Dim PyfmtId As Integer = CType(cboPyFormat.SelectedItem, cListItem).Id
        ' The name format is written through AppState.Session.Co, while Load reads it through
        ' AppState.Company.
        AppState.Session.Co.SaveSetting("Summary Options", "Payroll Name Format", CStr(PyfmtId))

        AppState.Company.SaveSetting("Summary Options", "Payroll Include Beginning", chkPyBeginning.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Ending", chkPyEnding.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Leave", chkPyLeave.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Use-or-Lose", chkPyUseOrLose.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include SSAN", chkPySSAN.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Last Four", chkPySSAN_LastFour.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Em Number", chkPyEmNumber.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Co FEIN", chkPyCoFEIN.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include CoDed", chkPyCoDed.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Department", chkPyDepartment.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Job", chkPyJob.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include DD Account", chkPyDDAccount.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include DD Last Four", chkPyDDAccount_LastFour.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Memo", chkPyMemo.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Message", chkPyMessage.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payroll Include Zero Check", chkPyZeroCheck.Checked)

        ' ** Save the Form 1099 summary options
        If AppState.Program.Feature(cEnum.ProgramFeature.Form1099) Then

            AppState.Company.SaveSetting("Summary Options", "Form 1099 Report Title", txtPaTitle.Text)

            ' Same conversion as the payroll format: selected cListItem, then its Id, then a
            ' string.
            Dim PafmtId As Integer = CType(cboPaFormat.SelectedItem, cListItem).Id
            AppState.Session.Co.SaveSetting("Summary Options", "Form 1099 Name Format", CStr(PafmtId))

            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Beginning", chkPaBeginning.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Ending", chkPaEnding.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Federal EIN", chkPaFEIN.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include SSAN", chkPaSSAN.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Last Four", chkPaSSAN_LastFour.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Co FEIN", chkPaCoFEIN.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Department", chkPaDepartment.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Job", chkPaJob.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include DD Account", chkPaDDAccount.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include DD Last Four", chkPaDDAccount_LastFour.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Memo", chkPaMemo.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Message", chkPaMessage.Checked)
            AppState.Company.SaveSetting("Summary Options", "Form 1099 Include Zero Check", chkPaZeroCheck.Checked)

        End If

        ' Saved without any feature test, matching the unconditional loads at the end of Load.
        AppState.Company.SaveSetting("Summary Options", "Tax Deposit Report Title", txtTaxTitle.Text)
        AppState.Company.SaveSetting("Summary Options", "Ded Payment Report Title", txtDedTitle.Text)
        AppState.Company.SaveSetting("Summary Options", "Payment Include Memo", chkPmtMemo.Checked)
        AppState.Company.SaveSetting("Summary Options", "Payment Include Message", chkPmtMessage.Checked)
    End Sub

    ''' <summary>
    ''' Closes without calling SaveUserChanges, so edits made on the form are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pushes this form onto the session stack, then opens the layout editor of a
    ''' CheckSummaryPrinter built from the check act passed to the constructor.
    ''' </summary>
    Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        AppState.Session.FormStack.Push(Me)
        Dim dlg As New CheckSummaryPrinter(PassedCheckAct)
        dlg.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The up/down and left/right offsets can be edited only while the envelope format option is
    ''' checked.
    ''' </summary>
    Private Sub chkPyWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyWindow.CheckedChanged
        lblUpDown.Enabled = chkPyWindow.Checked
        nupUpDown.Enabled = chkPyWindow.Checked
        lblLeftRight.Enabled = chkPyWindow.Checked
        nupLeftRight.Enabled = chkPyWindow.Checked
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Handles F1 help requests. Setting Handled stops the request from going on to parent
    ''' controls, so only this help topic opens.
    ''' </summary>
    Private Sub frmCkOptions_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Shared by the Help button and F1, so both open the same topic with the main form as owner.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "CkSummaryOptions")
    End Sub

    Private Sub chkPyLeave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyLeave.CheckedChanged
        ' Use-or-lose can be changed only while leave is included; its Checked value is still
        ' saved when it is disabled.
        chkPyUseOrLose.Enabled = chkPyLeave.Checked
    End Sub

    Private Sub chkPySSAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPySSAN.CheckedChanged
        ' The last-four option applies only while the full SSAN option is checked.
        chkPySSAN_LastFour.Enabled = chkPySSAN.Checked
    End Sub

    Private Sub chkPaSSAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaSSAN.CheckedChanged
        chkPaSSAN_LastFour.Enabled = chkPaSSAN.Checked
    End Sub

    Private Sub chkPyDDAccount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyDDAccount.CheckedChanged
        ' The last-four option is enabled only while the direct deposit account option is checked.
        ' The 1099 pair below follows the same rule.
        chkPyDDAccount_LastFour.Enabled = chkPyDDAccount.Checked
    End Sub

    Private Sub chkPaDDAccount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaDDAccount.CheckedChanged
        chkPaDDAccount_LastFour.Enabled = chkPaDDAccount.Checked
    End Sub

    ''' <summary>
    ''' One KeyPress handler is wired to nearly every input control on all pages, so Enter behaves
    ''' the same throughout the form.
    ''' </summary>
    Private Sub ControlKeyPress(ByVal sender As Object, ByVal e As _
      System.Windows.Forms.KeyPressEventArgs) _
       Handles chkPyAssign.KeyPress, chkPyWindow.KeyPress, _
               cboPyFormat.KeyPress, chkPyBeginning.KeyPress, _
       chkPyLeave.KeyPress, chkPyEnding.KeyPress, _
       chkPySSAN.KeyPress, chkPySSAN_LastFour.KeyPress, _
       chkPyEmNumber.KeyPress, txtPyTitle.KeyPress, _
       chkPyZeroCheck.KeyPress, chkPyCoFEIN.KeyPress, _
       chkPyCoDed.KeyPress, _
       chkPyDepartment.KeyPress, chkPyJob.KeyPress, _
       chkPyDDAccount.KeyPress, chkPyDDAccount_LastFour.KeyPress, _
       chkPyUseOrLose.KeyPress, chkPyMemo.KeyPress, _
       chkPyMessage.KeyPress, chkPaBeginning.KeyPress, _
       chkPaEnding.KeyPress, _
       chkPaFEIN.KeyPress, chkPaSSAN.KeyPress, _
       chkPaSSAN_LastFour.KeyPress, txtPaTitle.KeyPress, _
       chkPaZeroCheck.KeyPress, cboPaFormat.KeyPress, _
       chkPaCoFEIN.KeyPress, _
       chkPaDepartment.KeyPress, chkPaJob.KeyPress, _
       chkPaDDAccount.KeyPress, chkPaDDAccount_LastFour.KeyPress, _
       chkPaMemo.KeyPress, chkPaMessage.KeyPress, _
       nupUpDown.KeyPress, nupLeftRight.KeyPress, _
       txtTaxTitle.KeyPress, txtDedTitle.KeyPress, _
       chkPmtMemo.KeyPress, chkPmtMessage.KeyPress, tbs.KeyPress, _
       chkPyAssignPost.KeyPress, chkPyAssignEmail.KeyPress

        ' KeyChar for Enter is character 13, which equals Keys.Enter. When the user's TabOnEnter
        ' setting is on, focus moves to the next control and the key is marked handled so it goes
        ' no further. And evaluates both sides.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs as focus leaves any of the four title boxes. When the AutoCapitals setting is on, the
    ''' text is replaced with cGen.ProperNoun's result; validation is never cancelled.
    ''' </summary>
    Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPyTitle.Validating, txtPaTitle.Validating, txtTaxTitle.Validating, txtDedTitle.Validating
        If AppState.User.Setting_AutoCapitals Then CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
    End Sub
End Class
End Namespace
