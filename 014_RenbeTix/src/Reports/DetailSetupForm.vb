' A dialog that lets the user pick which optional fields a detail report includes, keeping each
' choice as a stored setting for the report identifier passed to the constructor. On load, each
' checkbox is filled from its stored value, or from a per-key default when nothing is stored. OK
' writes every checkbox state back under the same keys and closes, while Cancel closes without
' writing. Pressing help opens a fixed help topic.
Imports RenbeTix.Support.cEnum

Namespace Reports
Partial Friend Class DetailSetupForm
	Inherits Form

    ''' <summary>
    ''' Report identifier set once in the constructor; the title lookup, the setting reads and the
    ''' setting writes all use it.
    ''' </summary>
    Private vgr As RpIdentifier
    '========================================================= Class Initialization
    Friend Sub New(ByVal nRPID As RpIdentifier)
        InitializeComponent()

        vgr = nRPID

    End Sub
    '========================================================= Form Events
    Private Sub rp_RxTM_Detail_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The leading space pads the resolved report title in the window caption.
        Me.Text = " " & ReportPrinterBase.ResolveTitle(vgr, 0, "")

        With Me
            ' CBool takes both the "0"/"1" defaults and the "True"/"False" strings that OK saves;
            ' any other stored text raises InvalidCastException. Only Status and Hours start
            ' checked when nothing is stored.
            .chkMode.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Mode", "0"))
            .chkStatus.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Status", "1"))
            .chkPunchIn.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include PunchIn", "0"))
            .chkPunchOut.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include PunchOut", "0"))
            .chkHours.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Hours", "1"))
            .chkPieces.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Pieces", "0"))
            .chkSales.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Sales", "0"))
            .chkRate.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Rate", "0"))
            .chkAmount.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Amount", "0"))
            .chkIncome.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Income", "0"))
            .chkDp.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include Dp", "0"))
            .chkJ1.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include J1", "0"))
            .chkJ2.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include J2", "0"))
            .chkJ3.Checked = CBool(ReportPrinterBase.ReadDefaultSetting(vgr, "Include J3", "0"))
        End With

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Each key must match its read in Load exactly, or a saved choice never comes back. CStr
        ' stores the Boolean as "True" or "False".
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Mode", CStr(Me.chkMode.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Status", CStr(Me.chkStatus.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include PunchIn", CStr(Me.chkPunchIn.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include PunchOut", CStr(Me.chkPunchOut.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Hours", CStr(Me.chkHours.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Pieces", CStr(Me.chkPieces.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Sales", CStr(Me.chkSales.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Rate", CStr(Me.chkRate.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Amount", CStr(Me.chkAmount.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Income", CStr(Me.chkIncome.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include Dp", CStr(Me.chkDp.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include J1", CStr(Me.chkJ1.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include J2", CStr(Me.chkJ2.Checked))
        ReportPrinterBase.WriteSetting(vgr, "**", 0, 6, "Include J3", CStr(Me.chkJ3.Checked))

        ' The form closes only after all fourteen settings are written.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Nothing is written here, so any checkbox changes are discarded.
        Me.Close()
    End Sub

    Private Sub rp_RxTM_Detail_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from going on to default help handling, so only the
        ' topic below is shown.
        hlpevent.Handled = True
        help_file()
    End Sub
    '========================================================= Private Methods
    Private Sub help_file()

        ' Opens the topic with the main form as owner.
        RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTM_Detail_Setup")

    End Sub

End Class
End Namespace
