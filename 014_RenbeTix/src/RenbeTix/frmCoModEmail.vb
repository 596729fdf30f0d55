Namespace RenbeTix
Public Class frmCoModEmail

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

  Private Sub btnOK_Click(ByVal e_Sender As System.Object, ByVal e_E As System.EventArgs) Handles btnOK.Click

    ' The text is saved as typed, blank included, and only from OK, so Cancel never writes
    ' anything.
    Reports.AppState.Session2.CompanyFormats.SaveSetting("Settings", "Email From Address", txt.Text)
    DialogResult = DialogResult.OK

  End Sub

  Private Sub btnCancel_Click(ByVal e_Sender As System.Object, ByVal e_E As System.EventArgs) Handles btnCancel.Click

    DialogResult = DialogResult.Cancel

  End Sub

End Class
End Namespace
