' Wires the report buttons on the 1099 report selection form to report objects, setup dialogs and
' layout editors, and manages the saved report stacks and the remote report list. Each button
' handler builds a fresh report or dialog keyed by a cEnum.RpIdentifier value, and most of them
' push this form onto the session form stack before opening it. Button labels come from
' ReportPrinterBase.ResolveLabel and are refreshed when a tab is clicked, and permission checks
' switch links off at the same time. Stacks are read from the aRpStack table into cboStack, and
' the _isInitialized flag keeps the selection handler quiet while the combo is refilled. Remote
' reports come from the PSR service, and a call is retried only while the session check keeps
' passing.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class Form1099Selection
  Inherits System.Windows.Forms.Form

#Region " Custom Department Buttons "

#Region " User 3 "

  ''' <summary>
  ''' Opens the department setup dialog for the User_63 report. Only on OK are the button label and
  ''' the matching main-form menu caption read again, so cancelling leaves both as they were. User 4
  ''' and User 5 follow the same pattern, and so do both supplemental buttons with their own dialog.
  ''' </summary>
  Private Sub ConfigureDepartmentUser3() Handles rpbDP_User3.ClickSetup
    Dim Setup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.User_63)
    ' The push comes before ShowDialog, so this form is already on the session stack while the
    ' setup dialog is open.
    AppState.Session.FormStack.Push(Me)
    If Setup.ShowDialog = DialogResult.OK Then
      ' The label set here has no trailing ellipsis. OnTabSelected adds one the next time the
      ' department tab is clicked.
      rpbDP_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_63)
      ' The button label and the main-form menu item are updated together, so both show the name
      ' the setup dialog just saved.
      AppState.MainForm.mnuRp1099DP_User3.Text = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.User_63, 0, "")
    End If
  End Sub

  ''' <summary>
  ''' Runs the report straight away, with no selector or options step before RunReport.
  ''' </summary>
  Private Sub RunDpUser3() Handles rpbDP_User3.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.User_63)
    Report.RunReport()
  End Sub

#End Region
#Region " User 4 "

  ''' <summary>
  ''' Opens the layout editor for the User_64 report. Every layout handler in this form passes False
  ''' to ShowLayoutEditor.
  ''' </summary>
  Private Sub EditDpUser4Layout() Handles rpbDP_User4.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.User_64)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub ConfigureDepartmentUser4() Handles rpbDP_User4.ClickSetup
    Dim Setup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.User_64)
    AppState.Session.FormStack.Push(Me)
    If Setup.ShowDialog = DialogResult.OK Then
      rpbDP_User4.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_64)
      AppState.MainForm.mnuRp1099DP_User4.Text = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.User_64, 0, "")
    End If
  End Sub

  Private Sub RunDpUser4() Handles rpbDP_User4.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.User_64)
    Report.RunReport()
  End Sub

#End Region
#Region " User 5 "

  Private Sub EditDpUser5Layout() Handles rpbDP_User5.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.User_65)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub ConfigureDepartmentUser5() Handles rpbDP_User5.ClickSetup
    Dim Setup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.User_65)
    AppState.Session.FormStack.Push(Me)
    If Setup.ShowDialog = DialogResult.OK Then
      rpbDP_User5.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_65)
      AppState.MainForm.mnuRp1099DP_User5.Text = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.User_65, 0, "")
    End If
  End Sub

  Private Sub RunDpUser5() Handles rpbDP_User5.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.User_65)
    Report.RunReport()
  End Sub

#End Region

#End Region
#Region " Supplemental Department Buttons "

#Region " Supplemental 0 "

  Private Sub EditDpSupplemental0Layout() Handles rpbDP_Supplemental0.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.Supplemental0)
    Report.ShowLayoutEditor(False)
  End Sub

  ''' <summary>
  ''' Supplemental reports use a separate setup dialog type from the User buttons. After OK they
  ''' update the label and menu text in the same way.
  ''' </summary>
  Private Sub ConfigureDepartmentSupplemental0() Handles rpbDP_Supplemental0.ClickSetup
    Dim SetupDialog As New frmRxDP_Department_Setup_1099_Supp(cEnum.RpIdentifier.Supplemental0)
    AppState.Session.FormStack.Push(Me)
    If SetupDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
      rpbDP_Supplemental0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Supplemental0)
      AppState.MainForm.mnuRp1099DP_Supplemental0.Text = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Supplemental0, 0, "")
    End If
  End Sub

  Private Sub RunDpSupplemental0() Handles rpbDP_Supplemental0.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.Supplemental0)
    Report.RunReport()
  End Sub

#End Region
#Region " Supplemental 1 "

  Private Sub EditDpSupplemental1Layout() Handles rpbDP_Supplemental1.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.Supplemental1)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub ConfigureDepartmentSupplemental1() Handles rpbDP_Supplemental1.ClickSetup
    Dim SetupDialog As New frmRxDP_Department_Setup_1099_Supp(cEnum.RpIdentifier.Supplemental1)
    AppState.Session.FormStack.Push(Me)
    If SetupDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
      rpbDP_Supplemental1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Supplemental1)
      AppState.MainForm.mnuRp1099DP_Supplemental1.Text = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Supplemental1, 0, "")
    End If
  End Sub

  Private Sub RunDpSupplemental1() Handles rpbDP_Supplemental1.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New PayrollReport(cEnum.RpIdentifier.Supplemental1)
    Report.RunReport()
  End Sub

#End Region
#End Region
#Region " Taxes "

#Region " Tax Reports and Forms "

  ''' <summary>
  ''' The tax status report is the only one here started through Run. The others use RunReport,
  ''' BuildReport, ShowSelector, Refresh, ShowCurrentRecipient or GenerateReport, so the call to
  ''' start a report depends on its class.
  ''' </summary>
  Private Sub EditTxStatusLayout() Handles rpbTX_Status.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxStatusReport(cEnum.RpIdentifier.TaxStatus)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunTxStatus() Handles rpbTX_Status.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxStatusReport(cEnum.RpIdentifier.TaxStatus)
    Report.Run()
  End Sub

  Private Sub EditTxLiabilityByDepositLayout() Handles rpbTX_LiabilityByDeposit.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New LiabilityReport(cEnum.RpIdentifier.tax1099depliab)
    Report.ShowLayoutEditor(False)
  End Sub

  ''' <summary>
  ''' Setup handlers in the tax and other sections open their dialog without pushing this form onto
  ''' the form stack, and they ignore the dialog result. Only the department setup handlers act on
  ''' an OK reply.
  ''' </summary>
  Private Sub SetupTxLiabilityByDeposit() Handles rpbTX_LiabilityByDeposit.ClickSetup
    Dim Setup As New LiabilityReportSetupForm(cEnum.RpIdentifier.tax1099depliab)
    Setup.ShowDialog()
  End Sub

  Private Sub RunTxLiabilityByDeposit() Handles rpbTX_LiabilityByDeposit.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New LiabilityReport(cEnum.RpIdentifier.tax1099depliab)
    Report.RunReport()
  End Sub

  Private Sub EditTxLiabilityByTaxLayout() Handles rpbTX_LiabilityByTax.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New LiabilityReport(cEnum.RpIdentifier.tax1099taxliab)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub SetupTxLiabilityByTax() Handles rpbTX_LiabilityByTax.ClickSetup
    Dim Setup As New LiabilityReportSetupForm(cEnum.RpIdentifier.tax1099taxliab)
    Setup.ShowDialog()
  End Sub

  Private Sub RunTxLiabilityByTax() Handles rpbTX_LiabilityByTax.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New LiabilityReport(cEnum.RpIdentifier.tax1099taxliab)
    Report.RunReport()
  End Sub

  Private Sub EditTxForm945Layout() Handles rpbTX_Form945.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New Form945Report
    Report.ShowLayoutEditor(False)
  End Sub

  ''' <summary>
  ''' Form 945 setup is reached through the report object itself rather than through a separate
  ''' setup form.
  ''' </summary>
  Private Sub SetupTxForm945() Handles rpbTX_Form945.ClickSetup
    Dim Report As New Form945Report
    Report.ShowSetup()
  End Sub

  Private Sub RunTxForm945() Handles rpbTX_Form945.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New Form945Report
    Report.BuildReport()
  End Sub

  Private Sub EditTxForm1096Layout() Handles rpbTX_Form1096.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New Form1096Report
    Report.ShowLayoutEditor(False)
  End Sub

  ''' <summary>
  ''' Opens the 1096 selection form instead of running a report. It is shown as a non-modal MDI
  ''' child of the session's primary window, so this handler returns at once and does not wait for
  ''' the user.
  ''' </summary>
  Private Sub OpenForm1096Selection() Handles rpbTX_Form1096.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Rp As New frmRxTX_US_1096_Sel
    Rp.MdiParent = AppState.Session.fPrimary
    Rp.Show()
  End Sub

  Private Sub EditTxForm1099MISCLayout() Handles rpbTX_Form1099MISC.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099Misc)
    Report.ShowLayoutEditor(False)
  End Sub

  ''' <summary>
  ''' The same options form class serves 1099-MISC, DIV, INT and R. Only the identifier passed to
  ''' its constructor tells them apart.
  ''' </summary>
  Private Sub SetupTxForm1099MISC() Handles rpbTX_Form1099MISC.ClickSetup
    Dim Report As New frmRxTX_US_1099_Options(cEnum.RpIdentifier.Form1099Misc)
    Report.ShowDialog()
  End Sub

  ''' <summary>
  ''' The run goes through ShowSelector on the report, so the choice of what to print is left to
  ''' that selector and nothing is printed straight away.
  ''' </summary>
  Private Sub RunTxForm1099MISC() Handles rpbTX_Form1099MISC.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099Misc)
    Report.ShowSelector()
  End Sub

  Private Sub EditTxForm1099DIVLayout() Handles rpbTX_Form1099DIV.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099Div)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub SetupTxForm1099DIV() Handles rpbTX_Form1099DIV.ClickSetup
    Dim Report As New frmRxTX_US_1099_Options(cEnum.RpIdentifier.Form1099Div)
    Report.ShowDialog()
  End Sub

  Private Sub RunTxForm1099DIV() Handles rpbTX_Form1099DIV.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099Div)
    Report.ShowSelector()
  End Sub

  Private Sub EditTxForm1099INTLayout() Handles rpbTX_Form1099INT.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099Int)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub SetupTxForm1099INT() Handles rpbTX_Form1099INT.ClickSetup
    Dim Report As New frmRxTX_US_1099_Options(cEnum.RpIdentifier.Form1099Int)
    Report.ShowDialog()
  End Sub

  Private Sub RunTxForm1099INT() Handles rpbTX_Form1099INT.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099Int)
    Report.ShowSelector()
  End Sub

  Private Sub EditTxForm1099RLayout() Handles rpbTX_Form1099R.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099R)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub SetupTxForm1099R() Handles rpbTX_Form1099R.ClickSetup
    Dim Report As New frmRxTX_US_1099_Options(cEnum.RpIdentifier.Form1099R)
    Report.ShowDialog()
  End Sub

  Private Sub RunTxForm1099R() Handles rpbTX_Form1099R.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New TaxFormsReport(cEnum.RpIdentifier.Form1099R)
    Report.ShowSelector()
  End Sub

#End Region
#Region " Other "

  ''' <summary>
  ''' Company list and company address each pair a report object for layout and run with a
  ''' parameterless setup form that is shown modally.
  ''' </summary>
  Private Sub EditOtCoListLayout() Handles rpbOT_CoList.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New CompanyListReport
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunOtCoList() Handles rpbOT_CoList.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New CompanyListReport
    Report.RunReport()
  End Sub

  Private Sub ConfigureCompanyList() Handles rpbOT_CoList.ClickSetup
    Dim Setup As New frmRxOT_CoList_Setup()
    Setup.ShowDialog()
  End Sub

  ''' <summary>
  ''' Company and recipient notes share NotesReport and differ only by identifier. Running a notes
  ''' report calls Refresh.
  ''' </summary>
  Private Sub EditOtCoNotesLayout() Handles rpbOT_CoNotes.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New NotesReport(cEnum.RpIdentifier.CoNotes)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunOtCoNotes() Handles rpbOT_CoNotes.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New NotesReport(cEnum.RpIdentifier.CoNotes)
    Report.Refresh()
  End Sub

  Private Sub EditCoAddressLayout() Handles rpbCoAddress.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New CompanyAddressReport
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunCoAddress() Handles rpbCoAddress.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New CompanyAddressReport
    Report.RunReport()
  End Sub

  Private Sub ConfigureCompanyAddress() Handles rpbCoAddress.ClickSetup
    Dim Setup As New frmRxOT_CoAddress_Setup()
    Setup.ShowDialog()
  End Sub

  ''' <summary>
  ''' The same RecipientSetupForm object type supplies the layout editor here and shows the current
  ''' recipient when run.
  ''' </summary>
  Private Sub EditOtRcSetupLayout() Handles rpbOT_RcSetup.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New RecipientSetupForm()
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunOtRcSetup() Handles rpbOT_RcSetup.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New RecipientSetupForm()
    Report.ShowCurrentRecipient()
  End Sub

  Private Sub EditOtRcNotesLayout() Handles rpbOT_RcNotes.ClickLayout
    AppState.Session.FormStack.Push(Me)
    Dim Report As New NotesReport(cEnum.RpIdentifier.RcNotes)
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunOtRcNotes() Handles rpbOT_RcNotes.ClickRun
    AppState.Session.FormStack.Push(Me)
    Dim Report As New NotesReport(cEnum.RpIdentifier.RcNotes)
    Report.Refresh()
  End Sub

  ''' <summary>
  ''' Unlike the other handlers, the abbreviation handlers open the editor and generate the report
  ''' without pushing this form onto the form stack.
  ''' </summary>
  Private Sub EditOtAbbreviationsLayout() Handles rpbOT_Abbreviations.ClickLayout
    Dim Report As New AbbreviationReport()
    Report.ShowLayoutEditor(False)
  End Sub

  Private Sub RunOtAbbreviations() Handles rpbOT_Abbreviations.ClickRun
    Dim Report As New AbbreviationReport()
    Report.GenerateReport()
  End Sub

#End Region
#End Region

  ''' <summary>
  ''' Prints the stack chosen in cboStack. The DirectCast needs a selected cListItem, and
  ''' ReloadStacks enables this button only when the combo has items and it always leaves one
  ''' selected. The form is pushed before Print and popped as soon as Print returns.
  ''' </summary>
  Private Sub PrintStackReport(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackPrint.Click
    AppState.Session.FormStack.Push(Me)
    Dim Stack As New clsRpStack(DirectCast(cboStack.SelectedItem, cListItem).Id)
    Dim PrintJob As New StackPrintJob(Stack)
    PrintJob.Print(False)
    AppState.Session.FormStack.Pop()
  End Sub

  ''' <summary>
  ''' AppSession.Init and CurrentUserIsValid must pass first, or nothing happens. After that it does
  ''' the same work as PrintStackReport, but passes True to Print where that method passes False.
  ''' </summary>
  Private Sub PreviewStackReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStackPost.Click
    AppSession.Init()
    If AppSession.CurrentUserIsValid() Then
      AppState.Session.FormStack.Push(Me)
      Dim Stack As New clsRpStack(DirectCast(cboStack.SelectedItem, cListItem).Id)
      Dim PrintJob As New StackPrintJob(Stack)
      PrintJob.Print(True)
      AppState.Session.FormStack.Pop()
    End If
  End Sub

  ''' <summary>
  ''' Creates an empty stack and opens it in the edit dialog. The combo is rebuilt only when the
  ''' dialog returns OK, so a cancelled add leaves the list untouched.
  ''' </summary>
  Private Sub AddStack(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStackAdd.Click
    Dim Stack As New clsRpStack
    Dim StackMod As New frmRpStackMod(Stack)
    AppState.FormStack.Push(Me)
    If StackMod.ShowDialog = DialogResult.OK Then Call Me.ReloadStacks()
  End Sub

  ''' <summary>
  ''' Rebuilds cboStack from aRpStack in name order and selects the stack whose Id equals
  ''' clsPMain.IdSelected, falling back to the first entry. For example, with stacks of Ids 4, 7 and
  ''' 9 in name order and IdSelected 7, index 1 is selected. With IdSelected -1 nothing matches and
  ''' index 0 is chosen.
  ''' </summary>
  Private Sub ReloadStacks()
    ' While this flag is True, RefreshStackItems ignores SelectedIndexChanged. Clearing and
    ' refilling the combo therefore never tries to load a stack from a half-built list.
    Me._isInitialized = True
    Dim cmd As New OleDb.OleDbCommand
    cmd.Connection = AppState.Company.Connection
    cmd.CommandText = "SELECT Id, Name FROM aRpStack ORDER BY Name"
    Dim rst As OleDb.OleDbDataReader = cmd.ExecuteReader
    Me.cboStack.Items.Clear()
    ' lstStack is emptied here. It is filled again only by the selection change that follows the
    ' reload.
    Me.lstStack.Items.Clear()
    ' Display is the cListItem member the combo shows for each entry.
    Me.cboStack.DisplayMember = "Display"
    While rst.Read
      Me.cboStack.Items.Add(New cListItem(CStr(rst.Item("Name")), CInt(rst.Item("Id"))))
    End While
    rst.Close()
    ' The flag is cleared before the selection is set. The SelectedIndex assignments below then
    ' raise a change that is handled, which loads the chosen stack's items into lstStack.
    Me._isInitialized = False
    If Me.cboStack.Items.Count > 0 Then
      For I As Integer = 0 To Me.cboStack.Items.Count - 1
        If DirectCast(Me.cboStack.Items(I), cListItem).Id = clsPMain.IdSelected Then
          Me.cboStack.SelectedIndex = I
          Exit For
        End If
      Next I
      ' Clearing the items reset the index to -1. If no Id matched, this line makes sure an item
      ' is selected whenever the list is not empty.
      If Me.cboStack.SelectedIndex = -1 Then Me.cboStack.SelectedIndex = 0
      Me.btnStackPrint.Enabled = True
      Me.btnStackModify.Enabled = True
      Me.btnStackDelete.Enabled = True
    Else
      ' With no stacks, print, modify and delete are disabled, because each of their handlers
      ' casts SelectedItem and needs a selection.
      Me.btnStackPrint.Enabled = False
      Me.btnStackModify.Enabled = False
      Me.btnStackDelete.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Loads the selected stack by Id and opens it in the same dialog as AddStack. An OK reply
  ''' reloads the combo, which then selects by IdSelected and not by the stack just edited.
  ''' </summary>
  Private Sub ModifyStack(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStackModify.Click
    AppState.FormStack.Push(Me)
    Dim ID As Integer = DirectCast(Me.cboStack.SelectedItem, cListItem).Id
    Dim Stack As New clsRpStack(ID)
    Dim StackMod As New frmRpStackMod(Stack)
    If StackMod.ShowDialog = DialogResult.OK Then Call Me.ReloadStacks()
  End Sub

  ''' <summary>
  ''' Fills lstStack with the items of the newly selected stack, shows each by its Title and skips
  ''' any item whose Status is not Active. It does nothing while ReloadStacks holds the flag set.
  ''' </summary>
  Private Sub RefreshStackItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStack.SelectedIndexChanged
    If Not Me._isInitialized Then
      Dim Stack As New clsRpStack(DirectCast(Me.cboStack.SelectedItem, cListItem).Id)
      Me.lstStack.DisplayMember = "Title"
      Me.lstStack.Items.Clear()
      For Each Item As clsRpStackItem In Stack.ItemAL
        If Item.Status = cEnum.Status.Active Then Me.lstStack.Items.Add(Item)
      Next Item
    End If
  End Sub

  ''' <summary>
  ''' Loads the stack first so the confirmation can show its name, and deletes it only on a Yes
  ''' reply. Afterwards, if the deleted stack was the default, ReloadStacks falls back to the first
  ''' remaining stack, or disables the buttons when none are left.
  ''' </summary>
  Private Sub DeleteStack(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStackDelete.Click
    Dim Stack As New clsRpStack(DirectCast(Me.cboStack.SelectedItem, cListItem).Id)
    If MessageBox.Show("Are you sure you want to delete the stack named '" & Stack.Name & "'?", "Delete Stack", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
      Stack.Delete()
      Call Me.ReloadStacks()
    End If
  End Sub

  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Prepares the tabs while they are hidden, then shows them. Setup links on the overview and list
  ''' buttons are offered only under tech support. Without the Departments feature the department
  ''' tab is removed, so its branch in OnTabSelected cannot run. The permission checks here cover
  ''' only the pay date buttons, and the other tabs are checked when they are clicked.
  ''' </summary>
  Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.ReportTabs.Visible = False
    Me.rpbSM_Overview.CanSetup = AppState.Program.TechSupport
    Me.rpbCM_Overview.CanSetup = AppState.Program.TechSupport
    Me.rpbMN_AddressList.CanSetup = AppState.Program.TechSupport
    Me.rpbMN_BirthdayList.CanSetup = AppState.Program.TechSupport
    Me.rpbDP_DepartmentOverview.CanSetup = AppState.Program.TechSupport
    Me.rpbDP_JobCodeOverview.CanSetup = AppState.Program.TechSupport
    ' OnTabSelected later replaces this label with the GrossPayCycleSummary label followed by an
    ' ellipsis when the pay date tab is clicked.
    Me.rpbPD_Summary.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.PayDateCycleSummary)
    Me.rpbPD_GeneralLedger_Dept.Visible = AppState.Program.Feature(cEnum.ProgramFeature.Departments)
    If Not AppState.Program.Feature(cEnum.ProgramFeature.Departments) Then
      Me.ReportTabs.Controls.Remove(Me.tabDepartment)
    End If
    If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
      Me.rpbPD_PayDates.LinksEnabled = False
      Me.rpbPD_Totals.LinksEnabled = False
      Me.rpbPD_Deposit.LinksEnabled = False
      Me.rpbPD_GeneralLedger.LinksEnabled = False
      Me.rpbPD_GeneralLedger_Dept.LinksEnabled = False
    End If
    If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewGrossPay) Then
      Me.rpbPD_Summary.LinksEnabled = False
      Me.rpbPD_Records.LinksEnabled = False
      Me.rpbPD_CheckRegister.LinksEnabled = False
    End If
    If Not AppState.Permissions.Checked(cEnum.UserPermission.Rp1099Check) Then
      Me.rpbPD_Details.LinksEnabled = False
    End If
    Me.ReportTabs.SelectedIndex = 0
    Me.ReportTabs.Visible = True
    ' Reads the stored default stack Id when the form loads. With no stored setting, the default
    ' -1 matches no stack, so ReloadStacks selects the first one.
    clsPMain.IdSelected = CInt(AppState.Session.Co.GetSetting("Program", "Report Stack Default", "-1"))
  End Sub

  ''' <summary>
  ''' Runs on Click of the tab control, not on selection change, and acts on whichever tab is now
  ''' selected. Labels are resolved again on every click, so names changed through setup dialogs
  ''' show up when a tab is revisited. The permission branches only ever set LinksEnabled to False
  ''' and never turn a link back on.
  ''' </summary>
  Private Sub OnTabSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportTabs.Click
    Dim TabName As String = DirectCast(sender, System.Windows.Forms.TabControl).SelectedTab.Name
    If TabName = "tabPayDate" Then                                                  '--- Gross Pay
      Me.rpbPD_Summary.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.GrossPayCycleSummary) & "..."

    ElseIf TabName = "tabTax" Then                                                  '--- Tax
      If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
        Me.rpbTX_Status.LinksEnabled = False
        Me.rpbTX_LiabilityByDeposit.LinksEnabled = False
        Me.rpbTX_LiabilityByTax.LinksEnabled = False
        Me.rpbTX_Form945.LinksEnabled = False
        Me.rpbTX_Form1096.LinksEnabled = False
      End If
      If Not AppState.Permissions.Checked(cEnum.UserPermission.Rp1099Check) Then
        Me.rpbTX_Form1099MISC.LinksEnabled = False
        Me.rpbTX_Form1099DIV.LinksEnabled = False
        Me.rpbTX_Form1099INT.LinksEnabled = False
        Me.rpbTX_Form1099R.LinksEnabled = False
      End If

    ElseIf TabName = "tabSummary" Then                                              '--- Summary
      ' Summary, combined and department labels get a trailing ellipsis, while the management
      ' labels below do not.
      Me.rpbSM_Overview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Summary0) & "..."
      Me.rpbSM_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_10) & "..."
      Me.rpbSM_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_11) & "..."
      Me.rpbSM_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_12) & "..."
      Me.rpbSM_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_13) & "..."
      Me.rpbSM_ByRecipient0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.ByRecipient0) & "..."
      Me.rpbSM_ByRecipient1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.ByRecipient1) & "..."
      If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
        Me.rpbSM_Overview.LinksEnabled = False
        Me.rpbSM_User0.LinksEnabled = False
        Me.rpbSM_User1.LinksEnabled = False
        Me.rpbSM_User2.LinksEnabled = False
        Me.rpbSM_User3.LinksEnabled = False
      End If
      If Not AppState.Permissions.Checked(cEnum.UserPermission.Rp1099Check) Then
        Me.rpbSM_ByRecipient0.LinksEnabled = False
        Me.rpbSM_ByRecipient1.LinksEnabled = False
      End If

    ElseIf TabName = "tabCombined" Then                                             '--- Combined
      Me.rpbCM_Overview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Combined0) & "..."
      Me.rpbCM_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_20) & "..."
      Me.rpbCM_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_21) & "..."
      Me.rpbCM_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_22) & "..."
      Me.rpbCM_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_23) & "..."
      If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
        Me.rpbCM_Overview.LinksEnabled = False
        Me.rpbCM_User0.LinksEnabled = False
        Me.rpbCM_User1.LinksEnabled = False
        Me.rpbCM_User2.LinksEnabled = False
        Me.rpbCM_User3.LinksEnabled = False
      End If

    ElseIf TabName = "tabManagement" Then                                           '--- Management
      Me.rpbMN_AddressList.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.AddressList)
      Me.rpbMN_BirthdayList.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.BirthdayList)
      Me.rpbMN_Terminated.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Terminated)
      Me.rpbMN_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_30)
      Me.rpbMN_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_31)
      Me.rpbMN_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_32)
      Me.rpbMN_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_33)
      If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
        Me.rpbMN_AddressList.LinksEnabled = False
        Me.rpbMN_BirthdayList.LinksEnabled = False
        Me.rpbMN_Terminated.LinksEnabled = False
        Me.rpbMN_User0.LinksEnabled = False
        Me.rpbMN_User1.LinksEnabled = False
        Me.rpbMN_User2.LinksEnabled = False
        Me.rpbMN_User3.LinksEnabled = False
      End If

    ElseIf TabName = "tabDepartment" Then                                           '--- Department
      Me.rpbDP_DepartmentOverview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DepOverview) & "..."
      Me.rpbDP_JobCodeOverview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.JobCodeOverview) & "..."
      Me.rpbDP_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_60) & "..."
      Me.rpbDP_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_61) & "..."
      Me.rpbDP_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_62) & "..."
      Me.rpbDP_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_63) & "..."
      Me.rpbDP_User4.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_64) & "..."
      Me.rpbDP_User5.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.User_65) & "..."
      Me.rpbDP_Supplemental0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Supplemental0) & "..."
      Me.rpbDP_Supplemental1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Supplemental1) & "..."
      If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
        Me.rpbDP_DepartmentOverview.LinksEnabled = False
        Me.rpbDP_JobCodeOverview.LinksEnabled = False
        Me.rpbDP_User0.LinksEnabled = False
        Me.rpbDP_User1.LinksEnabled = False
        Me.rpbDP_User2.LinksEnabled = False
        Me.rpbDP_User3.LinksEnabled = False
        Me.rpbDP_User4.LinksEnabled = False
        Me.rpbDP_User5.LinksEnabled = False
        Me.rpbDP_Supplemental0.LinksEnabled = False
        Me.rpbDP_Supplemental1.LinksEnabled = False
      End If

    ElseIf TabName = "tabOther" Then                                                '--- Other
      If Not AppState.Permissions.Checked(cEnum.UserPermission.ViewPayroll) Then
        Me.rpbOT_CoNotes.LinksEnabled = False
        Me.rpbCoAddress.LinksEnabled = False
        Me.rpbOT_Abbreviations.LinksEnabled = False
      End If
      If Not AppState.Permissions.Checked(cEnum.UserPermission.Rp1099Check) Then
        Me.rpbOT_RcSetup.LinksEnabled = False
        Me.rpbOT_RcNotes.LinksEnabled = False
      End If

    ElseIf TabName = "tabStack" Then                                                '--- Stack
      ' The stack tab rebuilds its list from the database on every click.
      Call Me.ReloadStacks()

    ElseIf TabName = "tabRemote" Then
      ' The remote list is loaded only when the session reports a valid user.
      AppSession.Init()
      If AppSession.CurrentUserIsValid Then
        Call Me.ReloadRemoteStacks()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Fetches the remote report list for this company's GUID and shows each row's Id, Period and
  ''' Title as one ListView row. An empty DataSet is treated as a dead session and handled inside
  ''' the loop below.
  ''' </summary>
  Private Sub ReloadRemoteStacks()
    ' Every exception, from the service or from the row loop, ends here and is shown to the user.
    ' Rows already added stay in the list.
    Try
      Dim ds As DataSet = Nothing
      ' Loops until the service returns at least one table. Each pass reads the service and the
      ' GUID again from AppSession and the company settings, so a retry uses whatever service
      ' AppSession holds by then.
      While ds Is Nothing OrElse ds.Tables.Count = 0
        Dim Service As PSR.Service = AppSession.Service
        ' A missing or malformed setting makes the Guid constructor throw. The Catch below then
        ' shows the error and leaves the list as it was.
        Dim RemoteGuid As New Guid(AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))
        ds = Service.RpList_GetByCoGUID(RemoteGuid)
        If ds.Tables.Count = 0 Then
          ' The user is marked invalid before CurrentUserIsValid is asked. If that check reports
          ' False, the method returns with the list unchanged; otherwise the loop asks the service
          ' again.
          AppSession.CurrentUserValid = False
          If Not AppSession.CurrentUserIsValid Then
            Exit Sub
          End If
        End If
      End While

      Dim lvi As ListViewItem
      ' The list is cleared only after a table has arrived, so an abandoned fetch keeps the rows
      ' from the previous load.
      Me.lsvRemote.Items.Clear()
      For Each row As DataRow In ds.Tables(0).Rows
        lvi = New ListViewItem()
        ' Subitem 0 holds the report Id as text, and DeleteRemoteStacks reads it back with CInt.
        lvi.SubItems(0).Text = CStr(row("Id"))
        lvi.SubItems.Add(CStr(row("Period")))
        lvi.SubItems.Add(CStr(row("Title")))
        Me.lsvRemote.Items.Add(lvi)
      Next row

      ' The first row is selected so a delete has a target. Delete and select-all are enabled only
      ' when rows exist.
      If Me.lsvRemote.Items.Count > 0 Then
        Me.lsvRemote.Items(0).Selected = True
        Me.btnRemote_Delete.Enabled = True
        Me.lnkRemote_SelectAll.Enabled = True
      Else
        Me.btnRemote_Delete.Enabled = False
        Me.lnkRemote_SelectAll.Enabled = False
      End If

    Catch ex As Exception
      ' Enablement is worked out again from the rows present, so the buttons match a list that may
      ' be partly filled or left over from an earlier load.
      Me.btnRemote_Delete.Enabled = (Me.lsvRemote.Items.Count > 0)
      Me.lnkRemote_SelectAll.Enabled = (Me.lsvRemote.Items.Count > 0)
      MessageBox.Show(ex.Message, "Remote Reports", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes every selected remote report under the current user's formatted full name, then
  ''' reloads the list. Each delete is retried while the service answers SessionDead and the session
  ''' check still passes. Any other result moves on to the next selected item.
  ''' </summary>
  Private Sub DeleteRemoteStacks(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemote_Delete.Click
    Dim FullName As String = cGen.FormatName(cEnum.FormatName.FLMFC, AppSession.CurrentUser.FirstName, "", AppSession.CurrentUser.LastName, "", "")
    For Each lvi As ListViewItem In Me.lsvRemote.SelectedItems
      Dim RpId As Integer = CInt(lvi.SubItems(0).Text)
      Do
        If AppSession.Service.Rp_Delete(RpId, FullName) = PSR.Result.SessionDead Then
          AppSession.CurrentUserValid = False
          ' Exit For leaves the outer loop over the selected items, not just the retry loop, so
          ' the remaining selections are skipped. The reload below still runs.
          If Not AppSession.CurrentUserIsValid Then Exit For
        Else
          Exit Do
        End If
      Loop
    Next lvi
    ' The reload runs even when some deletes were skipped, so the list shows what the server still
    ' holds.
    Call Me.ReloadRemoteStacks()
  End Sub

End Class
End Namespace
