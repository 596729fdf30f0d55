' Presents a dialog where the user picks one local tax, or all of them, in cboShow. It then lists
' the reports available for that choice in lst and runs, lays out or configures the selected
' report. Loading fills cboShow from the local tax deductions and restores the last choice from a
' company setting, and closing saves that choice again. A change in cboShow rebuilds lst through
' ListReports. A change in lst enables the buttons, which dispatch on the report identifier held
' in the item's Id and pass the tax id held in IdAux. The form pushes itself onto the form stack
' before launching a report and pops the stack when it closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports RenbeTix

Namespace Reports
Friend Class LocalTaxReportSelectForm
    Inherits System.Windows.Forms.Form

    'Initialize Display
    Private Sub sup_InitReports(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rd As OleDb.OleDbDataReader

        'Load local tax list
        With AppState.Session.Co.Cmd
            ' The query has no parameters, but it runs on the session's shared command object.
            .CommandText = "SELECT Id, Title FROM aCoDed WHERE IsLocalTax <> 0 AND Status = " & Support.cEnum.RpStatus.asClosed & " " & _
             "ORDER BY LISTPOSITION"
            rd = .ExecuteReader
        End With
        cboShow.Items.Clear()
        cboShow.DisplayMember = "Display"
        Do While rd.Read
            cboShow.Items.Add(New cListItem(CStr(rd("Title")), CInt(rd("Id"))))
        Loop
        rd.Close()
        ' The combined "All Local Taxes" entry is added only when there are at least two taxes.
        ' With one or none the combo is disabled, since there is nothing to choose between.
        If cboShow.Items.Count > 1 Then
            cboShow.Items.Add(New cListItem("All Local Taxes", "**"))
        Else
            lblShow.Enabled = False
            cboShow.Enabled = False
        End If
        If cboShow.Items.Count > 0 Then
            ' The buttons start disabled. Setting SelectedIndex below raises
            ' cboShow_SelectedIndexChanged, which calls ListReports, which selects the first
            ' report, and lst_SelectedIndexChanged then enables the buttons that apply.
            btnOK.Enabled = False
            btnLayout.Enabled = False
            If cboShow.Items.Count > 1 Then
                Dim i As Integer
                ' The setting comes back as text and is converted implicitly to Integer because
                ' Option Strict is off. When the setting is absent, the default "0" applies.
                Dim in_DefaultDept As Integer = AppState.Company.GetSetting("Report:General", "Default Local Report List", "0")
                For i = 0 To cboShow.Items.Count - 1
                    If CType(cboShow.Items(i), cListItem).Id = in_DefaultDept Then
                        cboShow.SelectedIndex = i
                        Exit For
                    End If
                Next i
                ' When the saved id matches no item, the selection falls back to an item whose Id
                ' is 0, which ListReports treats as the combined choice.
                If cboShow.SelectedIndex = -1 Then
                    For i = 0 To cboShow.Items.Count - 1
                        If CType(cboShow.Items(i), cListItem).Id = 0 Then
                            cboShow.SelectedIndex = i
                            Exit For
                        End If
                    Next i
                End If
            Else
                ' With exactly one tax it is preselected, which still fills lst through the change
                ' event.
                cboShow.SelectedIndex = 0
            End If
        Else
            ' Without any local tax there is nothing to run, so every action button stays disabled
            ' and lst stays empty.
            btnOK.Enabled = False
            btnSetup.Enabled = False
            btnLayout.Enabled = False
        End If

    End Sub

    '********************************************************************************
    'List the report
    '********************************************************************************
    Private Sub ListReports(ByVal in_DeptId As Integer)

        Dim bf_PermissionReports As Boolean = AppState.Permissions.Checked(Support.cEnum.UserPermission.RpTotals)
        Dim bf_PermissionSetLayout As Boolean = AppState.Permissions.Checked(Support.cEnum.UserPermission.RpSetLayout)
        Dim st_Text As String
        Dim in_RpDeptId As Integer
        Dim e_ReportType As Support.cEnum.RpIdentifier

        'Invoke Routines
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        ' Id 0 builds the combined list: the combined report first, then, for each real tax, a
        ' blank separator row and that tax's three reports. The Id 0 entry itself is skipped in
        ' that loop.
        If in_DeptId = 0 Then
            'Combined Report
            st_Text = ReportPrinterBase.ResolveTitle(Support.cEnum.RpIdentifier.CombinedLocal, 0, "")
            ' IdAux is 1 here, not a tax id, so lst_SelectedIndexChanged treats this row as
            ' runnable.
            lst.Items.Add(New cListItem(st_Text, False, Support.cEnum.RpIdentifier.CombinedLocal, 1))
            For i As Integer = 0 To cboShow.Items.Count - 1
                in_RpDeptId = CType(cboShow.Items(i), cListItem).Id
                If in_RpDeptId <> 0 Then
                    lst.Items.Add(New cListItem(" ", "**", 0))
                    e_ReportType = Support.cEnum.RpIdentifier.LocalSummary
                    st_Text = ReportPrinterBase.ResolveTitle(e_ReportType, in_RpDeptId, "**")
                    ' Only the summary report takes its Flag from CheckIdentifier. The other two
                    ' reports always get False, and Flag is what enables the Setup button.
                    lst.Items.Add(New cListItem(st_Text, ReportPrinterBase.CheckIdentifier(e_ReportType), e_ReportType, in_RpDeptId))
                    e_ReportType = Support.cEnum.RpIdentifier.LocalByCheck
                    st_Text = ReportPrinterBase.ResolveTitle(e_ReportType, in_RpDeptId, "**")
                    lst.Items.Add(New cListItem(st_Text, False, e_ReportType, in_RpDeptId))
                    e_ReportType = Support.cEnum.RpIdentifier.LocalBreakdownbyCheck
                    st_Text = String.Concat(ReportPrinterBase.ResolveTitle(e_ReportType, in_RpDeptId, "**"), " with Addresses")
                    lst.Items.Add(New cListItem(st_Text, False, e_ReportType, in_RpDeptId))
                End If
            Next i
        ElseIf in_DeptId <> 0 Then
            'Department reports
            e_ReportType = Support.cEnum.RpIdentifier.LocalSummary
            st_Text = ReportPrinterBase.ResolveTitle(e_ReportType, in_DeptId, "**")
            lst.Items.Add(New cListItem(st_Text, ReportPrinterBase.CheckIdentifier(e_ReportType), e_ReportType, in_DeptId))
            e_ReportType = Support.cEnum.RpIdentifier.LocalByCheck
            st_Text = ReportPrinterBase.ResolveTitle(e_ReportType, in_DeptId, "**")
            lst.Items.Add(New cListItem(st_Text, False, e_ReportType, in_DeptId))
            e_ReportType = Support.cEnum.RpIdentifier.LocalBreakdownbyCheck
            st_Text = String.Concat(ReportPrinterBase.ResolveTitle(e_ReportType, in_DeptId, "**"), " with Addresses")
            lst.Items.Add(New cListItem(st_Text, False, e_ReportType, in_DeptId))
        End If

        'Present Scree
        If lst.Items.Count > 0 Then
            ' Selecting the first row raises lst_SelectedIndexChanged, which sets the buttons for
            ' that report.
            lst.SelectedIndex = 0
        Else
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If

    End Sub

    '********************************************************************************
    'Exit Form
    '********************************************************************************
    Private Sub sup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim in_RpSelection As Integer

        'Save Default Selection
        If cboShow.Items.Count > 1 And cboShow.SelectedIndex <> -1 Then
            ' The choice is saved only when the combo actually offered one, meaning more than one
            ' item with one selected. Load reads it back under the same section and key.
            in_RpSelection = CType(CType(cboShow.SelectedItem, cListItem).Id, _
                    Integer)
            AppState.Company.SaveSetting("Report:General", "Default Local Report List", CStr(in_RpSelection))
        End If
        ' This pop matches the push made by the launching form.
        AppState.FormStack.Pop()

    End Sub

    '********************************************************************************
    'Terminates the routine
    '********************************************************************************
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    '********************************************************************************
    'Listen for a change in the report list selection
    '********************************************************************************
    Private Sub cboShow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShow.SelectedIndexChanged
        ' Rebuilds the report list for the chosen tax, where an Id of 0 gives the combined list.
        ListReports(CType(cboShow.SelectedItem, cListItem).Id)
    End Sub

    '********************************************************************************
    'Listen for a change in the report list selection
    '********************************************************************************
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged

        ' Rows with an IdAux of 0, and the case where nothing is selected, disable every action.
        ' Otherwise Run and Layout are on, and Setup follows the row's Flag.
        If lst.SelectedIndex = -1 OrElse CType(lst.SelectedItem, cListItem).IdAux = 0 Then
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        Else
            btnOK.Enabled = True
            btnLayout.Enabled = True
            btnSetup.Enabled = CType(lst.SelectedItem, cListItem).Flag
        End If

    End Sub

    '********************************************************************************
    'Generate Report
    '********************************************************************************
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Id carries the report identifier and IdAux the tax id, both set by ListReports.
        Dim in_ReportId = CType(lst.SelectedItem, cListItem).Id
        Dim in_DeptId = CType(lst.SelectedItem, cListItem).IdAux

        'Cal report process
        AppState.Session.FormStack.Push(Me)
        Select Case in_ReportId
            Case Support.cEnum.RpIdentifier.CombinedLocal
                ' The combined report takes no tax id, while each per-tax report is built with
                ' IdAux.
                Dim cn As New CombinedLocalTaxReport()
                cn.ShowReport()
            Case Support.cEnum.RpIdentifier.LocalSummary
                Dim cn As New LocalWithholdingReport(in_DeptId)
                cn.RunReport()
            Case Support.cEnum.RpIdentifier.LocalByCheck
                Dim cn As New LocalTaxByEmployeeReport(in_DeptId)
                cn.Start()
            Case Support.cEnum.RpIdentifier.LocalBreakdownbyCheck
                Dim cn As New LocalTaxByEmployeeAddressReport(in_DeptId)
                cn.Start()
        End Select

    End Sub

    '********************************************************************************
    'Set the report layout
    '********************************************************************************
    Private Sub btnLayout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLayout.Click

        Dim in_ReportId = CType(lst.SelectedItem, cListItem).Id
        Dim in_DeptId = CType(lst.SelectedItem, cListItem).IdAux

        'Cal report process
        AppState.Session.FormStack.Push(Me)
        ' The dispatch matches btnOK_Click, except that each report opens its layout editor
        ' instead of running.
        Select Case in_ReportId
            Case Support.cEnum.RpIdentifier.CombinedLocal
                Dim cn As New CombinedLocalTaxReport()
                cn.ShowLayoutEditor(False)
            Case Support.cEnum.RpIdentifier.LocalSummary
                Dim cn As New LocalWithholdingReport(in_DeptId)
                cn.ShowLayoutEditor(False)
            Case Support.cEnum.RpIdentifier.LocalByCheck
                Dim cn As New LocalTaxByEmployeeReport(in_DeptId)
                cn.ShowLayoutEditor(False)
            Case Support.cEnum.RpIdentifier.LocalBreakdownbyCheck
                Dim cn As New LocalTaxByEmployeeAddressReport(in_DeptId)
                cn.ShowLayoutEditor(False)
        End Select

    End Sub

    '********************************************************************************
    'Set Report Parameters
    '********************************************************************************
    Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        Dim in_ReportId = CType(lst.SelectedItem, cListItem).Id
        Dim in_DeptId = CType(lst.SelectedItem, cListItem).IdAux
        Dim rf_Setup As IncomeTaxReportSetupForm

        'Load values
        Select Case in_ReportId

            Case Support.cEnum.RpIdentifier.LocalSummary
                rf_Setup = New IncomeTaxReportSetupForm(Support.cEnum.RpIdentifier.LocalSummary, "**", in_DeptId)
                rf_Setup.ShowDialog()
                rf_Setup.Dispose()

        End Select

    End Sub

    '********************************************************************************
    'Terminates the routine
    '********************************************************************************
    Private Sub sp_Help(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        msg_Help()
    End Sub
    Private Sub sp_Help(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the F1 request handled keeps Windows Forms from passing it on to parent
        ' controls, so only this topic opens.
        e.Handled = True
        msg_Help()
    End Sub
    Private Sub msg_Help()
        ' Both the Help button and F1 open the same "RpTX_Local" topic.
        Support.cGen.ShowHelpTopic(CType(AppState.MainForm, Form), "RpTX_Local")
    End Sub

End Class
End Namespace
