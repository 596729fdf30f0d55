' Lets the user configure one export profile: on load it reads the profile's saved settings into
' the controls that belong to that profile's target, and its four buttons open account setup
' dialogs for payroll, tax deposit, deduction payment and Form 1099 data. The profile held in
' _exportSetup drives everything, and its Identifier chooses which controls are filled, which
' captions are shown, and which child dialog and modifier each button uses. Expand and
' General_Ledger_HCR profiles also carry a breakout list, which is loaded or seeded with one
' placeholder at load time and then handed to their child dialogs. Closing the form pops one entry
' from the application's form stack.
Imports System.ComponentModel
Imports RenbeTix.Support
Imports SC = RenbeTix.Support.cEnum

Namespace RenbeTix
Partial Public Class frmExSetup : Inherits System.Windows.Forms.Form

  Private _breakoutCounter As Int32               ' index counter for the report breakouts
  ''' <summary>
  ''' Must already hold the profile when Load fires, because every path through Load and through
  ''' each button handler reads it. Its Identifier selects the branch taken in each of them.
  ''' </summary>
  Private _exportSetup As Reports.ExportProfile
  ''' <summary>
  ''' Only the Expand and General_Ledger_HCR branches of Load assign this list, and only those
  ''' button branches count it or require it to be non-empty. CheckMate passes it to its dialog as
  ''' it stands.
  ''' </summary>
  Private _breakoutList As ArrayList         ' the current breakouts for the current selection

  ''' <summary>
  ''' Runs on every close, whichever button or route ended the form, and removes the top entry of
  ''' the shared form stack.
  ''' </summary>
  Private Sub ReturnToPrevious(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing

    Reports.AppState.FormStack.Pop()

  End Sub

  ''' <summary>
  ''' Each branch sets setupTitle and the window caption, then fills only that target's controls
  ''' from saved settings. The shared code after the Select applies the four category checkboxes and
  ''' builds the button captions. Every branch, Case Else included, assigns setupTitle, so it is set
  ''' before the captions are built.
  ''' </summary>
  Private Sub LoadSetupControls(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    Dim exportMod As SC.ExModifier
    Dim nameFormat As SC.FormatName
    Dim setupTitle As String

    Dim rp As clsRpBreakout
    Dim rp_GLDept As clsRpBreakout

    '-- default account definitions to the same text as the account title on the "Accounts" page
    Select Case _exportSetup.Identifier
      ' AccumBook and AdvanTage need only the Accounts title and the common setup that follows the
      ' Select.
      Case SC.ExIdentifier.AccumBook, SC.ExIdentifier.AdvanTage
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

      Case SC.ExIdentifier.Charter

        '-- charter account definitions to deal with the "Pick by number or title" option
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        cboCharter.DisplayMember = "Display"

        ' The ids are compared below against the saved Export Data modifier, so each must equal an
        ' ExModifier value for that entry to be selectable.
        Call cboCharter.Items.Add(New cListItem("Use numbers from this setup for debit accounts", 4))
        Call cboCharter.Items.Add(New cListItem("Use department titles as debit accounts", 5))
        Call cboCharter.Items.Add(New cListItem("Use job code titles as debit accounts", 6))
        Call cboCharter.Items.Add(New cListItem("Use job class titles as debit accounts", 7))
        Call cboCharter.Items.Add(New cListItem("Use job category titles as debit accounts", 8))

        exportMod = CType(_exportSetup.ReadSetting("Export Data", CStr(SC.ExModifier.Accounts)), SC.ExModifier)

        ' Linear search by Id selects the first item whose Id equals the saved modifier. If none
        ' matches, SelectedIndex stays at -1; this branch does not fall back to index 0 the way
        ' Money and Quicken do.
        For I As Int32 = 0 To cboCharter.Items.Count - 1
          If CType(cboCharter.Items(I), cListItem).Id = exportMod Then
            cboCharter.SelectedIndex = I
            Exit For
          End If
        Next

      Case SC.ExIdentifier.Compu_Floor
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        '' special setup for Compu_Floor
        Me.txtCompUFloor_CompanyNumber.Text = _exportSetup.ReadSetting("Company Number", "1")
        Me.txtCompUFloor_StoreNumber.Text = _exportSetup.ReadSetting("Store Number", "1")

      Case SC.ExIdentifier.Custom
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        '' append/overwrite options
        If CBool(_exportSetup.ReadSetting("Append Data", "0")) Then
          rdoCustom_Append.Checked = True
        Else
          rdoCustom_Overwrite.Checked = True
        End If

        '' date options
        Me.cboCustom_Date.Items.Add("MM/DD/YY")
        Me.cboCustom_Date.Items.Add("MM/DD/YYYY")
        Me.cboCustom_Date.Items.Add("MM-DD-YYYY")
        ' The saved text becomes an index into the three entries above, so only 0, 1 or 2 are
        ' valid. Any other value makes the SelectedIndex setter throw ArgumentOutOfRangeException.
        Me.cboCustom_Date.SelectedIndex = CInt(_exportSetup.ReadSetting("Date Format", "1"))   '-- default: MM/DD/YYYY

        '-- reversing
        chkCustom_Reversing.Checked = CBool(_exportSetup.ReadSetting("Reversing", "0"))

        '-- name
        chkCustom_Name.Checked = CBool(_exportSetup.ReadSetting("Include Name", "1"))
        ' The list is filled before the name-format search so the loop has items to match. Custom
        ' defaults to Last_First_MI, while Money, Quicken and QuickBooks default to First_MI_Last.
        Call Me.FillFormatNameList(Me.cboCustom_Name)
        nameFormat = CType(_exportSetup.ReadSetting("Name Format", CStr(SC.FormatName.Last_First_MI)), SC.FormatName)

        For I As Int32 = 0 To Me.cboCustom_Name.Items.Count - 1
          If CType(Me.cboCustom_Name.Items(I), cListItem).Id = nameFormat Then
            Me.cboCustom_Name.SelectedIndex = I
            Exit For
          End If
        Next

        '-- net only
        Me.chkCustom_Net.Checked = CBool(_exportSetup.ReadSetting("Include Net", "0"))

        '-- SSAN
        chkCustom_SSAN.Checked = CBool(_exportSetup.ReadSetting("Include SSAN", "0"))

        '-- number
        Me.chkCustom_Number.Checked = CBool(_exportSetup.ReadSetting("Include Number", "0"))

      Case SC.ExIdentifier.CheckMate
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        cboCaltaNor_Allocate.DisplayMember = "Display"

        Call cboCaltaNor_Allocate.Items.Add(New cListItem("Department Titles", 5))
        Call cboCaltaNor_Allocate.Items.Add(New cListItem("Job Code Titles", 6))
        Call cboCaltaNor_Allocate.Items.Add(New cListItem("Job Class Titles", 7))
        Call cboCaltaNor_Allocate.Items.Add(New cListItem("Job Category Titles", 8))

        ' The allocation choice is stored under Export Job rather than Export Data and defaults to
        ' JobCode. If no entry matches, none is selected.
        exportMod = CType(_exportSetup.ReadSetting("Export Job", CStr(SC.ExModifier.JobCode)), SC.ExModifier)

        For I As Int32 = 0 To Me.cboCaltaNor_Allocate.Items.Count - 1
          If CType(Me.cboCaltaNor_Allocate.Items(I), cListItem).Id = exportMod Then
            Me.cboCaltaNor_Allocate.SelectedIndex = I
            Exit For
          End If
        Next

        '-- no job display
        Me.txtCaltaNor_NoJob.Text = CStr(_exportSetup.ReadSetting("No Job", "<None>"))

        '-- append/overwrite options
        If CBool(_exportSetup.ReadSetting("Append Data", "0")) Then
          rdoCaltaNor_Append.Checked = True
        Else
          rdoCaltaNor_Overwrite.Checked = True
        End If

        ' Only the two radio captions depend on the program mode; any other mode leaves the
        ' designer captions in place.
        Select Case Reports.AppState.Program.ProgramMode
          Case SC.ProgramMode.Standard
            Me.rdoCaltaNor_Name.Text = "Include employee's name."
            Me.rdoCaltaNor_Number.Text = "Include employee numbers."
          Case SC.ProgramMode.Association
            Me.rdoCaltaNor_Name.Text = "Include name."
            Me.rdoCaltaNor_Number.Text = "Include identification numbers."
        End Select

        '-- reversing
        Me.chkCaltaNor_Reversing.Checked = CBool(_exportSetup.ReadSetting("Reversing", "0"))

        '-- name
        If CBool(_exportSetup.ReadSetting("Include Name", "1")) Then
          Me.rdoCaltaNor_Name.Checked = True
          Me.cboCaltaNor_Name.Enabled = True
          Me.lblCaltaNor_Name.Enabled = True
        Else
          Me.rdoCaltaNor_Number.Checked = True
          Me.cboCaltaNor_Name.Enabled = False
          Me.lblCaltaNor_Name.Enabled = False
        End If

        Call Me.FillFormatNameList(Me.cboCaltaNor_Name)
        ' The format is searched as in the Custom branch. When names are excluded, the combo is
        ' still filled and selected but stays disabled.
        nameFormat = CType(_exportSetup.ReadSetting("Name Format", CStr(SC.FormatName.Last_First_MI)), SC.FormatName)

        For I As Int32 = 0 To Me.cboCaltaNor_Name.Items.Count - 1
          If CType(Me.cboCaltaNor_Name.Items(I), cListItem).Id = nameFormat Then
            Me.cboCaltaNor_Name.SelectedIndex = I
            Exit For
          End If
        Next

      Case SC.ExIdentifier.Expand
        ' This title makes Expand's four buttons read "Setup File..." instead of "Setup
        ' Accounts...".
        setupTitle = "File"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        If CBool(_exportSetup.ReadSetting("Append Data", "0")) Then
          Me.rdoExpand_Append.Checked = True
        Else
          Me.rdoExpand_Overwrite.Checked = True
        End If

        '-- reversing
        Me.chkExpand_Reversing.Checked = CBool(_exportSetup.ReadSetting("Reversing", "0"))

        '-- Include a header row
        Me.chkExpand_IncludeHeader.Checked = CBool(_exportSetup.ReadSetting("Include Header", "0"))

        '-- depending on the collection, break it up
        Me._breakoutList = Reports.ReportItemBase.LoadBreakouts(SC.RpIdentifier.ExportBreakouts)

        ' When nothing is saved for this report, one DoNotBreakout entry marked NewItem is added.
        ' It is neither listed nor saved, so the payroll setup button still needs an added
        ' breakout. ListPosition is one-based: with an empty list box the entry gets position 1.
        ' The counter starts at 0 and is raised before use, so the first index is 1.
        If _breakoutList.Count = 0 Then
          rp = New clsRpBreakout(SC.BreakoutFamily.EmployeeData, SC.RpIdentifier.Accnts_ByDepartment, SC.Breakout.DoNotBreakout)
          rp.ListPosition = Me.lstUnivBreakout.Items.Count + 1
          Me._breakoutCounter += 1
          rp.Index = Me._breakoutCounter
          rp.Status = SC.Status.NewItem
          Me._breakoutList.Add(rp)
        End If

        ' The list is cleared and its DisplayMember is set before RefreshUnivAvailable fills it,
        ' so no entries from an earlier fill remain.
        Me.lstUnivAvailable.Items.Clear()
        Me.lstUnivAvailable.DisplayMember = "Display"
        Call Me.RefreshUnivAvailable()

      Case SC.ExIdentifier.General_Ledger

        setupTitle = "Accounts"
        ' Both General Ledger identifiers give the form a report caption and reword the four
        ' checkboxes for a report, while the "Setup Accounts..." button captions are still built
        ' after the Select.
        Me.Text = " General Ledger Report Setup"

        chkPy.Text = "Include payroll data in the report."
        chkDpoTax.Text = "Include tax deposit data in the report."
        chkDpoDed.Text = "Include deduction payment data in the report."
        chkPa.Text = "Include Form 1099 data in the report."

      Case SC.ExIdentifier.General_Ledger_HCR

        setupTitle = "Accounts"
        Me.Text = " General Ledger Report Setup"

        chkPy.Text = "Include payroll data in the report."
        chkDpoTax.Text = "Include tax deposit data in the report."
        chkDpoDed.Text = "Include deduction payment data in the report."
        chkPa.Text = "Include Form 1099 data in the report."

        '-- depending on the collection, break it up
        Me._breakoutList = Reports.ReportItemBase.LoadBreakouts(SC.RpIdentifier.Simple_GLCode)

        If _breakoutList.Count = 0 Then
          rp_GLDept = New clsRpBreakout(SC.BreakoutFamily.EmployeeData, SC.RpIdentifier.Simple_GLCode, SC.Breakout.DoNotBreakout)
          rp_GLDept.ListPosition = Me.lstGLBreakout.Items.Count + 1
          Me._breakoutCounter += 1
          rp_GLDept.Index = Me._breakoutCounter
          rp_GLDept.Status = SC.Status.NewItem
          Me._breakoutList.Add(rp_GLDept)
        End If

        ' Fills the General Ledger page's list of available breakouts once the breakout list is in
        ' place.
        Call Me.RefreshGLAvailable()

      Case SC.ExIdentifier.Money
        ' Money and Quicken label their buttons "Setup Categories...".
        setupTitle = "Categories"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        cboMoney_Data.DisplayMember = "Display"

        Call cboMoney_Data.Items.Add(New cListItem("Export Complete Data", 1))
        Call cboMoney_Data.Items.Add(New cListItem("Export Net Pay Only", 2))

        ' The department option exists only when the Departments feature is on. A saved modifier
        ' for it then matches nothing, so the first option is selected instead.
        If Reports.AppState.Program.Feature(SC.ProgramFeature.Departments) Then
          Call cboMoney_Data.Items.Add(New cListItem("Export Net Pay by Department", 3))
        End If

        ' The saved modifier defaults to Detail, and the loop below selects the entry whose id
        ' matches it.
        exportMod = CType(_exportSetup.ReadSetting("Export Data", CStr(SC.ExModifier.Detail)), SC.ExModifier)

        For I As Int32 = 0 To cboMoney_Data.Items.Count - 1

          If CType(cboMoney_Data.Items(I), cListItem).Id = exportMod Then
            cboMoney_Data.SelectedIndex = I
            Exit For
          End If

        Next

        ' This guarantee matters because all four button handlers read cboMoney_Data.SelectedItem
        ' and take its Id without a check.
        If cboMoney_Data.SelectedIndex = -1 Then cboMoney_Data.SelectedIndex = 0

        Call FillFormatNameList(Me.cboMoney_NameFormat)
        Me.cboMoney_NameFormat.DisplayMember = "Display"
        ' The saved name format defaults to First_MI_Last; if it matches no entry, nothing is
        ' selected.
        nameFormat = CType(_exportSetup.ReadSetting("Name Format", CStr(SC.FormatName.First_MI_Last)), SC.FormatName)

        For I As Int32 = 0 To Me.cboMoney_NameFormat.Items.Count - 1

          If CType(Me.cboMoney_NameFormat.Items(I), cListItem).Id = nameFormat Then
            Me.cboMoney_NameFormat.SelectedIndex = I
            Exit For
          End If

        Next

        '-- dates
        Me.cboMoney_DateFormat.Items.Add("MM/DD/YY")
        Me.cboMoney_DateFormat.Items.Add("MM/DD/YYYY")
        Me.cboMoney_DateFormat.Items.Add("MM/DD/ ' YY")

        ' The same index rule applies as for the Custom date combo: only 0 to 2 are valid, and the
        ' default 1 selects MM/DD/YYYY.
        Me.cboMoney_DateFormat.SelectedIndex = CInt(_exportSetup.ReadSetting("Date Format", "1"))

      Case SC.ExIdentifier.Platinum21
        '-- Platinum21 export form
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        '-- does this db have a branch number?
        Me.txtP21_Acclaim.Text = CStr(_exportSetup.ReadSetting("Branch Number", "1"))
        Me.chkP21_Acclaim.Checked = CBool(_exportSetup.ReadSetting("Include Branch", "0"))

        '-- positive or negative debits?
        If CBool(_exportSetup.ReadSetting("Debits Negative", "0")) Then
          Me.rdoP21_Acclaim_Negative.Checked = True
        Else
          Me.rdoP21_Acclaim_Positive.Checked = True
        End If

      Case SC.ExIdentifier.QuickBooks
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        '-- format
        Call FillFormatNameList(Me.cboQuickBooks_NameFormat)
        ' QuickBooks has no data combo, so its buttons reach Case Else in each handler and use the
        ' Detail modifier.
        nameFormat = CType(_exportSetup.ReadSetting("Name Format", CStr(SC.FormatName.First_MI_Last)), SC.FormatName)

        For I As Int32 = 0 To Me.cboQuickBooks_NameFormat.Items.Count - 1

          If CType(Me.cboQuickBooks_NameFormat.Items(I), cListItem).Id = nameFormat Then
            Me.cboQuickBooks_NameFormat.SelectedIndex = I
            Exit For
          End If

        Next

        '-- reversing
        Me.chkQuickBooks_Reversing.Checked = CBool(_exportSetup.ReadSetting("Reversing", "0"))

      Case SC.ExIdentifier.Quicken

        setupTitle = "Categories"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

        cboQuicken_Data.DisplayMember = "Display"

        Call cboQuicken_Data.Items.Add(New cListItem("Export Complete Data", 1))
        Call cboQuicken_Data.Items.Add(New cListItem("Export Net Pay Only", 2))

        ' Same rule as Money: the department entry exists only with the Departments feature, and
        ' the fallback to index 0 below covers a saved modifier that has no entry.
        If Reports.AppState.Program.Feature(SC.ProgramFeature.Departments) Then
          Call cboQuicken_Data.Items.Add(New cListItem("Export Net Pay by Department", 3))
        End If

        exportMod = CType(_exportSetup.ReadSetting("Export Data", CStr(SC.ExModifier.Detail)), SC.ExModifier)

        For I As Int32 = 0 To cboQuicken_Data.Items.Count - 1

          If CType(cboQuicken_Data.Items(I), cListItem).Id = exportMod Then
            cboQuicken_Data.SelectedIndex = I
            Exit For
          End If

        Next

        If cboQuicken_Data.SelectedIndex = -1 Then cboQuicken_Data.SelectedIndex = 0

        Call FillFormatNameList(Me.cboQuicken_NameFormat)
        nameFormat = CType(_exportSetup.ReadSetting("Name Format", CStr(SC.FormatName.First_MI_Last)), SC.FormatName)

        For I As Int32 = 0 To Me.cboQuicken_NameFormat.Items.Count - 1

          If CType(Me.cboQuicken_NameFormat.Items(I), cListItem).Id = nameFormat Then
            Me.cboQuicken_NameFormat.SelectedIndex = I
            Exit For
          End If

        Next

        '-- dates
        Me.cboQuicken_DateFormat.Items.Add("MM/DD/YY")
        Me.cboQuicken_DateFormat.Items.Add("MM/DD/YYYY")
        Me.cboQuicken_DateFormat.Items.Add("MM/DD/ ' YY")

        Me.cboQuicken_DateFormat.SelectedIndex = CInt(_exportSetup.ReadSetting("Date Format", "1"))

      Case Else
        ' Any other identifier gets only the common checkbox and caption setup that follows.
        setupTitle = "Accounts"
        Me.Text = " Export to " & _exportSetup.Title & " Setup"

    End Select

    ' These four flags are read for every identifier; payroll is included by default and the other
    ' three are not. Assigning chkPy here can raise CheckedChanged, which enables or disables
    ' btnPy to match.
    Me.chkPy.Checked = CBool(_exportSetup.ReadSetting("Include Payroll", "1"))
    Me.chkDpoTax.Checked = CBool(_exportSetup.ReadSetting("Include Tax Deposits", "0"))
    Me.chkDpoDed.Checked = CBool(_exportSetup.ReadSetting("Include Deduction Payments", "0"))
    Me.chkPa.Checked = CBool(_exportSetup.ReadSetting("Include Form 1099", "0"))

    ' For example, a Money profile gives "Setup Categories..." on all four buttons, and Expand
    ' gives "Setup File...".
    Me.btnPy.Text = "Setup " & setupTitle & "..."
    Me.btnDpoTax.Text = "Setup " & setupTitle & "..."
    Me.btnDpoDed.Text = "Setup " & setupTitle & "..."
    Me.btnPa.Text = "Setup " & setupTitle & "..."

    ' Forces a repaint once every control holds its loaded value.
    Call Me.Refresh()

  End Sub

  '-- used to get a list of name formats used in several places
  Private Sub FillFormatNameList(ByVal target As ComboBox)

    ' Appends fourteen entries without clearing first, so each target combo must be filled only
    ' once per load. Each display text comes from cGen.FormatNameAsString, and each Id is the
    ' FormatName value that the selection loops in Load compare with the saved setting.
    With target

      .DisplayMember = "Display"

      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.First_Last), SC.FormatName.First_Last))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.First_Middle_Last), SC.FormatName.First_Middle_Last))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.MI_First_Last), SC.FormatName.MI_First_Last))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.First_MI_Last), SC.FormatName.First_MI_Last))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Last_First), SC.FormatName.Last_First))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.First_Only), SC.FormatName.First_Only))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Last_Only), SC.FormatName.Last_Only))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Last_First_Middle), SC.FormatName.Last_First_Middle))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Last_Comma_First), SC.FormatName.Last_Comma_First))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Last_Comma_First_MI), SC.FormatName.Last_Comma_First_MI))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Last_First_MI), SC.FormatName.Last_First_MI))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Dr_First_Last), SC.FormatName.Dr_First_Last))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Dr_First_MI_Last), SC.FormatName.Dr_First_MI_Last))
      Call .Items.Add(New cListItem(cGen.FormatNameAsString(SC.FormatName.Dr_Last_First_MI), SC.FormatName.Dr_Last_First_MI))

    End With

  End Sub

  ''' <summary>
  ''' Payroll button. Pending payroll account changes are saved before any dialog opens. Charter,
  ''' Money and Quicken then pass the Id of their selected data combo item, CheckMate passes its
  ''' allocation choice with this form's location and the breakout list, and the remaining
  ''' identifiers use Detail.
  ''' </summary>
  Private Sub OpenCategory1Setup(ByVal sender As Object, ByVal e As EventArgs) Handles btnPy.Click

    Me.btnCancel.Text = "Close"

    If _exportSetup.IsDirty_Py Then
      Call _exportSetup.SaveAccounts()
      Me.btnCancel.Text = "Close"
    End If

    Select Case _exportSetup.Identifier

      Case SC.ExIdentifier.Charter
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Payroll, CType(CType(cboCharter.SelectedItem, cListItem).Id, SC.ExModifier))

        Call ext.ShowDialog()

      Case SC.ExIdentifier.CheckMate
        Dim cki As New frmExAccountSetup_CaltaNor(_exportSetup, SC.ExCategory.Payroll, CType(CType(Me.cboCaltaNor_Allocate.SelectedItem, cListItem).Id, SC.ExModifier), Me.Location, Me._breakoutList)

        Call cki.ShowDialog()

      Case SC.ExIdentifier.Expand
        Dim rp As clsRpBreakout
        Dim cnt As Int32 = 0

        Call ApplyExportSettings()

        '-- check that there is at least one active breakout in the array
        For Each rp In _breakoutList
          If rp.Status = SC.Status.ActiveActive Then cnt += 1
        Next

        If cnt > 0 Then
          ' Expand has no modifier combo, so the modifier comes from the saved "Export Job"
          ' setting, defaulting to RenbeTix_Payroll.
          Dim exe As New frmExAccountSetup_CaltaNor(_exportSetup, SC.ExCategory.Payroll, CType(_exportSetup.ReadSetting("Export Job", CStr(SC.ExModifier.RenbeTix_Payroll)), SC.ExModifier), Me.Location, Me._breakoutList)

          Call exe.ShowDialog()
        Else
          Call MessageBox.Show("You must add at least one item to the breakout list.", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

      Case SC.ExIdentifier.General_Ledger_HCR
        Dim rp As clsRpBreakout
        Dim cnt As Integer = 0

        Call ApplyExportSettings()

        ' This branch counts NewItem entries instead. For example, the placeholder seeded in Load
        ' has NewItem status, so a fresh profile gives cnt = 1 and the GL department dialog opens.
        For Each rp In _breakoutList
          If rp.Status = SC.Status.NewItem Then cnt += 1
        Next

        If cnt > 0 Then
          ' This dialog takes no modifier, only the profile, the category and the breakout list.
          Dim rpe As New frmRxPD_GLDept_Setup(_exportSetup, SC.ExCategory.Payroll, Me._breakoutList)

          Call rpe.ShowDialog()
        Else
          Call MessageBox.Show("You must add at least one item to the breakout list.", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

      Case SC.ExIdentifier.Money
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Payroll, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, SC.ExModifier))

        Call ext.ShowDialog()

      Case SC.ExIdentifier.Quicken
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Payroll, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, SC.ExModifier))

        Call ext.ShowDialog()

      '-- these all get accounts only because they only have one category to do
      Case Else
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Payroll, SC.ExModifier.Detail)

        Call ext.ShowDialog()

    End Select

  End Sub

  Private Sub OpenDpoTaxAccounts(ByVal sender As Object, ByVal e As EventArgs) Handles btnDpoTax.Click

    ' Tax deposit button: pending tax deposit accounts are saved first, and Cancel is relabelled
    ' Close once that save has run.
    If _exportSetup.IsDirty_DpoTax Then
      Call _exportSetup.SaveAccounts()
      Me.btnCancel.Text = "Close"
    End If

    Dim exd As frmExAccounts

    ' Every path assigns exd, Case Else included, so ShowDialog below always has a dialog. Only
    ' Money and Quicken pass their combo's modifier; the rest use Detail.
    Select Case _exportSetup.Identifier

      '-- these get a different export account setup
      Case SC.ExIdentifier.Money
        exd = New frmExAccounts(_exportSetup, SC.ExCategory.DpoTax, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, SC.ExModifier))

      Case SC.ExIdentifier.Quicken
        exd = New frmExAccounts(_exportSetup, SC.ExCategory.DpoTax, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, SC.ExModifier))

      '-- these all get accounts only because they only have one category to do
      Case Else
        exd = New frmExAccounts(_exportSetup, SC.ExCategory.DpoTax, SC.ExModifier.Detail)

    End Select

    Call exd.ShowDialog()

  End Sub

  Private Sub OpenDpoDeductionAccounts(ByVal sender As Object, ByVal e As EventArgs) Handles btnDpoDed.Click

    ' Follows the tax deposit button's pattern, using the deduction dirty flag and the DpoDed
    ' category.
    If _exportSetup.IsDirty_DpoDed Then
      Call _exportSetup.SaveAccounts()
      Me.btnCancel.Text = "Close"
    End If

    Dim exd As frmExAccounts

    Select Case _exportSetup.Identifier

      '-- these get a different export account setup
      Case SC.ExIdentifier.Money
        exd = New frmExAccounts(_exportSetup, SC.ExCategory.DpoDed, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, SC.ExModifier))

      Case SC.ExIdentifier.Quicken
        exd = New frmExAccounts(_exportSetup, SC.ExCategory.DpoDed, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, SC.ExModifier))

      '-- these all get accounts only because they only have one category to do
      Case Else
        exd = New frmExAccounts(_exportSetup, SC.ExCategory.DpoDed, SC.ExModifier.Detail)

    End Select

    Call exd.ShowDialog()

  End Sub

  Private Sub OpenCategory4Setup(ByVal sender As Object, ByVal e As EventArgs) Handles btnPa.Click

    ' Form 1099 button: unlike the other three buttons, it calls ApplyExportSettings
    ' unconditionally instead of saving accounts on a dirty flag, and it relabels Cancel to Close
    ' before any dialog opens.
    Call ApplyExportSettings()
    Me.btnCancel.Text = "Close"

    Select Case _exportSetup.Identifier

      Case SC.ExIdentifier.Charter
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Form1099, CType(CType(cboCharter.SelectedItem, cListItem).Id, SC.ExModifier))

        Call ext.ShowDialog()

      Case SC.ExIdentifier.CheckMate
        Dim cki As New frmExAccountSetup_CaltaNor(_exportSetup, SC.ExCategory.Form1099, CType(CType(Me.cboCaltaNor_Allocate.SelectedItem, cListItem).Id, SC.ExModifier), Me.Location, Me._breakoutList)

        Call cki.ShowDialog()

      Case SC.ExIdentifier.Expand
        Call ApplyExportSettings()

        Dim cki As frmExAccountSetup_CaltaNor

        ' Any entry counts here, whatever its status. For example, a fresh Expand profile holding
        ' only the Load placeholder has Count = 1, so this dialog opens even though the payroll
        ' button would show the warning for the same list.
        If _breakoutList.Count > 0 Then
          cki = New frmExAccountSetup_CaltaNor(_exportSetup, SC.ExCategory.Form1099, CType(_exportSetup.ReadSetting("Export Job", CStr(SC.ExModifier.RenbeTix_Payroll)), SC.ExModifier), Me.Location, Me._breakoutList)
          Call cki.ShowDialog()
        Else
          Call MessageBox.Show("You must add at least one item to the breakout list.", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

      Case SC.ExIdentifier.General_Ledger_HCR
        Call ApplyExportSettings()

        Dim rpe As frmRxPD_GLDept_Setup

        ' Same count rule as Expand above: a non-empty list, placeholder included, opens the GL
        ' department dialog for Form 1099.
        If _breakoutList.Count > 0 Then
          rpe = New frmRxPD_GLDept_Setup(_exportSetup, SC.ExCategory.Form1099, Me._breakoutList)
          Call rpe.ShowDialog()
        Else
          Call MessageBox.Show("You must add at least one item to the breakout list.", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

      Case SC.ExIdentifier.Money
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Form1099, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, SC.ExModifier))

        Call ext.ShowDialog()

      Case SC.ExIdentifier.Quicken
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Form1099, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, SC.ExModifier))

        Call ext.ShowDialog()

      Case Else
        Dim ext As New frmExAccounts(_exportSetup, SC.ExCategory.Form1099, SC.ExModifier.Detail)

        Call ext.ShowDialog()

    End Select

  End Sub

  Private Sub SyncPayrollButton(ByVal sender As Object, ByVal e As EventArgs) Handles chkPy.CheckedChanged

    ' Keeps the payroll setup button usable only while payroll data is included. CheckedChanged
    ' fires only on an actual change, so if Load assigns the value the checkbox already had, btnPy
    ' keeps its designer state.
    Me.btnPy.Enabled = Me.chkPy.Checked

  End Sub

End Class
End Namespace
