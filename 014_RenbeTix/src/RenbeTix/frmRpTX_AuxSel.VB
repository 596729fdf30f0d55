Namespace RenbeTix
Public Class frmRpTX_AuxSel

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

#Region " Controls Code "

    Private Sub frmRpTX_AuxSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ReportList.DisplayMember = "Display"
        ReportList.Items.Add(New cListItem(Reports.ReportPrinterBase.ResolveTitle(Support.cEnum.RpIdentifier.rp1141_Taxation_ReportedTips, 0, ""), False, CInt(Support.cEnum.RpIdentifier.rp1141_Taxation_ReportedTips)))
        ReportList.Items.Add(New cListItem(Reports.ReportPrinterBase.ResolveTitle(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary, 0, ""), True, CInt(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)))
        ReportList.Items.Add(New cListItem(Reports.ReportPrinterBase.ResolveTitle(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified, 0, ""), True, CInt(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)))
        ReportList.Items.Add(New cListItem(Reports.ReportPrinterBase.ResolveTitle(Support.cEnum.RpIdentifier.rp1144_Taxation_ExcessTips, 0, ""), False, CInt(Support.cEnum.RpIdentifier.rp1144_Taxation_ExcessTips)))
        ReportList.SelectedIndex = 0

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        Reports.AppState.Session.FormStack.Push(Me)

        Select Case CType(ReportList.SelectedItem, cListItem).Id

            Case CInt(Support.cEnum.RpIdentifier.rp1141_Taxation_ReportedTips)

                Dim cReport As New Reports.SocialSecurityRecapReport

                cReport.RunReport()

            Case CInt(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)

                Dim cReport As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)

                cReport.ConfirmAndRun()

            Case CInt(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)

                Dim cReport As New Reports.PayrollReportForm(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)

                cReport.Accept()

            Case CInt(Support.cEnum.RpIdentifier.rp1144_Taxation_ExcessTips)

                Dim cReport As New Reports.ExcessTipsReport

                cReport.RunReport()

        End Select

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub btnLayout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLayout.Click

        Select Case CType(ReportList.SelectedItem, cListItem).Id

            Case CInt(Support.cEnum.RpIdentifier.rp1141_Taxation_ReportedTips)

                Dim cReport As New Reports.SocialSecurityRecapReport

                cReport.ShowLayoutEditor(False)

            Case CInt(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)

                Dim cReport As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)

                cReport.ShowLayoutEditor(False)

            Case CInt(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)

                Dim cReport As New Reports.PayrollReportForm(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)

                cReport.ShowLayoutEditor(False)

            Case CInt(Support.cEnum.RpIdentifier.rp1144_Taxation_ExcessTips)

                Dim cReport As New Reports.ExcessTipsReport

                cReport.ShowLayoutEditor(False)

        End Select

        Reports.AppState.Session.FormStack.Push(Me)

    End Sub

    Private Sub btnSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSetup.Click

        Select Case CType(ReportList.SelectedItem, cListItem).Id

            Case CInt(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)

                Dim f As New frmRxSM_Summary_Setup(Support.cEnum.RpIdentifier.rp1142_Taxation_EarningsSummary)

                Reports.AppState.Session.FormStack.Push(Me)
                f.ShowDialog()

            Case CInt(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)

                Dim f As New frmRxSM_Summary_Setup(Support.cEnum.RpIdentifier.rp1143_Taxation_EarningsSummaryModified)

                Reports.AppState.Session.FormStack.Push(Me)
                f.ShowDialog()

        End Select

    End Sub

    Private Sub ReportList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ReportList.SelectedIndexChanged

        If ReportList.SelectedIndex = -1 Or CType(ReportList.SelectedItem, cListItem).Id = 0 Then

            btnOK.Enabled = False
            btnLayout.Enabled = False
            btnSetup.Enabled = False

        Else

            btnOK.Enabled = True
            btnLayout.Enabled = True
            btnSetup.Enabled = CType(ReportList.SelectedItem, cListItem).Flag

        End If

    End Sub

    Private Sub frmRpTX_AuxSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Reports.AppState.FormStack.Pop()

    End Sub

#Region " Help Code "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmRpTX_AuxSel_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        e.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, Reports.ReportPrinterBase.GetReportTitle(CType(CType(ReportList.SelectedItem, cListItem).Id, Support.cEnum.RpIdentifier)))

    End Sub

#End Region

#End Region

End Class
End Namespace
