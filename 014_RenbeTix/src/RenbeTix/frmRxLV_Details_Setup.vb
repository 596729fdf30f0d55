' Lets the user choose which sections the LV_Details report includes. On load, five check boxes
' are filled from saved report defaults, and OK writes all five back before closing. Every close
' also pops the shared session form stack. F1 and the Help button open the same help topic.
Imports RenbeTix.Support

Namespace RenbeTix
    Partial Public Class frmRxLV_Details_Setup
        Inherits System.Windows.Forms.Form

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call

        End Sub

        Private Sub frmRxLV_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' CBool accepts both the numeric defaults ("1"/"0") and the "True"/"False" text that
            ' btnOK_Click saves.
            chkSummary.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.LV_Details, "Include Summary", "1"))
            chkAccrueDate.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.LV_Details, "Include Anniversary", "0"))
            chkUseOrLose.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.LV_Details, "Include Use or Lose", "0"))
            chkEarned.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.LV_Details, "Include Earned", "1"))
            chkUsed.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.LV_Details, "Include Used", "1"))

        End Sub

        Private Sub chkSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSummary.CheckedChanged
            ' The anniversary and use-or-lose options only apply with a summary, so they are
            ' greyed out without it; their checked values are still kept and saved.
            chkAccrueDate.Enabled = chkSummary.Checked
            chkUseOrLose.Enabled = chkSummary.Checked

        End Sub

        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            ' All five settings are written with the same fixed arguments. Writing every box each
            ' time means a cleared box overwrites an earlier True.
            Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LV_Details, "**", 0, 6, "Include Summary", CStr(chkSummary.Checked))
            Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LV_Details, "**", 0, 6, "Include Anniversary", CStr(chkAccrueDate.Checked))
            Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LV_Details, "**", 0, 6, "Include Use or Lose", CStr(chkUseOrLose.Checked))
            Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LV_Details, "**", 0, 6, "Include Earned", CStr(chkEarned.Checked))
            Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.LV_Details, "**", 0, 6, "Include Used", CStr(chkUsed.Checked))

            Me.Close()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            ' Closes without writing, so the saved defaults stay as they were when the form
            ' loaded.
            Me.Close()

        End Sub

        Private Sub frmRxLV_Setup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
            ' Runs on every close path (OK, Cancel, or the window's close box), so each closing
            ' removes exactly one stack entry.
            Reports.AppState.Session.FormStack.Pop()

        End Sub

        Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
            ShowHelp()

        End Sub

        Private Sub frmRxLV_Setup_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            ' Marking the event handled stops F1 help from also passing to a parent control.
            e.Handled = True
            ShowHelp()
        End Sub

        Private Sub ShowHelp()
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpLV_Details")
        End Sub
    End Class
End Namespace
