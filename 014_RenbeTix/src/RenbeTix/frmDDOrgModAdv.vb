#Region " frmDDOrgModAdv.vb, v1.0.0.0, 10/2/2004 "
Imports System.IO

Namespace RenbeTix
Partial Public Class frmDDOrgModAdv
    ' ***************************************************************************************************
    ' * This form is NOT a general purpose form intended for wide use by all the modules.  Because it's *
    ' * so highly specific to direct deposit filings it has intentionally not been inheirited from the  *
    ' * common base form (core.frmModule) that most forms in this program inherit from.                 *
    ' ***************************************************************************************************
    '
    ' ***************************************************************************************************
    ' * Purpose: A form to house the advanced direct deposit ACH file settings.                          *
    ' *                                                                                                 *
    ' * Accepts: Nothing.                                                                               *
    ' *                                                                                                 *
    ' * Returns: Nothing.                                                                               *
    ' *                                                                                                 *
    ' * Part of: DirectDeposits                                                                         *
    ' *                                                                                                 *
    ' ***************************************************************************************************

  	#Region " Windows Form Designer generated code "
  	
    Public Sub New()
      MyBase.New()
      'This call is required by the Windows Form Designer.
      InitializeComponent()
      'Add any initialization after the InitializeComponent() call
    End Sub
  #End Region

#Region " Custom Methods "
    ''' <summary>
    ''' Prefills the browse dialog with the current file name and writes back the chosen name
    ''' when the user confirms the dialog.
    ''' </summary>
    Private Sub btnHeaderFileSpec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHeaderFileSpec.Click
      '
      ' * PURPOSE: This procedure handles the browse button which lets the user pick the header file.
      '
      Dim s As String
      Dim dlg As OpenFileDialog
      Try
        ' GetFileName throws on a path with invalid characters, so fall back to a default name. An
        ' empty text box gives an empty name, not the fallback.
        s = System.IO.Path.GetFileName(Me.txtHeaderFileSpec.Text)
      Catch
        s = "Payroll.dat"
      End Try
      Try
        dlg = New OpenFileDialog
        dlg.Title = "Direct Deposit Header File"
        dlg.InitialDirectory = Reports.AppState.RegistrySettings.Persisted.JETCommonFolder
        dlg.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        dlg.FilterIndex = 0
        ' Only the file name is prefilled; the folder always comes from the persisted common
        ' folder setting.
        dlg.FileName = s
        dlg.DefaultExt = "txt"
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
          Me.txtHeaderFileSpec.Text = dlg.FileName
        End If
      Catch
      Finally
        dlg = Nothing
      End Try
    End Sub
    Private Sub chkUseHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseHeader.CheckedChanged
      '
      ' * PURPOSE: This procedure handles the chedkbox for the use header which controls if the header is used.
      '
      Me.txtHeaderFileSpec.Enabled = Me.chkUseHeader.Checked
      ' Both controls start disabled, so they stay disabled until the box is checked. A caller
      ' that checks the box before showing the form also triggers this handler.
      Me.btnHeaderFileSpec.Enabled = Me.chkUseHeader.Checked
    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
      '
      ' * PURPOSE: This procedure handles the ok button for this form.
      '
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      '
      ' * PURPOSE: This procedure handles the cancel button for this form.
      '
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      ' Esc also reaches this handler, because this button is the form's CancelButton.
      Me.Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      '
      ' * PURPOSE: This procedure handles the help button which shows help for this form.
      '
      ShowHelp()
    End Sub
    Private Sub Form_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
      '
      ' * PURPOSE: This procedure handles the Help context event for this window.
      '
      hlpevent.Handled = True
      ShowHelp()
    End Sub
    Private Sub ShowHelp()
      '
      ' * PURPOSE: This procedure show the help topic for this form.
      '
      Const HELP_KEY_TOPIC As String = "DDOriginator"
      '
      RenbeTix.Support.cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, System.Windows.Forms.Form), HELP_KEY_TOPIC)
    End Sub
#End Region

End Class
End Namespace
#End Region ' frmDDOrgModAdv.vb v1.0.0.0
