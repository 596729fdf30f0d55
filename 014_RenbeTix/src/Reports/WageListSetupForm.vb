' Shows a setup dialog for a state unemployment insurance wage list report and keeps the user's
' choices between runs. On load it reads each option from ReportPrinterBase settings, keyed by the
' report identifier, the state name given to the constructor, the fixed arguments 0 and 6 and a
' text key, and fills the checkboxes and three combo boxes. OK writes every option back under the
' same keys and closes with DialogResult.OK, while Cancel closes without writing anything. The key
' strings and arguments must match between load and save for a choice to come back on the next
' run.
Imports RenbeTix.Support

Namespace Reports
Friend Class WageListSetupForm

    ''' <summary>
    ''' Set once in the constructor, then used for the title and as part of every settings key, so
    ''' each state keeps its own choices.
    ''' </summary>
    Private vmStateName As String

    Friend Sub New(ByVal sStateName As String)

        ' Required by the Windows Form Designer
        InitializeComponent()

        ' Must be assigned here because the Load handler, which runs after construction, builds
        ' every settings key from it.
        vmStateName = sStateName

    End Sub

    Private Sub frmRxTX_XX_WageList_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        '  Set the form title with the state name
        Me.Text = " " & vmStateName & " Unemployment Insurance Wage List Setup "

        '  Restore the user's previous choices
        Me.chkTotalWages.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Total Wages", "0"))
        Me.chkExcessWages.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Excess Wages", "0"))
        ' Defaults are "0" or "1", but OK saves CStr of a Boolean, which is "True" or "False";
        ' CBool accepts both forms, so first-run defaults and saved values both convert, and only
        ' Subject Wages starts out checked.
        Me.chkSubjectWages.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Subject Wages", "1"))
        Me.chkExcessSubjectWages.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Excess Subject Wages", "0"))
        Me.chkTaxableWages.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Taxable Wages", "0"))
        Me.chkExemptWages.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Exempt Wages", "0"))
        Me.chkHours.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Hours", "0"))
        Me.chkWeeks.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Weeks", "0"))

        ' Each item shows its Display text, while its Id carries the value that is saved and later
        ' matched.
        Me.cboNameFormat.DisplayMember = "Display"
        ' Items are added in display order, so a combo index does not equal the enum value and the
        ' stored choice must be found by Id.
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.ln3fm), cEnum.FormatName.ln3fm))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.ln3fmi), cEnum.FormatName.ln3fmi))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.ln3fni), cEnum.FormatName.ln3fni))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.ln3fmin), cEnum.FormatName.ln3fmin))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.pna3), cEnum.FormatName.pna3))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.nfl), cEnum.FormatName.nfl))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.eln), cEnum.FormatName.eln))
        Me.cboNameFormat.Items.Add(New RenbeTix.Support.cListItem(cGen.FormatNameAsString(cEnum.FormatName.fmln), cEnum.FormatName.fmln))
        '  Set the combobox to the user's previous choice
        Dim iNameFormat As cEnum.FormatName = CType(CInt(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Name Format", CStr(cEnum.FormatName.ln3fm))), cEnum.FormatName)
        ' The same counter is reused by all three lookup loops below.
        Dim x As Int32
        ' Linear search for the item whose Id equals the stored value; if no Id matches, the loop
        ' ends without setting SelectedIndex.
        For x = 0 To Me.cboNameFormat.Items.Count - 1
            If CType(Me.cboNameFormat.Items(x), RenbeTix.Support.cListItem).Id = iNameFormat Then
                Me.cboNameFormat.SelectedIndex = x
                Exit For
            End If
        Next

        Me.cboSortOrder.DisplayMember = "Display"
        Me.cboSortOrder.Items.Add(New RenbeTix.Support.cListItem("By Last Name", 1))
        Me.cboSortOrder.Items.Add(New RenbeTix.Support.cListItem("By First Name", 2))
        Me.cboSortOrder.Items.Add(New RenbeTix.Support.cListItem("By Social Security Number", 3))
        Me.cboSortOrder.Items.Add(New RenbeTix.Support.cListItem("By User-defined Order", 4))
        '  Set the combobox to the user's previous choice
        Dim iSort As Int32 = CInt(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Sort Order", "1"))
        ' For example, a stored Sort Order of "3" makes iSort 3, which matches at x = 2, so "By
        ' Social Security Number" is selected.
        For x = 0 To Me.cboSortOrder.Items.Count - 1
            If CType(Me.cboSortOrder.Items(x), RenbeTix.Support.cListItem).Id = iSort Then
                Me.cboSortOrder.SelectedIndex = x
                Exit For
            End If
        Next

        Me.cboLineSpacing.DisplayMember = "Display"
        Me.cboLineSpacing.Items.Add(New RenbeTix.Support.cListItem("Single Line Spacing", 1))
        Me.cboLineSpacing.Items.Add(New RenbeTix.Support.cListItem("Double Line Spacing", 2))
        Me.cboLineSpacing.Items.Add(New RenbeTix.Support.cListItem("Triple Line Spacing", 3))
        '  Set the combobox to the user's previous choice
        Dim iLineSpace As Int32 = CInt(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Line Spacing", "2"))
        ' With no saved value the default "2" matches the second item, so Double Line Spacing at
        ' index 1 is selected.
        For x = 0 To Me.cboLineSpacing.Items.Count - 1
            If CType(Me.cboLineSpacing.Items(x), RenbeTix.Support.cListItem).Id = iLineSpace Then
                Me.cboLineSpacing.SelectedIndex = x
                Exit For
            End If
        Next

        ' Federal EIN starts unchecked by default, and the account number starts checked.
        Me.chkIncludeFEIN.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Federal EIN", "0"))
        Me.chkIncludeAccountNumber.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Account Number", "1"))

        Me.chkRound.Checked = CBool(ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Round", "0"))

    End Sub

    ''' <summary>
    ''' Saves under exactly the keys and arguments that Load reads, so the next Load restores these
    ''' choices.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '  Save the form choices in the user's preferences
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Total Wages", CStr(Me.chkTotalWages.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Excess Wages", CStr(Me.chkExcessWages.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Subject Wages", CStr(Me.chkSubjectWages.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Excess Subject Wages", CStr(Me.chkExcessSubjectWages.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Taxable Wages", CStr(Me.chkTaxableWages.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Exempt Wages", CStr(Me.chkExemptWages.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Hours", CStr(Me.chkHours.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Weeks", CStr(Me.chkWeeks.Checked))

        ' Saves the selected item's Id as text, not its position, so Load's CInt and Id search can
        ' find it again even if the item order changes.
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Name Format", CStr(CType(Me.cboNameFormat.SelectedItem, RenbeTix.Support.cListItem).Id))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Sort Order", CStr(CType(Me.cboSortOrder.SelectedItem, RenbeTix.Support.cListItem).Id))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Line Spacing", CStr(CType(Me.cboLineSpacing.SelectedItem, RenbeTix.Support.cListItem).Id))

        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Federal EIN", CStr(Me.chkIncludeFEIN.Checked))
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Include Account Number", CStr(Me.chkIncludeAccountNumber.Checked))

        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RpTX_StateWageList, vmStateName, 0, 6, "Round", CStr(Me.chkRound.Checked))

        ' Setting DialogResult on a modal form closes it and returns OK to the caller of
        ' ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written here, so the settings saved by an earlier OK stay in effect.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        evShowHelp()
    End Sub

    ''' <summary>
    ''' Runs when help is requested on the form, for example with F1; marking the event handled
    ''' keeps it from being passed on further.
    ''' </summary>
    Private Sub frmRxTX_XX_WageList_Setup_HelpButtonClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        evShowHelp()
    End Sub

    ''' <summary>
    ''' Both help paths use this method, so the topic name and the owner window are set in one
    ''' place.
    ''' </summary>
    Private Sub evShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "RpTX_StateWageList_Setup")
    End Sub

End Class
End Namespace
