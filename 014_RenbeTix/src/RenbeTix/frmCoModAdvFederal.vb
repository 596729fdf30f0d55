' Shows a dialog whose changes are allowed only if the constructor's flag permits it, applying
' that flag on load to the SSAN group and the OK button. OK and Cancel set the dialog result and
' close, and both the help button and the help key open one help topic.
Namespace RenbeTix
Public Class frmCoModAdvFederal

  ''' <summary>
  ''' Set once in the constructor and read only in Form_Load.
  ''' </summary>
  Private cs_dep_CanModify As Boolean

  Public Sub New(ByVal ab_CanModify As Boolean)
    MyBase.New()
    InitializeComponent()
    'Add any initialization after the InitializeComponent() call

    cs_dep_CanModify = ab_CanModify

  End Sub

  Private Sub btnOK_Click(ByVal e_Sender As Object, ByVal e_E As System.EventArgs) Handles btnOK.Click

    DialogResult = DialogResult.OK

    Close()

  End Sub

  Private Sub btnCancel_Click(ByVal e_Sender As Object, ByVal e_E As System.EventArgs) Handles btnCancel.Click

    DialogResult = DialogResult.Cancel

    Close()

  End Sub

  Private Sub chkSSAN_KeyPress(ByVal e_Sender As Object, ByVal e_E As System.Windows.Forms.KeyPressEventArgs) Handles chkSSAN.KeyPress

    ' Character code 13 is Enter. When the user's setting is on, it becomes a Tab, and marking it
    ' handled stops any further default processing of the keystroke.
    If Convert.ToInt32(e_E.KeyChar) = 13 And _
    Reports.AppState.User.Setting_TabOnEnter Then
      Support.cGen.SendTab()

      e_E.Handled = True
    End If

  End Sub

  Private Sub Form_Load(ByVal e_Sender As Object, ByVal e_E As System.EventArgs) Handles MyBase.Load

    ' Is the user allowed to modify?
    grpSSAN.Enabled = cs_dep_CanModify
    btnOK.Enabled = cs_dep_CanModify

  End Sub

#Region " Help "

  Private Sub btnHelp_Click(ByVal e_Sender As Object, ByVal e_E As System.EventArgs) Handles btnHelp.Click

    ShowHelp()

  End Sub

  Private Sub Form_HelpRequested(ByVal e_Sender As Object, ByVal Hlpev As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

    ' User pressed Context Sensitive Help key
    Hlpev.Handled = True
    ShowHelp()

  End Sub

  Private Sub ShowHelp()

    Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoMod_Federal")

  End Sub

#End Region

End Class
End Namespace
