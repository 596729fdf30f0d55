' Shows two timesheet options as checkboxes, loading them from company settings when the form
' opens and writing them back only when OK is clicked. Cancel closes without saving, and both the
' Help button and F1 open the same help topic.
Option Strict On
Option Explicit On
Namespace RenbeTix
Public Class frmTmOptions

  ' /summary/ Get or set the user options.

  Public Sub New()
    InitializeComponent()

  End Sub 'New

  Private Sub frmTmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles MyBase.Load
    '    /summary/ LOAD -- Display the options chosen for this application.
    chkWeekLimit.Checked = _
       CBool(Reports.AppState.Company.GetSetting("Timesheet", "Week Limit Warning", _
                                 CStr(Reports.AppState.Program.Feature(Support.cEnum.ProgramFeature.Timesheet))))
    chkExistingPayroll.Checked = _
       CBool(Reports.AppState.Company.GetSetting("Timesheet", "Skip Existing Payroll", "1"))
  End Sub 'frmTmOptions_Load

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles btnOK.Click
    ' /summary/ OK -- Save the settings.

    Reports.AppState.Company.SaveSetting("Timesheet", "Week Limit Warning", _
                        CStr(chkWeekLimit.Checked))
    Reports.AppState.Company.SaveSetting("Timesheet", "Skip Existing Payroll", _
                        CStr(chkExistingPayroll.Checked))
    Close()

  End Sub 'btnOK_Click

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles btnCancel.Click
    ' /summary/ CANCEL -- Dump the settings.

    Close()
  End Sub 'btnCancel_Click

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles btnHelp.Click
    ZZHelp()
  End Sub 'btnHelp_Click

  Private Sub frmTmOptions_HelpRequested(ByVal sender As Object, _
      ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' /help/ Mouse/CTRL/F1
    hlpevent.Handled = True
    ZZHelp()
  End Sub 'frmTmOptions_HelpRequested


  Private Sub ZZHelp()
    ' The help topic is shown against the main form rather than this dialog.
    Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "Tm_Processing")
  End Sub


End Class
End Namespace
