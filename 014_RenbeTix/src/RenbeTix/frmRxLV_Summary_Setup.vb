' A setup dialog for the RxLVSummary report. Form_Load reads five on/off options from report
' settings storage, keyed by the caller's id. OK writes the options back under the same keys and
' returns DialogResult.OK. Cancel closes without writing anything. Every close pops the session
' form stack. The automatic/manual choice enables or disables two of the filter checkboxes.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Imports Reports
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports eRp = RenbeTix.Support.cEnum.RpIdentifier
Imports System.ComponentModel

Namespace RenbeTix
Public Class frmRxLV_Summary_Setup

    'Declarations
    Private m_IdCoLv As Integer

#Region "New Procedure"
    Public Sub New(ByVal ai_IdCoLv As Integer, ByVal as_Title As String)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.m_IdCoLv = ai_IdCoLv
        Me.txtTitle.Text = as_Title

    End Sub
#End Region


    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Unsaved settings fall back to "1" for automatic and "0" for the rest. CBool accepts
        ' those numeric defaults and also the "True"/"False" text that btnOK_Click writes.
        If CBool(ReportPrinterBase.ReadSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Select Automatic", "1")) Then
            Me.rdoAutomatic.Checked = True
        Else
            Me.rdoManual.Checked = True
        End If
        Me.chkInSetup.Checked = CBool(ReportPrinterBase.ReadSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Only with Leave", "0"))
        Me.chkInactive.Checked = CBool(ReportPrinterBase.ReadSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Inactive", "0"))

        Me.chkAccrueDate.Checked = CBool(ReportPrinterBase.ReadSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Anniversary", "0"))
        Me.chkUseOrLose.Checked = CBool(ReportPrinterBase.ReadSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Use or Lose", "0"))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' CStr of a Boolean stores "True" or "False". The key names must match Form_Load exactly,
        ' or saved choices will not be read back.
        ReportPrinterBase.WriteSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Select Automatic", CStr(Me.rdoAutomatic.Checked))
        ReportPrinterBase.WriteSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Only with Leave", CStr(Me.chkInSetup.Checked))
        ReportPrinterBase.WriteSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Inactive", CStr(Me.chkInactive.Checked))

        ReportPrinterBase.WriteSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Anniversary", CStr(Me.chkAccrueDate.Checked))
        ReportPrinterBase.WriteSetting(eRp.RxLVSummary, "**", Me.m_IdCoLv, 6, "Include Use or Lose", CStr(Me.chkUseOrLose.Checked))

        ' Setting OK lets the caller tell a save from a Cancel, which leaves storage untouched.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' This runs on each close, whether from OK, Cancel or the window's own close.
        AppState.Session.FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub
    Private Sub Form_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help processing, so only this topic is
        ' shown.
        e.Handled = True
        Me.ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "RpLV_Summary_Setup")
    End Sub

    Private Sub rdoAutomatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAutomatic.CheckedChanged
        ' The leave and inactive filters can only be changed while automatic selection is checked.
        Me.chkInSetup.Enabled = Me.rdoAutomatic.Checked
        Me.chkInactive.Enabled = Me.rdoAutomatic.Checked
    End Sub
End Class
End Namespace
