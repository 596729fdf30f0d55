' Lists the state payroll reports for the company's states and opens the chosen report's run,
' layout editor or setup. Form_Load fills cboShow from aCoState, adds an "All States" entry keyed
' "**" when there are two or more states, and restores the saved choice. Setting that selection
' raises cboShow_SelectedIndexChanged, which rebuilds ReportList through lv_Fill; each row carries
' its state key, a setup flag and a cEnum.RpIdentifier. ReportList_SelectedIndexChanged switches
' the buttons from that row, and Run, Layout and Setup map the identifier to a report class.
' Closing saves the combo choice and pops AppState.FormStack.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' Report picker form for state reports. Every identifier that clsRpTX_State.GetReportIdentifiers
''' can return needs a matching case in both branches of lv_Fill, in Run and in Layout, and in Setup
''' when its row flag can be True. Without those cases the row would show the wrong title or the
''' button would do nothing.
''' </summary>
Public Class frmRpTX_StateSel

    ''' <summary>
    ''' InitializeComponent must run before anything else touches the controls, because Form_Load
    ''' and every handler below read cboShow, ReportList and the buttons it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

#Region " Form Load Routine "
    ''' <summary>
    ''' Builds the state list and picks the first selection. Picking a selection is what fills the
    ''' report list, since setting cboShow.SelectedIndex raises cboShow_SelectedIndexChanged. If no
    ''' state rows come back, no selection is made, lv_Fill never runs, and the three action buttons
    ''' are turned off here instead.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cmState As New OleDb.OleDbCommand
        Dim drState As OleDb.OleDbDataReader

        ' The command runs on the company's shared connection, which has to be open for
        ' ExecuteReader to succeed.
        cmState.Connection = AppState.Company.Connection
        cmState.CommandText = "SELECT Abbreviation FROM aCoState ORDER BY Abbreviation"
        drState = cmState.ExecuteReader

        ' DisplayMember "Display" makes the combo show each cListItem's display text while code
        ' reads its Key. The rows come back in abbreviation order because of the ORDER BY.
        cboShow.Items.Clear()
        cboShow.DisplayMember = "Display"
        Do While drState.Read
            ' Display text comes from cGen.StateName for the abbreviation. The Key is the raw
            ' abbreviation, and lv_Fill, the generic reports and the saved default all compare
            ' against that Key.
            cboShow.Items.Add(New cListItem(cGen.StateName(CStr(drState("Abbreviation"))), CStr(drState("Abbreviation"))))
        Loop
        ' The reader is closed as soon as the rows are read, so the shared connection is not left
        ' holding an open reader when the selection below starts lv_Fill.
        drState.Close()

        ' More than one item means at least two states, so the combined "**" entry is worth
        ' offering. With one state, for example only TX, the combo stays a single fixed row: the
        ' combo and its label are disabled, and index 0 is chosen further down.
        If cboShow.Items.Count > 1 Then
            cboShow.Items.Add(New cListItem("All States", "**"))
        Else
            lblShow.Enabled = False
            cboShow.Enabled = False
        End If

        ' This count is taken after "All States" may have been appended. It is zero only when the
        ' query returned no rows at all.
        If cboShow.Items.Count > 0 Then
            If cboShow.Items.Count > 1 Then
                Dim liLoop As Integer
                ' The saved key defaults to "**", so a company that never closed this form starts
                ' on All States. Example: the states are CA, NV and TX and the saved key is "NV",
                ' so the loop stops at index 1 and NV's reports load.
                Dim lsLast As String = AppState.Company.GetSetting("Report:General", "Default State Report List", "**")
                For liLoop = 0 To cboShow.Items.Count - 1
                    If CType(cboShow.Items(liLoop), cListItem).Key = lsLast Then
                        cboShow.SelectedIndex = liLoop
                        Exit For
                    End If
                Next liLoop
                ' No item matched the saved key, for instance a state that has since left
                ' aCoState. The form then falls back to the "**" entry. That entry always exists
                ' in this branch, because it was appended whenever the count was above one.
                If cboShow.SelectedIndex = -1 Then
                    For liLoop = 0 To cboShow.Items.Count - 1
                        If CType(cboShow.Items(liLoop), cListItem).Key = "**" Then
                            cboShow.SelectedIndex = liLoop
                            Exit For
                        End If
                    Next liLoop
                End If
            Else
                ' The single-state case. Selecting the only item still raises the change event, so
                ' the report list fills even though the combo is disabled.
                cboShow.SelectedIndex = 0
            End If
        Else
            ' With no states there is nothing to run, lay out or set up, so all three actions are
            ' blocked.
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If

    End Sub
#End Region

#Region " Fill Report List "
    ''' <summary>
    ''' Rebuilds ReportList for one state key, or for every state when given "**". Each row is a
    ''' cListItem holding the title, the row's own state abbreviation, a flag that later enables
    ''' Setup, and the report identifier. Afterwards the first real row is selected, and that
    ''' selection raises ReportList_SelectedIndexChanged.
    ''' </summary>
    Private Sub lv_Fill(ByVal lsState As String)

        Dim liPass As Integer
        Dim liReport As Integer
        Dim llAllowPreview As Boolean
        Dim llAllowPrint As Boolean
        Dim laryValues() As cEnum.RpIdentifier
        Dim lsState2 As String
        Dim lsName As String = ""
        Dim llEnabled As Boolean

        llAllowPreview = AppState.Permissions.Checked(cEnum.UserPermission.ReportPreview)
        llAllowPrint = AppState.Permissions.Checked(cEnum.UserPermission.ReportPrint)

        ' The list is cleared first, so switching states in the combo replaces the rows instead of
        ' adding to them.
        ReportList.Items.Clear()
        ReportList.DisplayMember = "Display"

        ' All-states mode walks the combo's own items rather than querying again. The list order
        ' therefore follows the combo order, which is abbreviation order.
        If lsState = "**" Then
            For liReport = 0 To cboShow.Items.Count - 1
                lsState2 = CType(cboShow.Items(liReport), cListItem).Key
                ' The "**" entry itself is not a state, so it is skipped and never asked for
                ' identifiers.
                If lsState2 = "**" Then Continue For

                laryValues = clsRpTX_State.GetReportIdentifiers(lsState2)
                ' A state that clsRpTX_State has no reports for returns Nothing and adds no rows,
                ' and no separator either.
                If IsNothing(laryValues) Then Continue For

                ' A blank separator row goes in before each state's group except the one at combo
                ' index 0. Its third argument is 0, and the Id = 0 checks further down treat such
                ' rows as non-selectable. Example: CA and TX give the rows CA reports, blank, TX
                ' reports. Because the test uses the combo index, a first state with no reports
                ' still leaves a leading separator before the next group.
                If liReport <> 0 Then
                    ReportList.Items.Add(New cListItem(" ", "**", 0))
                End If

                ' GetUpperBound(0) on an empty array is -1, so an empty result adds no rows. Only
                ' the separator added above remains in that case.
                For liPass = 0 To laryValues.GetUpperBound(0)
                    Select Case laryValues(liPass)
                        ' State-specific reports. Each gets its resolved title and a row flag from
                        ' CheckIdentifier. This case list repeats the one in the single-state
                        ' branch and has to stay identical to it.
                        Case cEnum.RpIdentifier.StateAK, cEnum.RpIdentifier.StateAL, cEnum.RpIdentifier.StateAR, cEnum.RpIdentifier.StateAZ, _
                             cEnum.RpIdentifier.StateCO, cEnum.RpIdentifier.StateCA_DE6, cEnum.RpIdentifier.StateCA_DE7, cEnum.RpIdentifier.StateCA_DE88, _
                             cEnum.RpIdentifier.StateCT_UC2, cEnum.RpIdentifier.StateCT_Withholding, cEnum.RpIdentifier.StateDC, cEnum.RpIdentifier.StateDE, _
                             cEnum.RpIdentifier.StateFL, cEnum.RpIdentifier.StateGA_PartII, cEnum.RpIdentifier.StateHI, cEnum.RpIdentifier.StateIA, _
                             cEnum.RpIdentifier.StateID, cEnum.RpIdentifier.StateIL, cEnum.RpIdentifier.StateIN_UC1, cEnum.RpIdentifier.StateIN_UC5, _
                             cEnum.RpIdentifier.StateKS, cEnum.RpIdentifier.StateKY, cEnum.RpIdentifier.StateLA, cEnum.RpIdentifier.StateMA_Contribution, _
                             cEnum.RpIdentifier.StateOH_Wage, cEnum.RpIdentifier.StateMA_HealthInsurance, cEnum.RpIdentifier.StateMD_UI, cEnum.RpIdentifier.StateMD_Withholding, _
                             cEnum.RpIdentifier.StateME, cEnum.RpIdentifier.StateMI, cEnum.RpIdentifier.StateMN, cEnum.RpIdentifier.StateMO, _
                             cEnum.RpIdentifier.StateMS, cEnum.RpIdentifier.StateMT, cEnum.RpIdentifier.StateNC, cEnum.RpIdentifier.StateND, _
                             cEnum.RpIdentifier.StateNE, cEnum.RpIdentifier.StateNH, cEnum.RpIdentifier.StateNJ, cEnum.RpIdentifier.StateNM, _
                             cEnum.RpIdentifier.StateNV, cEnum.RpIdentifier.StateNY, cEnum.RpIdentifier.StateOH_Contribution, cEnum.RpIdentifier.StateOK, _
                             cEnum.RpIdentifier.StateOR, cEnum.RpIdentifier.StatePA_UC2, cEnum.RpIdentifier.StateRI, cEnum.RpIdentifier.StateSC, _
                             cEnum.RpIdentifier.StateSD, cEnum.RpIdentifier.StateTN, cEnum.RpIdentifier.StateTX, cEnum.RpIdentifier.StateUT, _
                             cEnum.RpIdentifier.StateVA, cEnum.RpIdentifier.StateVT, cEnum.RpIdentifier.StateWA, cEnum.RpIdentifier.StateWA_IIF, _
                             cEnum.RpIdentifier.StateWI, cEnum.RpIdentifier.StateWV
                            lsName = ReportPrinterBase.ResolveTitle(laryValues(liPass), 0, "")
                            ' The flag stored on the row feeds only btnSetup.Enabled in
                            ' ReportList_SelectedIndexChanged. Run and Layout stay enabled
                            ' whatever it is.
                            llEnabled = ReportPrinterBase.CheckIdentifier(laryValues(liPass))
                        ' These five identifiers always get a False flag, so their Setup button is
                        ' off. Setup has no case for any of them, while Run and Layout do.
                        Case cEnum.RpIdentifier.StateGA_PartI, cEnum.RpIdentifier.StateNJ_Wage, cEnum.RpIdentifier.StateMA_Wage, cEnum.RpIdentifier.StatePA_UC2A, cEnum.RpIdentifier.StatePA_UC2A_Form
                            lsName = ReportPrinterBase.ResolveTitle(laryValues(liPass), 0, "")
                            llEnabled = False
                        ' Generic reports are the only rows whose title is resolved with the state
                        ' key as the third argument, and " (Generic)" is appended. This keeps a
                        ' generic row visibly different from a state's own form when both appear
                        ' in one list.
                        Case cEnum.RpIdentifier.StateGenericUI, cEnum.RpIdentifier.StateGenericWageList, cEnum.RpIdentifier.StateGenericWithholding
                            lsName = ReportPrinterBase.ResolveTitle(laryValues(liPass), 0, lsState2) & " (Generic)"
                            llEnabled = ReportPrinterBase.CheckIdentifier(laryValues(liPass))
                    End Select

                    ' The row key is the real state abbreviation, never "**". Run, Layout and
                    ' Setup read it back to construct the generic report classes for that
                    ' particular state.
                    ReportList.Items.Add(New cListItem(lsName, lsState2, llEnabled, laryValues(liPass)))
                Next liPass
            Next liReport

        Else
            ' Single-state mode builds the same kind of rows for lsState only, with no separators.
            ' A Nothing result leaves the list empty, which disables the buttons below.
            laryValues = clsRpTX_State.GetReportIdentifiers(lsState)
            If Not IsNothing(laryValues) Then
                For liReport = 0 To laryValues.GetUpperBound(0)
                    Select Case laryValues(liReport)
                        Case cEnum.RpIdentifier.StateAK, cEnum.RpIdentifier.StateAL, cEnum.RpIdentifier.StateAR, cEnum.RpIdentifier.StateAZ, _
                             cEnum.RpIdentifier.StateCA_DE6, cEnum.RpIdentifier.StateCA_DE7, cEnum.RpIdentifier.StateCA_DE88, cEnum.RpIdentifier.StateCO, _
                             cEnum.RpIdentifier.StateCT_UC2, cEnum.RpIdentifier.StateCT_Withholding, cEnum.RpIdentifier.StateDC, cEnum.RpIdentifier.StateDE, _
                             cEnum.RpIdentifier.StateFL, cEnum.RpIdentifier.StateGA_PartII, cEnum.RpIdentifier.StateHI, cEnum.RpIdentifier.StateIA, _
                             cEnum.RpIdentifier.StateID, cEnum.RpIdentifier.StateIL, cEnum.RpIdentifier.StateIN_UC1, cEnum.RpIdentifier.StateIN_UC5, _
                             cEnum.RpIdentifier.StateKS, cEnum.RpIdentifier.StateKY, cEnum.RpIdentifier.StateLA, cEnum.RpIdentifier.StateMA_Contribution, _
                             cEnum.RpIdentifier.StateOH_Wage, cEnum.RpIdentifier.StateMA_HealthInsurance, cEnum.RpIdentifier.StateMD_UI, cEnum.RpIdentifier.StateMD_Withholding, _
                             cEnum.RpIdentifier.StateME, cEnum.RpIdentifier.StateMI, cEnum.RpIdentifier.StateMO, cEnum.RpIdentifier.StateMN, _
                             cEnum.RpIdentifier.StateMS, cEnum.RpIdentifier.StateMT, cEnum.RpIdentifier.StateNC, cEnum.RpIdentifier.StateND, _
                             cEnum.RpIdentifier.StateNE, cEnum.RpIdentifier.StateNH, cEnum.RpIdentifier.StateNJ, cEnum.RpIdentifier.StateNM, _
                             cEnum.RpIdentifier.StateNV, cEnum.RpIdentifier.StateNY, cEnum.RpIdentifier.StateOH_Contribution, cEnum.RpIdentifier.StateOK, _
                             cEnum.RpIdentifier.StateOR, cEnum.RpIdentifier.StatePA_UC2, cEnum.RpIdentifier.StateRI, cEnum.RpIdentifier.StateSC, _
                             cEnum.RpIdentifier.StateSD, cEnum.RpIdentifier.StateTN, cEnum.RpIdentifier.StateTX, cEnum.RpIdentifier.StateUT, _
                             cEnum.RpIdentifier.StateVA, cEnum.RpIdentifier.StateVT, cEnum.RpIdentifier.StateWA, cEnum.RpIdentifier.StateWA_IIF, _
                             cEnum.RpIdentifier.StateWI, cEnum.RpIdentifier.StateWV
                            ' Same title and flag rule as the all-states branch. It is kept as a
                            ' separate copy, so any change to one branch must be made in the other
                            ' as well.
                            lsName = ReportPrinterBase.ResolveTitle(laryValues(liReport), 0, "")
                            llEnabled = ReportPrinterBase.CheckIdentifier(laryValues(liReport))
                        Case cEnum.RpIdentifier.StateGA_PartI, cEnum.RpIdentifier.StateNJ_Wage, cEnum.RpIdentifier.StateMA_Wage, cEnum.RpIdentifier.StatePA_UC2A, cEnum.RpIdentifier.StatePA_UC2A_Form
                            lsName = ReportPrinterBase.ResolveTitle(laryValues(liReport), 0, "")
                            llEnabled = False
                        Case cEnum.RpIdentifier.StateGenericUI, cEnum.RpIdentifier.StateGenericWageList, cEnum.RpIdentifier.StateGenericWithholding
                            ' The state passed in from the combo is used both for the generic
                            ' title and as the row key.
                            lsName = ReportPrinterBase.ResolveTitle(laryValues(liReport), 0, lsState) & " (Generic)"
                            llEnabled = ReportPrinterBase.CheckIdentifier(laryValues(liReport))
                    End Select
                    ' Four-argument rows have the same layout as in the all-states branch: title,
                    ' state key, setup flag, identifier.
                    ReportList.Items.Add(New cListItem(lsName, lsState, llEnabled, laryValues(liReport)))
                Next liReport
            End If
        End If

        ' Setting the index raises ReportList_SelectedIndexChanged, which sets the buttons for the
        ' chosen row. When the list begins with a separator (Id 0), the row after it is chosen
        ' instead.
        If ReportList.Items.Count > 0 Then
            ReportList.SelectedIndex = 0
            If CType(ReportList.SelectedItem, cListItem).Id = 0 Then
                ReportList.SelectedIndex = 1
            End If
        Else
            ' An empty list leaves no selection for the change handler to act on, so the buttons
            ' are turned off here directly.
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        End If

    End Sub
#End Region

#Region " Form Unload "
    ''' <summary>
    ''' Saves the combo choice only when the combo held more than one item, that is when "All
    ''' States" was offered, and something is selected. A single-state company therefore keeps
    ''' whatever default it already had. The form-stack entry is popped on every close.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If cboShow.Items.Count > 1 And cboShow.SelectedIndex <> -1 Then
            Dim lsDefault As String = CType(cboShow.SelectedItem, cListItem).Key
            AppState.Company.SaveSetting("Report:General", "Default State Report List", lsDefault)
        End If

        ' Removes one entry from AppState.FormStack each time the form closes. Run and Layout push
        ' this form onto AppState.Session.FormStack each time they are used.
        AppState.FormStack.Pop()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'Close Report window.
        Close()

    End Sub
#End Region

    ''' <summary>
    ''' Raised both by the user and by the SelectedIndex assignments in Form_Load, so it is the only
    ''' route by which lv_Fill runs.
    ''' </summary>
    Private Sub cboShow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShow.SelectedIndexChanged
        ' The Key is either a state abbreviation or "**", and lv_Fill treats "**" as every state
        ' in the combo.
        Dim lsState As String = CType(cboShow.SelectedItem, cListItem).Key

        lv_Fill(lsState)
    End Sub

    ''' <summary>
    ''' Keeps the buttons in step with the chosen row. Nothing selected, or a separator row (Id 0),
    ''' disables all three. OrElse ensures the cast is skipped when SelectedIndex is -1 and
    ''' SelectedItem is Nothing.
    ''' </summary>
    Private Sub ReportList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportList.SelectedIndexChanged

        If ReportList.SelectedIndex = -1 OrElse CType(ReportList.SelectedItem, cListItem).Id = 0 Then
            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False
        Else
            btnOK.Enabled = True
            btnLayout.Enabled = True
            ' Setup follows the row flag from lv_Fill, so it stays off for the five reports that
            ' have no Setup case, while Run and Layout are on for every real row.
            btnSetup.Enabled = CType(ReportList.SelectedItem, cListItem).Flag
        End If

    End Sub

#Region " Run Report "
    ''' <summary>
    ''' Runs the chosen report from the OK button or from a double-click on the list. The
    ''' double-click path skips the button state, so the Nothing check below is the only guard
    ''' against an empty selection.
    ''' </summary>
    Private Sub Run(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, ReportList.DoubleClick

        If ReportList.SelectedItem Is Nothing Then Exit Sub

        ' The form is pushed before the report starts, and the push happens for every identifier
        ' that reaches this point.
        AppState.Session.FormStack.Push(Me)

        ' The row's Id is the identifier stored by lv_Fill, and its Key is the row's state. Only
        ' the three generic cases use the state.
        Dim liChoice As cEnum.RpIdentifier = CType(ReportList.SelectedItem, cListItem).Id
        Dim lsState As String = CType(ReportList.SelectedItem, cListItem).Key

        ' Each report class has its own entry method name (ProcessRequest, Execute, Generate, Run,
        ' RunReport and others), so every identifier needs its own case rather than a shared call.
        Select Case liChoice
            Case cEnum.RpIdentifier.StateAK
                Dim loReport As New AlaskaQuarterlyReport
                loReport.ProcessRequest()
            Case cEnum.RpIdentifier.StateAL
                Dim loReport As New AlabamaQuarterlyReport
                loReport.ProcessRequest()
            Case cEnum.RpIdentifier.StateAR
                Dim loReport As New ArkansasQuarterlyReport
                loReport.ProcessRequest()
            Case cEnum.RpIdentifier.StateAZ
                Dim loReport As New ArizonaUiReport
                loReport.Execute()
            Case cEnum.RpIdentifier.StateCA_DE6
                Dim loReport As New CaliforniaDe6Report
                loReport.Execute()
            Case cEnum.RpIdentifier.StateCA_DE7
                Dim loReport As New CaliforniaDe7Report
                loReport.Execute()
            Case cEnum.RpIdentifier.StateCA_DE88
                Dim loReport As New CaDe88DepositReport
                ' The entry method names differ even within one family of forms, so when adding a
                ' case, copy the name from that class, not from its neighbour.
                loReport.Generate()
            Case cEnum.RpIdentifier.StateCO
                Dim loReport As New ColoradoUitr1Report
                loReport.Generate()
            Case cEnum.RpIdentifier.StateCT_UC2
                Dim loReport As New CtUc2Report
                loReport.Run()
            Case cEnum.RpIdentifier.StateCT_Withholding
                Dim loReport As New CtWithholdingReport
                loReport.Run()
            Case cEnum.RpIdentifier.StateDC
                Dim loReport As New DcUc30Report
                loReport.ProcessReport()
            Case cEnum.RpIdentifier.StateDE
                Dim loReport As New DeUc8Report
                loReport.ProcessReport()
            Case cEnum.RpIdentifier.StateFL
                Dim loReport As New FlUct6Report
                loReport.ProcessReport()
            Case cEnum.RpIdentifier.StateGA_PartI
                Dim loReport As New GaDol4NPartIReport
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateGA_PartII
                Dim loReport As New GaDol4NPartIIReport
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateHI
                Dim loReport As New HiUcB6Report
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateIA
                Dim loReport As New IaEmployerContributionReport
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateID
                Dim loReport As New IdUnemploymentTaxReport
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateIL
                Dim loReport As New IllinoisUi340Report
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateIN_UC1
                Dim loReport As New IndianaUc1Report
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateIN_UC5
                Dim loReport As New IndianaUc5Report
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateKS
                Dim loReport As New KansasCns100Report
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateKY
                Dim loReport As New KyUi3WageDetailReport
                loReport.ExecuteReport()
            Case cEnum.RpIdentifier.StateLA
                Dim loReport As New LaEs4WageTaxReport
                loReport.ExecuteReport()
            Case cEnum.RpIdentifier.StateMA_Contribution
                Dim loReport As New MaEmployerContributionReport
                loReport.Generate()
            Case cEnum.RpIdentifier.StateMA_Wage
                Dim loReport As New MaWageReport
                loReport.Generate()
            Case cEnum.RpIdentifier.StateMA_HealthInsurance
                Dim loReport As New MaHealthInsuranceReport
                loReport.ExecuteReport()
            Case cEnum.RpIdentifier.StateMD_UI
                Dim loReport As New MarylandOuiReport
                loReport.Run()
            Case cEnum.RpIdentifier.StateMD_Withholding
                Dim loReport As New MdWithholdingReconciliation
                loReport.Generate()
            Case cEnum.RpIdentifier.StateME
                Dim loReport As New MaineForm941C1Report
                loReport.Run()
            Case cEnum.RpIdentifier.StateMI
                Dim loReport As New MichiganUiaReport
                loReport.RunMiReport()
            Case cEnum.RpIdentifier.StateMN
                Dim loReport As New MinnesotaUiReport
                loReport.RunMnReport()
            Case cEnum.RpIdentifier.StateMO
                Dim loReport As New MissouriModesReport
                loReport.RunMoReport()
            Case cEnum.RpIdentifier.StateMS
                Dim loReport As New MsUi2Report
                loReport.ProcessMsUi2Report()
            Case cEnum.RpIdentifier.StateMT
                Dim loReport As New MtUi5Report
                loReport.ProcessMtUi5Report()
            Case cEnum.RpIdentifier.StateNC
                Dim loReport As New NcUi101Report
                loReport.ProcessNcUi101Report()
            Case cEnum.RpIdentifier.StateND
                Dim loReport As New NorthDakotaWageReport
                loReport.ProcessReport()
            Case cEnum.RpIdentifier.StateNE
                Dim loReport As New NebraskaUiReport
                loReport.ProcessReport()
            Case cEnum.RpIdentifier.StateNH
                Dim loReport As New NewHampshireWageReport
                loReport.ProcessReport()
            Case cEnum.RpIdentifier.StateNJ
                Dim loReport As New NjQuarterlyReport
                loReport.RunNjReport()
            Case cEnum.RpIdentifier.StateNJ_Wage
                Dim loReport As New NjWageReport
                loReport.RunWrReport()
            Case cEnum.RpIdentifier.StateNM
                Dim loReport As New NmWageContributionReport
                loReport.RunNmReport()
            Case cEnum.RpIdentifier.StateNV
                Dim loReport As New NevadaWageDetailReport
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateNY
                Dim loReport As New NewYorkCombinedReturn
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateOH_Contribution
                Dim loReport As New OhioContributionReport
                loReport.Generate()
            Case cEnum.RpIdentifier.StateOH_Wage
                Dim loReport As New OhioWageReport
                loReport.Generate()
            Case cEnum.RpIdentifier.StateOK
                Dim loReport As New OklahomaOesReport
                loReport.Generate()
            Case cEnum.RpIdentifier.StateOR
                Dim loReport As New OregonCombinedPayrollTaxReport
                loReport.StartReport()
            Case cEnum.RpIdentifier.StatePA_UC2
                Dim loReport As New PaUc2EmployerReport
                loReport.Process()
            Case cEnum.RpIdentifier.StatePA_UC2A
                Dim loReport As New PaUc2FacsimileWageReport
                loReport.Process()
            Case cEnum.RpIdentifier.StatePA_UC2A_Form
                Dim loReport As New PaUc2PrintOnFormWageReport
                loReport.Process()
            Case cEnum.RpIdentifier.StateRI
                Dim loReport As New RiTx17QuarterlyReport
                loReport.Process()
            Case cEnum.RpIdentifier.StateSC
                Dim loReport As New ScUce120Report
                loReport.Generate()
            Case cEnum.RpIdentifier.StateSD
                Dim loReport As New SdUid21Report
                loReport.Generate()
            Case cEnum.RpIdentifier.StateTN
                Dim loReport As New TnLb0456Report
                loReport.Generate()
            Case cEnum.RpIdentifier.StateTX
                Dim loReport As New TxC3Report
                loReport.Run()
            Case cEnum.RpIdentifier.StateUT
                Dim loReport As New UtUi3Report
                loReport.Run()
            Case cEnum.RpIdentifier.StateVA
                Dim loReport As New VaFc20Report
                loReport.Run()
            Case cEnum.RpIdentifier.StateVT
                Dim loReport As New VtQuarterlyWageReport
                loReport.PrintVtReport()
            Case cEnum.RpIdentifier.StateWA
                Dim loReport As New WaWageDetailReport
                loReport.PrintWaReport()
            Case cEnum.RpIdentifier.StateWA_IIF
                Dim loReport As New WaIifReport
                loReport.RunReport()
            Case cEnum.RpIdentifier.StateWI
                Dim loReport As New WisconsinUcReport
                loReport.Run()
            Case cEnum.RpIdentifier.StateWV
                Dim loReport As New WestVirginiaUcReport
                loReport.Run()
            ' The three generic reports are the only classes built with a state argument. lsState
            ' comes from the row key, so in All States mode each generic row launches for its own
            ' state.
            Case cEnum.RpIdentifier.StateGenericUI
                Dim loReport As New TaxStateOne(lsState)
                loReport.Run()
            Case cEnum.RpIdentifier.StateGenericWageList
                Dim loReport As New UnemploymentWageListReport(lsState)
                loReport.Run()
            Case cEnum.RpIdentifier.StateGenericWithholding
                Dim loReport As New StateWithholdingReport2(lsState)
                loReport.RunReport()
        End Select

    End Sub
#End Region

#Region " Layout Report "
    ''' <summary>
    ''' Opens the chosen report's layout editor. The case list mirrors Run, every class exposes the
    ''' same ShowLayoutEditor method, and each call passes False.
    ''' </summary>
    Private Sub Layout(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click

        ' The identifier and state are read from the selected row. The button is enabled only when
        ' ReportList_SelectedIndexChanged found a real row.
        Dim liChoice As cEnum.RpIdentifier = CType(ReportList.SelectedItem, cListItem).Id
        Dim lsState As String = CType(ReportList.SelectedItem, cListItem).Key

        ' Like Run, this pushes the form onto AppState.Session.FormStack before the editor opens.
        AppState.Session.FormStack.Push(Me)

        ' Layout has a case for every identifier that Run handles, including the five whose Setup
        ' is disabled.
        Select Case liChoice
            Case cEnum.RpIdentifier.StateAK
                Dim loReport As New AlaskaQuarterlyReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateAL
                Dim loReport As New AlabamaQuarterlyReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateAR
                Dim loReport As New ArkansasQuarterlyReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateAZ
                Dim loReport As New ArizonaUiReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateCA_DE6
                Dim loReport As New CaliforniaDe6Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateCA_DE7
                Dim loReport As New CaliforniaDe7Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateCA_DE88
                Dim loReport As New CaDe88DepositReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateCO
                Dim loReport As New ColoradoUitr1Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateCT_UC2
                Dim loReport As New CtUc2Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateCT_Withholding
                Dim loReport As New CtWithholdingReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateDC
                Dim loReport As New DcUc30Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateDE
                Dim loReport As New DeUc8Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateFL
                Dim loReport As New FlUct6Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateGA_PartI
                Dim loReport As New GaDol4NPartIReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateGA_PartII
                Dim loReport As New GaDol4NPartIIReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateHI
                Dim loReport As New HiUcB6Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateIA
                Dim loReport As New IaEmployerContributionReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateID
                Dim loReport As New IdUnemploymentTaxReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateIL
                Dim loReport As New IllinoisUi340Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateIN_UC1
                Dim loReport As New IndianaUc1Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateIN_UC5
                Dim loReport As New IndianaUc5Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateKS
                Dim loReport As New KansasCns100Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateKY
                Dim loReport As New KyUi3WageDetailReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateLA
                Dim loReport As New LaEs4WageTaxReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMA_Contribution
                Dim loReport As New MaEmployerContributionReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMA_Wage
                Dim loReport As New MaWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMA_HealthInsurance
                Dim loReport As New MaHealthInsuranceReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMD_UI
                Dim loReport As New MarylandOuiReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMD_Withholding
                Dim loReport As New MdWithholdingReconciliation
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateME
                Dim loReport As New MaineForm941C1Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMI
                Dim loReport As New MichiganUiaReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMO
                Dim loReport As New MissouriModesReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMN
                Dim loReport As New MinnesotaUiReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMS
                Dim loReport As New MsUi2Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateMT
                Dim loReport As New MtUi5Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNC
                Dim loReport As New NcUi101Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateND
                Dim loReport As New NorthDakotaWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNE
                Dim loReport As New NebraskaUiReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNH
                Dim loReport As New NewHampshireWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNJ
                Dim loReport As New NjQuarterlyReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNJ_Wage
                Dim loReport As New NjWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNM
                Dim loReport As New NmWageContributionReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNV
                Dim loReport As New NevadaWageDetailReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateNY
                Dim loReport As New NewYorkCombinedReturn
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateOH_Contribution
                Dim loReport As New OhioContributionReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateOH_Wage
                Dim loReport As New OhioWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateOK
                Dim loReport As New OklahomaOesReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateOR
                Dim loReport As New OregonCombinedPayrollTaxReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StatePA_UC2
                Dim loReport As New PaUc2EmployerReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StatePA_UC2A
                Dim loReport As New PaUc2FacsimileWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StatePA_UC2A_Form
                Dim loReport As New PaUc2PrintOnFormWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateRI
                Dim loReport As New RiTx17QuarterlyReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateSC
                Dim loReport As New ScUce120Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateSD
                Dim loReport As New SdUid21Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateTN
                Dim loReport As New TnLb0456Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateTX
                Dim loReport As New TxC3Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateUT
                Dim loReport As New UtUi3Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateVA
                Dim loReport As New VaFc20Report
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateVT
                Dim loReport As New VtQuarterlyWageReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateWA
                Dim loReport As New WaWageDetailReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateWA_IIF
                Dim loReport As New WaIifReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateWI
                Dim loReport As New WisconsinUcReport
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateWV
                Dim loReport As New WestVirginiaUcReport
                loReport.ShowLayoutEditor(False)
            ' Generic layouts are built for the row's state, so each state has its own generic
            ' layout instance.
            Case cEnum.RpIdentifier.StateGenericUI
                Dim loReport As New TaxStateOne(lsState)
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateGenericWageList
                Dim loReport As New UnemploymentWageListReport(lsState)
                loReport.ShowLayoutEditor(False)
            Case cEnum.RpIdentifier.StateGenericWithholding
                Dim loReport As New StateWithholdingReport2(lsState)
                loReport.ShowLayoutEditor(False)
        End Select

    End Sub
#End Region

#Region " Setup Report "
    ''' <summary>
    ''' Opens the chosen report's setup. Unlike Run and Layout, this handler pushes nothing onto the
    ''' form stack. The button is enabled only when the row flag is True, so identifiers without a
    ''' case here are never reached through it.
    ''' </summary>
    Private Sub Setup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        Dim liChoice As cEnum.RpIdentifier = CType(ReportList.SelectedItem, cListItem).Id
        Dim lsState As String = CType(ReportList.SelectedItem, cListItem).Key

        ' The setup method names vary by class (ShowSetup, OpenSetup, EditSetup, ShowSetupDialog,
        ' ConfirmAndShowSetup, and per-state names such as ShowMiSetup), so each case calls the
        ' name its class defines.
        Select Case liChoice
            Case cEnum.RpIdentifier.StateAK
                Dim loReport As New AlaskaQuarterlyReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateAL
                Dim loReport As New AlabamaQuarterlyReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateAR
                Dim loReport As New ArkansasQuarterlyReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateAZ
                Dim loReport As New ArizonaUiReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateCA_DE6
                Dim loReport As New CaliforniaDe6Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateCA_DE7
                Dim loReport As New CaliforniaDe7Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateCA_DE88
                Dim loReport As New CaDe88DepositReport
                ' CA DE88 and Colorado use OpenSetup, not ShowSetup. The other members of their
                ' family use different names from theirs.
                loReport.OpenSetup()
            Case cEnum.RpIdentifier.StateCO
                Dim loReport As New ColoradoUitr1Report
                loReport.OpenSetup()
            Case cEnum.RpIdentifier.StateCT_UC2
                Dim loReport As New CtUc2Report
                loReport.EditSetup()
            Case cEnum.RpIdentifier.StateCT_Withholding
                Dim loReport As New CtWithholdingReport
                loReport.EditSetup()
            Case cEnum.RpIdentifier.StateDC
                Dim loReport As New DcUc30Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateDE
                Dim loReport As New DeUc8Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateFL
                Dim loReport As New FlUct6Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateGA_PartII
                Dim loReport As New GaDol4NPartIIReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateHI
                Dim loReport As New HiUcB6Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateIA
                Dim loReport As New IaEmployerContributionReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateID
                Dim loReport As New IdUnemploymentTaxReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateIL
                Dim loReport As New IllinoisUi340Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateIN_UC1
                Dim loReport As New IndianaUc1Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateIN_UC5
                Dim loReport As New IndianaUc5Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateKS
                Dim loReport As New KansasCns100Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateKY
                Dim loReport As New KyUi3WageDetailReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateLA
                Dim loReport As New LaEs4WageTaxReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateMA_Contribution
                Dim loReport As New MaEmployerContributionReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateMA_HealthInsurance
                Dim loReport As New MaHealthInsuranceReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateMD_UI
                Dim loReport As New MarylandOuiReport
                ' Maryland UI and Maine call ConfirmAndShowSetup rather than a plain setup method.
                loReport.ConfirmAndShowSetup()
            Case cEnum.RpIdentifier.StateMD_Withholding
                Dim loReport As New MdWithholdingReconciliation
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateME
                Dim loReport As New MaineForm941C1Report
                loReport.ConfirmAndShowSetup()
            Case cEnum.RpIdentifier.StateMI
                Dim loReport As New MichiganUiaReport
                loReport.ShowMiSetup()
            Case cEnum.RpIdentifier.StateMO
                Dim loReport As New MissouriModesReport
                loReport.ShowMoSetup()
            Case cEnum.RpIdentifier.StateMN
                Dim loReport As New MinnesotaUiReport
                loReport.ShowMnSetup()
            Case cEnum.RpIdentifier.StateMS
                Dim loReport As New MsUi2Report
                loReport.ShowMsUi2Setup()
            Case cEnum.RpIdentifier.StateMT
                Dim loReport As New MtUi5Report
                loReport.ShowMtUi5Setup()
            Case cEnum.RpIdentifier.StateNC
                Dim loReport As New NcUi101Report
                loReport.ShowNcUi101Setup()
            Case cEnum.RpIdentifier.StateND
                Dim loReport As New NorthDakotaWageReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateNE
                Dim loReport As New NebraskaUiReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateNH
                Dim loReport As New NewHampshireWageReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateNJ
                Dim loReport As New NjQuarterlyReport
                loReport.ShowNjSetup()
            Case cEnum.RpIdentifier.StateNM
                Dim loReport As New NmWageContributionReport
                loReport.ShowNmSetup()
            Case cEnum.RpIdentifier.StateNV
                Dim loReport As New NevadaWageDetailReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateNY
                Dim loReport As New NewYorkCombinedReturn
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateOH_Contribution
                Dim loReport As New OhioContributionReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateOH_Wage
                Dim loReport As New OhioWageReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateOK
                Dim loReport As New OklahomaOesReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateOR
                Dim loReport As New OregonCombinedPayrollTaxReport
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StatePA_UC2
                Dim loReport As New PaUc2EmployerReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateRI
                Dim loReport As New RiTx17QuarterlyReport
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateSC
                Dim loReport As New ScUce120Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateSD
                Dim loReport As New SdUid21Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateTN
                Dim loReport As New TnLb0456Report
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateTX
                Dim loReport As New TxC3Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateUT
                Dim loReport As New UtUi3Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateVA
                Dim loReport As New VaFc20Report
                loReport.ShowSetupDialog()
            Case cEnum.RpIdentifier.StateVT
                Dim loReport As New VtQuarterlyWageReport
                loReport.OpenVtSetup()
            Case cEnum.RpIdentifier.StateWA
                Dim loReport As New WaWageDetailReport
                loReport.OpenWaSetup()
            Case cEnum.RpIdentifier.StateWA_IIF
                Dim loReport As New WaIifReport
                loReport.EditSetup()
            Case cEnum.RpIdentifier.StateWI
                Dim loReport As New WisconsinUcReport
                loReport.OpenSetup()
            Case cEnum.RpIdentifier.StateWV
                Dim loReport As New WestVirginiaUcReport
                loReport.OpenSetup()
            ' Generic setup is opened for the row's state, the same key that lv_Fill stored on the
            ' row.
            Case cEnum.RpIdentifier.StateGenericUI
                Dim loReport As New TaxStateOne(lsState)
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateGenericWageList
                Dim loReport As New UnemploymentWageListReport(lsState)
                loReport.ShowSetup()
            Case cEnum.RpIdentifier.StateGenericWithholding
                Dim loReport As New StateWithholdingReport2(lsState)
                loReport.ShowSetup()
        End Select

    End Sub
#End Region

#Region " Online Help "
    ''' <summary>
    ''' The Help button and the form's help request both go to the parameterless ShowTopic, so they
    ''' open the same topic.
    ''' </summary>
    Private Sub ShowTopic(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowTopic()
    End Sub

    ''' <summary>
    ''' Marking the help event handled stops it from also reaching the parent control, so only this
    ''' form's topic is shown.
    ''' </summary>
    Private Sub ShowHelp(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowTopic()
    End Sub
    ''' <summary>
    ''' Opens the "RpTX_State" help topic with the main application form as the owner.
    ''' </summary>
    Private Sub ShowTopic()
        cGen.ShowHelpTopic(AppState.MainForm, "RpTX_State")
    End Sub
#End Region

End Class
End Namespace
