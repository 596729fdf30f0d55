' Handles the report selection form: each report button's Layout, Run or Setup click opens a
' layout editor, runs a report or shows a setup dialog, and the Layout and Run handlers first push
' this form onto the session form stack. The Load handler applies feature flags and permissions
' once, removing whole tabs. The tab click handler sets labels and permission-based link states
' for the tab just selected. The Stack tab lists saved report stacks from the aRpStack table,
' using the _isLoaded flag to mute selection events while the combo is rebuilt, and previews,
' prints, adds, edits or deletes them. The Remote tab lists and deletes reports through
' AppSession.Service, revalidating the session and retrying when the service reports it dead.
#Region " Imports "

Imports System.Data.OleDb
Imports RenbeTix.Data
Imports RenbeTix.Support
Imports RenbeTix.DAL
Imports RenbeTix.Common
Imports Reports

#End Region

Namespace RenbeTix
Partial Public Class ReportSelectForm : Inherits System.Windows.Forms.Form

#Region " Event:rpbDN_LiabilityByDed_RunClick "

	''' <summary>
	''' Pushes this form onto the session form stack before the report object is built and run; the
	''' other Layout and Run handlers below keep the same order.
	''' </summary>
	Private Sub RunDnLiabilityByDed() Handles rpbDN_LiabilityByDed.ClickRun

		AppState.Session.FormStack.Push(Me)
		Dim rpDN_LiabilityByDed As New LiabilityReport(cEnum.RpIdentifier.DN_LiabilityByDed)

		rpDN_LiabilityByDed.RunReport()

	End Sub

#End Region

#Region " Event:rpbDN_Retirement_LayoutClick "

	Private Sub EditDnRetirementLayout() Handles rpbDN_Retirement.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpDN_Retirement As New RetirementReport()
		rpDN_Retirement.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbDN_Retirement_SetupClick "

	''' <summary>
	''' Pushes this form, shows the retirement setup dialog and, only when it returns OK, rebuilds
	''' the main menu's retirement item text from ReportPrinterBase.ResolveTitle so the menu matches
	''' the new setup; Cancel leaves the menu text unchanged.
	''' </summary>
	Private Sub ShowRetirementSetup() Handles rpbDN_Retirement.ClickSetup

		Dim frmRxTX_Retirement_Setup As New frmRxTX_Retirement_Setup()

		AppState.Session.FormStack.Push(Me)

		If frmRxTX_Retirement_Setup.ShowDialog() = DialogResult.OK Then
			AppState.MainForm.mnuRpDN_Retirement.Text = ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.DN_Retirement, 0, "")
		End If

	End Sub

#End Region

#Region " Event:rpbDN_Retirement_RunClick "

	Private Sub RunDnRetirement() Handles rpbDN_Retirement.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpDN_Retirement As New RetirementReport()
		rpDN_Retirement.RunReport()

	End Sub

#End Region

#Region " Event:rpbCoList_LayoutClick "

	Private Sub EditCoListLayout() Handles rpbCoList.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpCoList As New CompanyListReport
		rpCoList.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbCoList_RunClick "

	Private Sub RunCoList() Handles rpbCoList.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpCoList As New CompanyListReport
		rpCoList.RunReport()

	End Sub

#End Region

#Region " Event:rpbCoList_SetupClick "

	''' <summary>
	''' Unlike the retirement setup, this dialog is shown without pushing this form and its result
	''' is ignored, so nothing on this form or the main menu is refreshed afterwards.
	''' </summary>
	Private Sub ShowCoListSetup() Handles rpbCoList.ClickSetup

		Dim frmRxOT_CoList_Setup As New frmRxOT_CoList_Setup()

		frmRxOT_CoList_Setup.ShowDialog()

	End Sub

#End Region

#Region " Event:rpbCoNotes_LayoutClick "

	Private Sub EditCoNotesLayout() Handles rpbCoNotes.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpSiteNote As New NotesReport(cEnum.RpIdentifier.CoNote)
		rpSiteNote.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbCoNotes_RunClick "

	Private Sub RunCoNotes() Handles rpbCoNotes.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpSiteNote As New NotesReport(cEnum.RpIdentifier.CoNote)
		' The notes Run handlers call Refresh on the NotesReport instead of RunReport; the same
		' class serves company notes and employee notes, chosen by the RpIdentifier passed in.
		rpSiteNote.Refresh()

	End Sub

#End Region

#Region " Event:rpbCoAddress_LayoutClick "

	Private Sub EditCoAddressLayout() Handles rpbCoAddress.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpCoAddresses As New CompanyAddressReport()
		rpCoAddresses.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbCoAddress_RunClick "

	Private Sub RunCoAddress() Handles rpbCoAddress.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpCoAddresses As New CompanyAddressReport()
		rpCoAddresses.RunReport()

	End Sub

#End Region

#Region " Event:rpbCoAddress_SetupClick "

	Private Sub ShowCoAddressSetup() Handles rpbCoAddress.ClickSetup

		Dim frmRxOT_CoAddress_Setup As New frmRxOT_CoAddress_Setup()

		frmRxOT_CoAddress_Setup.ShowDialog()

	End Sub

#End Region

#Region " Event:rpbEmSetup_LayoutClick "

	Private Sub EditEmSetupLayout() Handles rpbEmSetup.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpEmSetup As New EmployeeSetupReport()
		rpEmSetup.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbEmSetup_RunClick "

	Private Sub RunEmSetup() Handles rpbEmSetup.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpEmSetup As New EmployeeSetupReport()
		' Each report class is started through its own method name (RunReport, ProcessEntry,
		' GenerateReport, Run, Generate), so swapping report types means changing the call as
		' well.
		rpEmSetup.ProcessEntry()

	End Sub

#End Region

#Region " Event:rpbEmNotes_LayoutClick "

	Private Sub EditEmNotesLayout() Handles rpbEmNotes.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpSiteNote As New NotesReport(cEnum.RpIdentifier.EmployeeNote)
		rpSiteNote.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbEmNotes_RunClick "

	Private Sub RunEmNotes() Handles rpbEmNotes.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpSiteNote As New NotesReport(cEnum.RpIdentifier.EmployeeNote)
		rpSiteNote.Refresh()

	End Sub

#End Region

#Region " Event:rpbAbbreviations_LayoutClick "

	Private Sub EditAbbreviationsLayout() Handles rpbAbbreviations.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpAbbreviation As New AbbreviationReport()
		rpAbbreviation.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbAbbreviations_RunClick "

	Private Sub RunAbbreviations() Handles rpbAbbreviations.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpAbbreviation As New AbbreviationReport()
		rpAbbreviation.GenerateReport()

	End Sub

#End Region

#Region " Event:rpbRmBilling_LayoutClick "

    ''' <summary>
    ''' Remote billing reports need a live remote session: AppSession is initialised and checked
    ''' first, and the form is pushed and the report created only when the user is valid; otherwise
    ''' the click does nothing.
    ''' </summary>
    Private Sub EditRmBillingLayout() Handles rpbRmBilling.ClickLayout

        AppSession.Init()

        If AppSession.CurrentUserIsValid() = True Then

            Dim RemoteRpBilling As New RemoteBillingReport()

            AppState.Session.FormStack.Push(Me)

            RemoteRpBilling.ShowLayoutEditor(False)

        End If

	End Sub

#End Region

#Region " Event:rpbRmBilling_RunClick "

    Private Sub RunRmBilling() Handles rpbRmBilling.ClickRun

        AppSession.Init()

        If AppSession.CurrentUserIsValid() = True Then

            Dim RemoteRpBilling As New RemoteBillingReport()

            AppState.Session.FormStack.Push(Me)

            RemoteRpBilling.RunReport()

        End If

	End Sub

#End Region

#Region " Event:rpbCoSetup_LayoutClick "

	Private Sub EditCoSetupLayout() Handles rpbCoSetup.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpCoSetup As New CompanySetupReport()
		rpCoSetup.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbCoSetup_RunClick "

	Private Sub RunCoSetup() Handles rpbCoSetup.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpCoSetup As New CompanySetupReport()
		rpCoSetup.Run()

	End Sub

#End Region

#Region " Event:rpbInvoicing_LayoutClick "

	Private Sub EditInvoicingLayout() Handles rpbInvoicing.ClickLayout

		AppState.Session.FormStack.Push(Me)

		Dim rpInvoicing As New InvoicingReport()
		rpInvoicing.ShowLayoutEditor(False)

	End Sub

#End Region

#Region " Event:rpbInvoicing_RunClick "

	Private Sub RunInvoicing() Handles rpbInvoicing.ClickRun

		AppState.Session.FormStack.Push(Me)

		Dim rpInvoicing As New InvoicingReport()
		rpInvoicing.Generate()

	End Sub

#End Region


#Region " Event:btnStackPrint_Click "

	''' <summary>
	''' Previews the stack selected in cboStack by passing False to Print. The form is pushed before
	''' the print and popped right after Print returns, so it is on the stack only for the print
	''' itself. cboStack must have a selection, which LoadStacks guarantees by disabling this button
	''' when the list is empty.
	''' </summary>
	Private Sub PreviewSelectedStack(sender As Object, e As EventArgs) Handles btnStackPrint.Click

		AppState.Session.FormStack.Push(Me)

		Dim s As New clsRpStack(DirectCast(cboStack.SelectedItem, cListItem).Id)
		Dim printJob As New StackPrintJob(s)

		printJob.Print(False)
		AppState.Session.FormStack.Pop()

	End Sub

#End Region

#Region " Event:btnStackPost_Click "

	''' <summary>
	''' Same as the preview handler but passes True to Print, and runs only after the remote session
	''' is initialised and the current user is confirmed valid; an invalid user leaves the form
	''' stack untouched.
	''' </summary>
	Private Sub PrintSelectedStack(sender As Object, e As EventArgs) Handles btnStackPost.Click

		AppSession.Init()
		If AppSession.CurrentUserIsValid() = True Then

			AppState.Session.FormStack.Push(Me)

			Dim s As New clsRpStack(DirectCast(cboStack.SelectedItem, cListItem).Id)
			Dim printJob As New StackPrintJob(s)

			printJob.Print(True)
			AppState.Session.FormStack.Pop()
		End If

	End Sub

#End Region

#Region " Event:btnStackAdd_Click "

	''' <summary>
	''' Opens the stack editor on a new, empty clsRpStack. On OK the combo is reloaded and
	''' clsPMain.StackMenuBuilder rebuilds the stack menu so both show the new stack; Cancel changes
	''' neither. This handler pushes onto AppState.FormStack rather than AppState.Session.FormStack.
	''' </summary>
	Private Sub AddStack(sender As Object, e As EventArgs) Handles btnStackAdd.Click

		Dim s As New clsRpStack()
		Dim frmRpStackMod As New frmRpStackMod(s)

		AppState.FormStack.Push(Me)

		If frmRpStackMod.ShowDialog = DialogResult.OK Then

			LoadStacks()
			clsPMain.StackMenuBuilder()

		End If

	End Sub

#End Region

#Region " LoadStacks "

	''' <summary>
	''' Rebuilds cboStack from aRpStack ordered by Name, then picks the entry whose Id equals
	''' clsPMain.IdSelected or falls back to the first. Example: Ids 4, 7, 9 with IdSelected 7
	''' selects index 1; with IdSelected -1, the Load default, index 0 is selected. The stack
	''' buttons are enabled only when at least one stack exists.
	''' </summary>
	Private Sub LoadStacks()

		Dim i As Integer

		' _isLoaded is True while the combo is being refilled so ShowStackItems ignores the
		' SelectedIndexChanged raised by Items.Clear; without it the handler would cast a Nothing
		' SelectedItem and fail on .Id.
		_isLoaded = True
		Dim cmd As New OleDbCommand()
		cmd.Connection = AppState.Company.Connection
		cmd.CommandText = "SELECT Id, Name FROM aRpStack ORDER BY Name"
		' The reader runs on the shared company connection, which must already be open; it is
		' closed before any selection is made.
		Dim reader As OleDbDataReader = cmd.ExecuteReader()

		cboStack.Items.Clear()
		lstStack.Items.Clear()
		cboStack.DisplayMember = "Display"

		While reader.Read()
			cboStack.Items.Add(New cListItem(CStr(reader("Name")), CInt(reader("Id"))))
		End While
		reader.Close()
		' Cleared before SelectedIndex is set, so the change below fires ShowStackItems normally
		' and fills lstStack for the chosen stack.
		_isLoaded = False

		If cboStack.Items.Count > 0 Then
			For i = 0 To cboStack.Items.Count - 1
				If DirectCast(cboStack.Items(i), cListItem).Id = clsPMain.IdSelected Then
					cboStack.SelectedIndex = i
					Exit For
				End If
			Next
			' No Id matched IdSelected, so the first stack by name becomes the selection; after
			' Clear the index is -1, so this assignment always raises the change event.
			If cboStack.SelectedIndex = -1 Then
				cboStack.SelectedIndex = 0
			End If
			btnStackPrint.Enabled = True
			btnStackPost.Enabled = True
			btnStackModify.Enabled = True
			btnStackDelete.Enabled = True
		Else
			btnStackPrint.Enabled = False
			btnStackPost.Enabled = False
			btnStackModify.Enabled = False
			btnStackDelete.Enabled = False
		End If

	End Sub

#End Region

#Region " Event:btnStackModify_Click "

	''' <summary>
	''' Loads the selected stack by Id into the editor; on OK the combo is reloaded, which reselects
	''' by clsPMain.IdSelected rather than by the edited stack, and the stack menu is rebuilt.
	''' </summary>
	Private Sub ModifySelectedStack(sender As Object, e As EventArgs) Handles btnStackModify.Click

		Dim myID As Integer
		Dim s As clsRpStack
		Dim frmRpStackMod As frmRpStackMod

		AppState.FormStack.Push(Me)

		myID = DirectCast(cboStack.SelectedItem, cListItem).Id
		s = New clsRpStack(myID)
		frmRpStackMod = New frmRpStackMod(s)

		If frmRpStackMod.ShowDialog = DialogResult.OK Then

			LoadStacks()
			clsPMain.StackMenuBuilder()

		End If

	End Sub

#End Region

#Region " Event:cboStack_SelectedIndexChanged "

	''' <summary>
	''' Fills lstStack with the items of the selected stack whose Status is Active; other statuses
	''' are skipped. Each item is shown by its Title property. The body is skipped while LoadStacks
	''' is still refilling the combo.
	''' </summary>
	Private Sub ShowStackItems(sender As Object, e As EventArgs) Handles cboStack.SelectedIndexChanged

		Dim myStack As clsRpStack
		Dim myStackItem As clsRpStackItem

		If _isLoaded = False Then

			myStack = New clsRpStack(DirectCast(cboStack.SelectedItem, cListItem).Id)
			lstStack.DisplayMember = "Title"

			lstStack.Items.Clear()
			For Each myStackItem In myStack.ItemAL
				If myStackItem.Status = cEnum.Status.Active Then lstStack.Items.Add(myStackItem)
			Next
		End If

	End Sub

#End Region

#Region " Event:btnStackDelete_Click "

	''' <summary>
	''' Loads the selected stack to show its name in the confirmation prompt; only a Yes answer
	''' deletes it, reloads the combo and rebuilds the stack menu.
	''' </summary>
	Private Sub DeleteSelectedStack(sender As Object, e As EventArgs) Handles btnStackDelete.Click

		Dim s As New clsRpStack(DirectCast(cboStack.SelectedItem, cListItem).Id)

		If MessageBox.Show("Are you sure you want to delete the stack named '" & s.Name & "'?", "Delete Stack", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

			s.Delete()
			LoadStacks()
			clsPMain.StackMenuBuilder()

		End If

	End Sub

#End Region

#Region " Event:btnClose_Click "

	Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

		Close()

	End Sub

#End Region

#Region " Event:frmRpSel_Load "

	''' <summary>
	''' Runs once on load. The tab control is hidden while tabs are removed and buttons are
	''' reconfigured, then shown again on the first remaining tab. Removed tabs never reach their
	''' branch in ApplyTabPermissions, so their buttons need no settings here.
	''' </summary>
	Private Sub ApplyFormPermissions(sender As Object, e As EventArgs) Handles MyBase.Load

		tbs.Visible = False

		' rpbSM_Overview
		rpbSM_Overview.CanSetup = AppState.Program.TechSupport
		rpbSM_Income.CanSetup = AppState.Program.TechSupport
		rpbSM_TaxDed.CanSetup = AppState.Program.TechSupport

		rpbCM_Overview.CanSetup = AppState.Program.TechSupport
		rpbCM_Income.CanSetup = AppState.Program.TechSupport
		rpbCM_TaxDed.CanSetup = AppState.Program.TechSupport

		' Release 855
		rpbMN_AddressList.CanSetup = AppState.Program.TechSupport
		rpbMN_BirthdayList.CanSetup = AppState.Program.TechSupport
		rpbMN_LastRaise.CanSetup = AppState.Program.TechSupport

		' Release 939
		rpbDP_DepartmentOverview.CanSetup = AppState.Program.TechSupport
		rpbDP_JobCodeOverview.CanSetup = AppState.Program.TechSupport

		' rpbPD_Summary
		rpbPD_Summary.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.PD_Summary)

		' rpbPD_GeneralLedger_Dept, 
		' program feature = 3, rp access = 64 Payroll Main
		rpbPD_GeneralLedger_Dept.Visible = AppState.Program.Feature(cEnum.ProgramFeature.PrintByProjectDepartmentJob_Totals)

		' setup tab vis
		' if no time, takeout time tab
		If AppState.Program.Feature(cEnum.ProgramFeature.UsesTime) = False Then tbs.Controls.Remove(tabTime)
		' if no combined, takeout combined tab
		If AppState.Program.Feature(cEnum.ProgramFeature.CombinedMgt) = False Then tbs.Controls.Remove(tabCombined)
		' if no department, takeout tab
		If AppState.Program.Feature(cEnum.ProgramFeature.PrintByProjectDepartmentJob_Totals) = False Then tbs.Controls.Remove(tabDepartment)

		' rpbInvoicing is a group of reports. Only used by tech support at this time. If feature is also enabled, group is visible.
		If AppState.Program.Feature(cEnum.ProgramFeature.Invoicing) = True Then
			If AppState.Program.TechSupport = True Then
				rpbInvoicing.Visible = True
			Else
				rpbInvoicing.Visible = False
			End If
		Else
			rpbInvoicing.Visible = False
		End If

		If AppState.Program.Feature(cEnum.ProgramFeature.UseStack) = False Then tbs.Controls.Remove(tabStack)

		' PermissionLevel.Checked
		If AppState.Permissions.Checked(cEnum.UserPermission.PayrollJournals) = False Then
			rpbPD_PayDates.LinksEnabled = False
			rpbPD_Totals.LinksEnabled = False
			rpbPD_Deposit.LinksEnabled = False
			rpbPD_GeneralLedger.LinksEnabled = False
			rpbPD_GeneralLedger_Dept.LinksEnabled = False
		End If
		If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
			rpbPD_Summary.LinksEnabled = False
			rpbPD_Records.LinksEnabled = False
			rpbPD_CheckRegister.LinksEnabled = False
		End If
		If AppState.Permissions.Checked(cEnum.UserPermission.DollarFiguresOnPayroll) = False Then
			rpbPD_Details.LinksEnabled = False
		End If
		' company menu
		rpbPD_Overview.Visible = AppState.Program.TechSupport
		rpbCoSetup.Visible = AppState.Program.TechSupport

		' Index 0 is whichever tab is first after the removals above.
		tbs.SelectedIndex = 0
		tbs.Visible = True

		' Reads the default stack Id from company settings, -1 when absent, so LoadStacks can
		' preselect it; this must run before the Stack tab is first opened.
		clsPMain.IdSelected = CInt(AppState.Session.Co.GetSetting("Program", "Report Stack Default", "-1"))

	End Sub

#End Region

#Region " Event:tbs_Click "

	''' <summary>
	''' Runs on every click of the tab control and configures only the selected tab, by its Name, so
	''' labels are resolved and permissions applied lazily. The names in the Case list must match
	''' the tab page names; an unmatched name does nothing.
	''' </summary>
	Private Sub ApplyTabPermissions(sender As Object, e As EventArgs) Handles tbs.Click

		Select Case DirectCast(sender, TabControl).SelectedTab.Name

			Case "tabTax"

				' Company Type falls back to Corporation when the property is missing, which lands
				' in Case Else and the quarterly-return labels.
				Select Case CInt(AppState.Company.GetProperty("Federal", "Company Type", CStr(cEnum.CompanyType.Corporation)))
					Case cEnum.CompanyType.Agriculture
						rpbTX_FUTA.Visible = True
						rpbTX_Form941.CaptionText = "Employer's Annual Tax Return for Agricultural Employers."
						rpbTX_Form941.ButtonText = "Form 943"
					Case cEnum.CompanyType.Household
						rpbTX_FUTA.Visible = False
						' For household companies the FUTA button is hidden and the return button
						' moves into its position to fill the gap; the other cases do not move it.
						rpbTX_Form941.Location = rpbTX_FUTA.Location
						rpbTX_Form941.CaptionText = "Household Employment Taxes"
						rpbTX_Form941.ButtonText = "Schedule H"
					Case cEnum.CompanyType.Notforprofit
						rpbTX_FUTA.Visible = True
						rpbTX_Form941.CaptionText = "Employer's Annual Federal Tax Return."
						rpbTX_Form941.ButtonText = "Form 944"
					Case Else
						rpbTX_FUTA.Visible = True
						rpbTX_Form941.CaptionText = "Employer's Quarterly Tax Return."
						rpbTX_Form941.ButtonText = "Form 941..."
				End Select
				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollJournals) = False Then
					rpbTX_Status.LinksEnabled = False
					rpbTX_LiabilityByDeposit.LinksEnabled = False
					rpbTX_LiabilityByTax.LinksEnabled = False
					rpbTX_Form941.LinksEnabled = False
					rpbTX_FormW3.LinksEnabled = False
				End If

				If AppState.Permissions.Checked(cEnum.UserPermission.DollarFiguresOnPayroll) = False Then
					rpbTX_FormW2.LinksEnabled = False
				End If

				' tabDeduction
			Case "tabDeduction"

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollJournals) = False Then
					rpbDN_Status.LinksEnabled = False
					rpbDN_LiabilityByDeposit.LinksEnabled = False
					rpbDN_LiabilityByDed.LinksEnabled = False
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then rpbDN_Retirement.LinksEnabled = False

				' tabSummary
			Case "tabSummary"

				' Summary, combined and department labels come from ReportPrinterBase.ResolveLabel
				' with "..." appended; most management labels are used as resolved.
				rpbSM_Overview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_Overview) & "..."
				rpbSM_Income.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_Income) & "..."
				rpbSM_TaxDed.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_TaxDed) & "..."
				rpbSM_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_User0) & "..."
				rpbSM_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_User1) & "..."
				rpbSM_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_User2) & "..."
				rpbSM_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_User3) & "..."
				rpbSM_User4.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_User4) & "..."
				rpbSM_User5.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_User5) & "..."
				rpbSM_ByEmployee0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_ByEmployeeOT) & "..."
				rpbSM_ByEmployee1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.SM_ByEmployeeVI) & "..."

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
					rpbSM_Overview.LinksEnabled = False
					rpbSM_Income.LinksEnabled = False
					rpbSM_TaxDed.LinksEnabled = False
					rpbSM_User0.LinksEnabled = False
					rpbSM_User1.LinksEnabled = False
					rpbSM_User2.LinksEnabled = False
					rpbSM_User3.LinksEnabled = False
					rpbSM_User4.LinksEnabled = False
					rpbSM_User5.LinksEnabled = False
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.DollarFiguresOnPayroll) = False Then
					rpbSM_ByEmployee0.LinksEnabled = False
					rpbSM_ByEmployee1.LinksEnabled = False
				End If

				' tabCombined
			Case "tabCombined"

				rpbCM_Overview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_Overview) & "..."
				rpbCM_Income.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_Income) & "..."
				rpbCM_TaxDed.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_TaxDed) & "..."
				rpbCM_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_User0) & "..."
				rpbCM_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_User1) & "..."
				rpbCM_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_User2) & "..."
				rpbCM_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_User3) & "..."
				rpbCM_User4.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_User4) & "..."
				rpbCM_User5.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.CM_User5) & "..."

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
					rpbCM_Overview.LinksEnabled = False
					rpbCM_Income.LinksEnabled = False
					rpbCM_TaxDed.LinksEnabled = False
					rpbCM_User0.LinksEnabled = False
					rpbCM_User1.LinksEnabled = False
					rpbCM_User2.LinksEnabled = False
					rpbCM_User3.LinksEnabled = False
					rpbCM_User4.LinksEnabled = False
					rpbCM_User5.LinksEnabled = False
				End If

				' tabManagement
			Case "tabManagement"

				rpbMN_AddressList.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_AddressList)
				rpbMN_BirthdayList.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_BirthdayList)
				rpbMN_LastRaise.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_LastRaise)
				' Education visibility reads the feature from AppState.Session.Pg, while other
				' feature checks in this form use AppState.Program.
				rpbMN_Education.Visible = AppState.Session.Pg.Feature(cEnum.ProgramFeature.EmployeeEducation)
				rpbMN_NewHire.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_NewHire) & "..."
				rpbMN_Terminated.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_Terminated)
				rpbMN_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_User0)
				rpbMN_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_User1)
				rpbMN_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_User2)
				rpbMN_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_User3)
				rpbMN_User4.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_User4)
				rpbMN_User5.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.MN_User5)

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
					rpbMN_AddressList.LinksEnabled = False
					rpbMN_BirthdayList.LinksEnabled = False
					rpbMN_LastRaise.LinksEnabled = False
					rpbMN_Education.LinksEnabled = False
					rpbMN_NewHire.LinksEnabled = False
					rpbMN_Terminated.LinksEnabled = False
					rpbMN_User0.LinksEnabled = False
					rpbMN_User1.LinksEnabled = False
					rpbMN_User2.LinksEnabled = False
					rpbMN_User3.LinksEnabled = False
					rpbMN_User4.LinksEnabled = False
					rpbMN_User5.LinksEnabled = False
				End If

				' tabLeave
			Case "tabLeave"

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollJournals) = False Then
					rpbLV_Summaries.LinksEnabled = False
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
					rpbLV_Balances.LinksEnabled = False
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.DollarFiguresOnPayroll) = False Then
					rpbLV_Details.LinksEnabled = False
				End If
				' tabTime
			Case "tabTime"

				' program feature = 11
				' if no certified payroll, do not show
				rpbTM_CertifiedPayroll.Visible = AppState.Program.Feature(cEnum.ProgramFeature.CertifiedPayroll) ' part 708

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollJournals) = False Then
					rpbTM_Dates.LinksEnabled = False
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
					rpbTM_DailyDetail.LinksEnabled = False
					rpbTM_Summary.LinksEnabled = False
					rpbTM_CertifiedPayroll.LinksEnabled = False ' part 708
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.DollarFiguresOnPayroll) = False Then
					rpbTM_EmployeeDetail.LinksEnabled = False
				End If
				' tabDepartment
			Case "tabDepartment"

				rpbDP_DepartmentOverview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_DeptOverview) & "..."
				rpbDP_JobCodeOverview.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_JobCodeOverview) & "..."
				rpbDP_User0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_User0) & "..."
				rpbDP_User1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_User1) & "..."
				rpbDP_User2.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_User2) & "..."
				rpbDP_User3.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_User3) & "..."
				rpbDP_User4.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_User4) & "..."
				rpbDP_User5.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_User5) & "..."
				rpbDP_Supplemental0.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_SupplementalClassification1) & "..."
				rpbDP_Supplemental1.ButtonText = ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.DP_SupplementalClassification2) & "..."

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollReports) = False Then
					rpbDP_DepartmentOverview.LinksEnabled = False
					rpbDP_JobCodeOverview.LinksEnabled = False
					rpbDP_User0.LinksEnabled = False
					rpbDP_User1.LinksEnabled = False
					rpbDP_User2.LinksEnabled = False
					rpbDP_User3.LinksEnabled = False
					rpbDP_User4.LinksEnabled = False
					rpbDP_User5.LinksEnabled = False
					rpbDP_Supplemental0.LinksEnabled = False
					rpbDP_Supplemental1.LinksEnabled = False
				End If

				' tabOther
			Case "tabOther"

				' PermissionLevel.Checked
				If AppState.Permissions.Checked(cEnum.UserPermission.PayrollJournals) = False Then
					rpbCoNotes.LinksEnabled = False
					rpbCoAddress.LinksEnabled = False
					rpbAbbreviations.LinksEnabled = False
				End If
				If AppState.Permissions.Checked(cEnum.UserPermission.DollarFiguresOnPayroll) = False Then
					rpbEmSetup.LinksEnabled = False
					rpbEmNotes.LinksEnabled = False
				End If

				' tabStack
			Case "tabStack"

				' The stack list is reloaded from the database on every click while the Stack tab
				' is selected.
				LoadStacks()

				' tabRemote
			Case "tabRemote"

				' Remote reports are listed only after the session is initialised and the user is
				' valid; otherwise the list keeps its previous contents.
				AppSession.Init()
				If AppSession.CurrentUserIsValid() = True Then

					LoadRemoteReports()

				End If


		End Select

	End Sub

#End Region

#Region " Event:btnRemote_Delete_Click "

	''' <summary>
	''' Asks the service for the company's remote reports, keyed by the Remote GUID company setting,
	''' and fills lsvRemote with Id, Period and Title columns. Any exception, including a setting
	''' that is not a valid GUID, is shown in a message box and leaves the list as it was.
	''' </summary>
	Private Sub LoadRemoteReports()

		Dim lsv As ListViewItem
		Dim row As DataRow
		Dim snapshot As DataSet

		Try
			' if failed try again
			Do
				snapshot = AppSession.Service.RpList_GetByCoGUID(New Guid(AppState.Session.Co.GetSetting("Identification", "Remote GUID", "")))
				If snapshot.Tables.Count = 0 Then
					AppSession.CurrentUserValid = False
					If AppSession.CurrentUserIsValid() = False Then
						Exit Sub
					End If
				Else
					Exit Do
				End If
			Loop
			lsvRemote.Items.Clear()
			For Each row In snapshot.Tables(0).Rows
				lsv = New ListViewItem
				' The Id goes in the first column because DeleteRemoteReports parses it back from
				' SubItems(0) with CInt.
				lsv.SubItems(0).Text = CStr(row("Id"))
				lsv.SubItems.Add(CStr(row("Period")))
				lsv.SubItems.Add(CStr(row("Title")))
				lsvRemote.Items.Add(lsv)
			Next

			' The first report is preselected and Delete and Select All are enabled only when at
			' least one report was returned.
			If lsvRemote.Items.Count > 0 Then
				lsvRemote.Items(0).Selected = True
				btnRemote_Delete.Enabled = True
				lnkRemote_SelectAll.Enabled = True
			Else
				btnRemote_Delete.Enabled = False
				lnkRemote_SelectAll.Enabled = False
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Remote Reports", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''' <summary>
	''' Deletes every selected remote report by the Id in its first column, recording the current
	''' user's formatted name with each delete, then reloads the list from the service.
	''' </summary>
	Private Sub DeleteRemoteReports(sender As Object, e As EventArgs) Handles btnRemote_Delete.Click

		Dim iRpId As Integer
		Dim sUser As String
		Dim LsvI As ListViewItem

		sUser = cGen.FormatName(cEnum.FormatName.FirstMILast, AppSession.CurrentUser.FirstName, "", AppSession.CurrentUser.LastName, "", "")

		For Each LsvI In lsvRemote.SelectedItems
			iRpId = CInt(LsvI.SubItems(0).Text)

			Do
				' SessionDead marks the session invalid and revalidates; if the user is valid
				' again the same Id is retried, otherwise Exit For abandons the remaining deletes.
				' Any other result moves on to the next item without further checks.
				If AppSession.Service.Rp_Delete(iRpId, sUser) = PSR.Result.SessionDead Then
					AppSession.CurrentUserValid = False
					If AppSession.CurrentUserIsValid() = False Then Exit For
				Else
					Exit Do
				End If
			Loop

		Next

		' The list is reloaded even when the loop was abandoned, so it shows what the service
		' still holds.
		LoadRemoteReports()

	End Sub

#End Region


End Class

End Namespace
