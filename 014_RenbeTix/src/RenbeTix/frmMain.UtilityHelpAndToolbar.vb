' Routes clicks from the main form's report, utility, help, web and toolbar menus to the reports,
' dialogs and selection forms they open. Nearly every handler first calls clsCMain.ClearAllForms
' and abandons the action when it returns False, so a new screen opens only after that call
' succeeds. Permission checks on the current user run before that call, so a refused user never
' disturbs the forms already open. Many handlers serve a payroll toolbar button, a 1099 toolbar
' button and a menu item at once, so a change to one of them changes every entry it handles.
' Restore, export and the tech-support toggle read or change state held in AppState.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The payroll report handlers that follow differ only in the RpIdentifier given to
    ''' PayrollReport, which selects the report that RunReport produces.
    ''' </summary>
    Private Sub mnuRp1099DP_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_User2.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New PayrollReport(cEnum.RpIdentifier.rp1099DP_User2)
        rptResults.RunReport()
    End Sub

    Private Sub mnuRp1099DP_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_User3.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New PayrollReport(cEnum.RpIdentifier.rp1099DP_User3)
        rptResults.RunReport()
    End Sub

    Private Sub mnuRp1099DP_User4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_User4.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New PayrollReport(cEnum.RpIdentifier.rp1099DP_User4)
        rptResults.RunReport()
    End Sub

    Private Sub mnuRp1099DP_User5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_User5.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New PayrollReport(cEnum.RpIdentifier.rp1099DP_User5)
        rptResults.RunReport()
    End Sub

    Private Sub mnuRp1099DP_Supplemental0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_Supplemental0.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New PayrollReport(cEnum.RpIdentifier.rp1099DP_Supplemental0)
        rptResults.RunReport()
    End Sub

    Private Sub mnuRp1099DP_Supplemental1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_Supplemental1.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New PayrollReport(cEnum.RpIdentifier.rp1099DP_Supplemental1)
        rptResults.RunReport()
    End Sub


    ''' <summary>
    ''' The company list and company address reports take no identifier and are started with
    ''' RunReport.
    ''' </summary>
    Private Sub mnuRp1099OT_CoList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_CoList.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New CompanyListReport()
        rptResults.RunReport()
    End Sub

    ''' <summary>
    ''' NotesReport is started with Refresh rather than RunReport, and the same class serves the
    ''' recipient notes entry below with a different identifier.
    ''' </summary>
    Private Sub mnuRp1099OT_CoNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_CoNotes.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New NotesReport(cEnum.RpIdentifier.rp1099OT_CoNotes)
        rptResults.Refresh()
    End Sub

    Private Sub mnuRp1099OT_CoAddress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_CoAddress.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New CompanyAddressReport()
        rptResults.RunReport()
    End Sub

    Private Sub mnuRp1099OT_RcSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_RcSetup.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' This entry opens a form for the current recipient through ShowCurrentRecipient rather
        ' than running a report.
        Dim rptResults As New RecipientSetupForm()
        rptResults.ShowCurrentRecipient()
    End Sub

    Private Sub mnuRp1099OT_RcNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_RcNotes.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim rptResults As New NotesReport(cEnum.RpIdentifier.rp1099OT_RcNotes)
        rptResults.Refresh()
    End Sub

    Private Sub mnuRp1099OT_Abbreviations_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_Abbreviations.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' AbbreviationReport is started with GenerateReport, unlike the other reports here.
        Dim rptResults As New AbbreviationReport
        rptResults.GenerateReport()
    End Sub

    Private Sub mnuRp1099OT_RemoteBilling_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099OT_RemoteBilling.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' AppSession.Init runs first so the user check is made against the session as Init leaves
        ' it; when CurrentUserIsValid returns False, nothing is shown and no message is given.
        Call AppSession.Init()
        If AppSession.CurrentUserIsValid() Then
            Dim rptResults As New RemoteBillingReport
            rptResults.RunReport()
        End If
    End Sub

    Private Sub BackupDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtilBackup.Click
        ' The permission test comes before ClearAllForms, so a user without BackupData permission
        ' sees the message while every open form is left as it was.
        If AppState.User.Permission(cEnum.UserPermission.BackupData) = False Then
            MessageBox.Show("You do not have permission to backup data.  Check with your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Call PGeneral.DoBackup()
    End Sub

    Private Sub RestoreDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtilRestore.Click
        ' Restore is gated by the user's Setting_RestoreData flag, not by the Permission list that
        ' backup checks.
        If Not AppState.User.Setting_RestoreData Then
            MessageBox.Show("You do not have permission to restore data.  See your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If clsCMain.ClearAllForms() = False Then Exit Sub

        Dim dlg As New OpenFileDialog
        Dim backupfile As String
        Dim mydll As CDUnZipNET
        ' With a company open, the dialog starts at that company's saved backup file with its
        ' extension forced to .B09, so C:\Data\Pay.zip becomes C:\Data\Pay.B09 and an empty
        ' setting stays empty. The company is then closed, the user's IdCompany is set to 0 and
        ' clsPMain is re-initialised before any file is chosen, so the company stays closed even
        ' if the dialog is cancelled.
        If AppState.Company.IsOpen Then
            backupfile = AppState.Company.GetSetting("Utilities", "Backup File", "")
            backupfile = System.IO.Path.ChangeExtension(backupfile, ".B09")
            AppState.Company.Close(False)
            ' CurrentUser may be Nothing, so it is tested before its company id is reset.
            If Not IsNothing(cVALSANEX.CurrentUser) Then
                cVALSANEX.CurrentUser.IdCompany = 0
            End If
            clsPMain.Init()
        Else
            backupfile = ""
        End If
        dlg.Title = "Restore Data"
        dlg.CheckFileExists = True
        dlg.Filter = "RenbeTix Backup Files (*.B09)|*.B09|Zipped Files (*.ZIP)|*.Z*|All Files (*.*)|*.*"
        dlg.FilterIndex = 0
        dlg.FileName = backupfile
        dlg.DefaultExt = "B09"
        ' Only an OK result continues, and the chosen path replaces the suggested one.
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            backupfile = dlg.FileName
            ' As a format check, the unzip component is asked to list Backup.xml from the chosen
            ' archive into a string of size 500 from offset 0, with QuietFlag set so it does not
            ' prompt.
            mydll = New CDUnZipNET
            mydll.QuietFlag = True
            mydll.ZIPFile = backupfile
            mydll.Filespec = "Backup.xml"
            mydll.UnZIPStringSize = 500
            mydll.UnZIPStringOffset = 0
            mydll.ActionDZ = CDUnZipNET.DUZACTION.ListOneFileToString
            ' Under Option Strict Off any nonzero ErrorCode counts as True. The user may still go
            ' on, but the question defaults to No, so pressing Enter cancels the restore.
            If mydll.ErrorCode Then
                Dim msg2 As String
                msg2 = "The file you are restoring from doesn't appear to be a RenbeTix Payroll backup file.  Are you sure you want to restore from this file?"
                If MessageBox.Show(msg2, "Invalid Backup File", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            ' The restore itself is left to frmUtRestore, which is shown modeless and given the
            ' chosen path.
            Dim Results As New frmUtRestore(backupfile)
            Results.Show()
        End If
    End Sub

    ''' <summary>
    ''' The delete, repair and change-date utilities below open modally, so the main form waits
    ''' until each dialog closes.
    ''' </summary>
    Private Sub DeleteByDateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPyDeleteByDate.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtDeleteByDate
        frmInstance.ShowDialog()
    End Sub

    Private Sub DeleteByEmployeeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPyDeleteByEmployee.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtDeleteByEmployee
        frmInstance.ShowDialog()
    End Sub

    Private Sub ChangePaydateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPyChangePayDate.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtChangePaydate
        frmInstance.ShowDialog()
    End Sub

    Private Sub PaDeleteByDateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPaDeleteByDate.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtPaDeleteByDate
        frmInstance.ShowDialog()
    End Sub

    Private Sub RepairPotsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPyRepairPots.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtPyRepairPots
        frmInstance.ShowDialog()
    End Sub

    Private Sub PaDeleteByRecipientClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPaDeleteByRecipient.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtPaDeleteByRecipient
        frmInstance.ShowDialog()
    End Sub

    Private Sub PaChangePaydateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtPaChangePayDate.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmUtPaChangePaydate
        frmInstance.ShowDialog()
    End Sub

    Private Sub mnuUtReportLayout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtReportLayout.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' Report layouts are edited through an AllReports instance rather than a form of their
        ' own.
        Dim rptResults As New AllReports()
        rptResults.ShowLayoutEditor(False)
    End Sub

    Private Sub OpenRpHeaderClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtReportTitle.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' Unlike the modal utilities, the report header form opens as a modeless MDI child of
        ' AppState.Session.fPrimary.
        Dim frmInstance As New cRpHeader
        frmInstance.MdiParent = AppState.Session.fPrimary
        frmInstance.Show()
    End Sub


    Private Sub TmDeleteByDateClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtTmDeleteByDate.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmTmUtDeleteByDate
        frmInstance.ShowDialog()
    End Sub

    Private Sub TmDeleteByEmployeeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtTmDeleteByEmployee.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Dim frmInstance As New frmTmUtDeleteByEmployee
        frmInstance.ShowDialog()
    End Sub

    Private Sub ShowCurrentUserClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUtilWho.Click
        MessageBox.Show("The current user is: " & AppState.User.Name.FormattedAs(cEnum.FormatName.fn_Normal), "Current User", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToggleTechSupportClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTech.Click
        ' performs turning TechSupport on/off

        AppState.Program.TechSupport = Not AppState.Program.TechSupport
        ' Red on both toolbar panels and a checked menu item show that tech-support mode is on;
        ' turning it off restores the system Control colour.
        If AppState.Program.TechSupport Then
            pnlToolbarPayroll.BackColor = Color.Red
            pnlToolBar1099.BackColor = Color.Red
            mnuTech.Checked = True
        Else
            pnlToolbarPayroll.BackColor = Color.FromKnownColor(KnownColor.Control)
            pnlToolBar1099.BackColor = Color.FromKnownColor(KnownColor.Control)
            mnuTech.Checked = False
        End If

        ' clsPMain.Init runs after the flag and the display have changed, on every toggle in
        ' either direction.
        Call clsPMain.Init()

    End Sub

    Private Sub ShowHelpContentsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_Contents.Click
        ' All three help entries open N09.chm from the program's startup folder and differ only in
        ' the HelpNavigator page; Find is passed an empty search parameter.
        System.Windows.Forms.Help.ShowHelp(AppState.MainForm, Application.StartupPath & "\N09.chm", HelpNavigator.TableOfContents)
    End Sub

    Private Sub ShowHelpIndexClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_Index.Click
        System.Windows.Forms.Help.ShowHelp(AppState.MainForm, Application.StartupPath & "\N09.chm", HelpNavigator.Index)
    End Sub

    Private Sub ShowHelpFindClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_Search.Click
        System.Windows.Forms.Help.ShowHelp(AppState.MainForm, Application.StartupPath & "\N09.chm", HelpNavigator.Find, "")
    End Sub

    Private Sub ShowTipOfWeekClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp_TipOfWeek.Click
        ' The setting is stored as a string with a default of True. CBool turns it into the flag
        ' passed to ShowTipOfWeek, so a stored value that is not a Boolean word or a number makes
        ' CBool throw.
        clsPMain.ShowTipOfWeek(CBool(AppState.Program.GetSetting("Program", "Show Tip of Week", "True")))
    End Sub

    Private Sub ShowTechSupportHelpClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutTechSupport.Click
        Call ShowHelpTopic(AppState.MainForm, "SysTechSupport")
    End Sub

    Private Sub ShowAboutClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        Dim frmInstance As New RenbeTix.About.frmAbout(AppState.Program)
        frmInstance.ShowDialog()
    End Sub

    Private Sub OnMainHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Setting Handled stops further processing of F1 once the introduction topic has been
        ' opened.
        hlpevent.Handled = True
        Call ShowHelpTopic(AppState.MainForm, "SysIntroduction")
    End Sub

    Private Sub OpenRenbeTixSiteClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWeb_RenbeTix.Click
        OpenWebSite("http://www.renbetix.com")
    End Sub

    Private Sub OpenIrsSiteClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWeb_IRS.Click
        OpenWebSite("http://www.irs.ustreas.gov")
    End Sub

    Private Sub OpenSsaSiteClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWeb_SSA.Click
        OpenWebSite("http://www.ssa.gov")
    End Sub

    Private Sub OpenDolSiteClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWeb_DOL.Click
        OpenWebSite("http://www.dol.gov")
    End Sub

    ''' <summary>
    ''' The address is passed as the file to start, and the shell opens it in whatever program is
    ''' registered for it. Any exception raised while starting is caught and reported as a
    ''' connection failure that names the address.
    ''' </summary>
    Private Sub OpenWebSite(ByVal strHyperlinkJumpToURL As String)
        ' Start the web site page.
        Try
            Dim oProcess As New Process
            oProcess.StartInfo.FileName = strHyperlinkJumpToURL
            oProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            oProcess.Start()
        Catch exc As Exception
            MessageBox.Show("Unable to connect to: " & strHyperlinkJumpToURL, "Unable to Connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub ShowCompanySelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayCompany.Click, btnTool1099Company.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        CompanySelectForm.DefInstance.Show()
    End Sub

    Private Sub ShowEmployeeSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayEmployees.Click, mnuSetupEmSelection.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' IdSelected is reset to -1 before the employee selection form opens, and the recipient
        ' handler below does the same.
        clsPMain.IdSelected = -1
        frmEmSel.DefInstance.Show()
    End Sub

    Private Sub ShowPayrollSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayPayroll.Click, btnTool1099Data.Click, mnuActDataPay.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ' In PY mode the data button opens PaySelectForm2, and in PA mode it opens PaySelectForm;
        ' any other ProgramMode value opens nothing.
        Select Case AppState.Program.ProgramMode
            Case cEnum.ProgramMode.PY
                PaySelectForm2.DefInstance.Show()
            Case cEnum.ProgramMode.PA
                PaySelectForm.DefInstance.Show()
        End Select
    End Sub


    Private Sub ShowPaymentSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayDeposits.Click, btnTool1099Deposits.Click, mnuActDataDpo.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        frmPmtSel.DefInstance.Show()
    End Sub

    Private Sub ShowCheckSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayChecks.Click, btnTool1099Checks.Click, mnuActCk.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        frmCkSel_Multiple.DefInstance.Show()
    End Sub

    Private Sub ShowReportSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayReports.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        ReportSelectForm.DefInstance.Show()
    End Sub

    Private Sub ExportClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayExport.Click, btnTool1099Export.Click, mnuExportPayroll.Click
        Dim lastIdentifier As ExIdentifier
        Dim frmInstance As System.Windows.Forms.Form

        ' The last export type is kept as a number string, defaulting to 0. With direct export on,
        ' a stored 3 opens frmExFile for identifier 3 straight away; with 0, or with direct export
        ' off, the selection form opens instead. ClearAllForms runs only after the branch is
        ' chosen, and a non-numeric setting makes CInt throw before any form is cleared.
        lastIdentifier = CType(CInt(AppState.Company.GetSetting("Export", "Last Export Type", "0")), ExIdentifier)
        If AppState.User.Setting_DirectExport = True And lastIdentifier <> 0 Then
            If clsCMain.ClearAllForms() = False Then Exit Sub
            frmInstance = New frmExFile(lastIdentifier)
            frmInstance.Show()
        Else
            If clsCMain.ClearAllForms() = False Then Exit Sub
            ExportSelectionForm.DefInstance.Show()
        End If

    End Sub

    ''' <summary>
    ''' The toolbar backup buttons use the same permission check and call order as the Utilities
    ''' menu backup.
    ''' </summary>
    Private Sub BackupDataToolbarClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnToolPayBackup.Click, btnTool1099Backup.Click
        If AppState.User.Permission(cEnum.UserPermission.BackupData) = False Then
            MessageBox.Show("You do not have permission to backup data.  Check with your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Call PGeneral.DoBackup()
    End Sub

    Private Sub ShowRecipientSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTool1099Recipients.Click, mnuSetupRcSelection.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        clsPMain.IdSelected = -1
        frmRcSel.DefInstance.Show()
    End Sub

    Private Sub ShowReport1099SelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTool1099Reports.Click
        If clsCMain.ClearAllForms() = False Then Exit Sub
        Form1099Selection.DefInstance.Show()
    End Sub

    ''' <summary>
    ''' The handler is empty, so clicking this menu item changes nothing.
    ''' </summary>
    Private Sub NoOpClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTest.Click

    End Sub
End Class
End Namespace
