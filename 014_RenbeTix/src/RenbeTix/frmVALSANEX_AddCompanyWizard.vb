Imports Reports
Imports RenbeTix.VALSANEX

Namespace RenbeTix
''' <summary>
''' Opened by Activities > Time-on-Line Manager when the signed-in user has no Time-on-Line company
''' for the open company (User_LogInPayroll_Company gave 0). Add creates the company on the service,
''' ties it to the company's "Remote GUID", and opens the manager on it.
''' </summary>
Public Class frmVALSANEX_AddCompanyWizard

   Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      txtCoName.Text = AppState.Session.Co.Name
   End Sub

   Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.Close()
   End Sub

   Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
      Dim lsGUID As String
      Dim loCompany As New cCompany
      Dim loSetting As New cSettingItem

      If txtCoName.Text.Trim = "" Then
         MessageBox.Show("Please enter the company name.", "Company Name Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
         txtCoName.Focus()
         Exit Sub
      End If

      ' The company's Remote GUID is what User_LogInPayroll_Company and Company_GetId look it up by;
      ' a company without one gets one here, as the remote data system does.
      lsGUID = AppState.Session.Co.GetSetting("Identification", "Remote GUID", "")
      If lsGUID = "" Then
         lsGUID = Guid.NewGuid.ToString
         AppState.Session.Co.SaveSetting("Identification", "Remote GUID", lsGUID)
      End If

      Cursor.Current = Cursors.WaitCursor
      loCompany.Id = 0
      loCompany.CompanyName = txtCoName.Text.Trim
      If cVALSANEX.Service.Company_Save(loCompany) <> Result.Added Then
         Cursor.Current = Cursors.Default
         MessageBox.Show("The company could not be added to RenbeTix Time-on-Line.", "Add Company Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Exit Sub
      End If
      loSetting.Section = "Identification"
      loSetting.Key = "Remote GUID"
      loSetting.Value = lsGUID
      cVALSANEX.Service.Company_SaveSetting(New cSettingItem() {loSetting})
      cVALSANEX.CurrentUser.IdCompany = cVALSANEX.Service.Company_GetId(lsGUID)
      Cursor.Current = Cursors.Default

      If cVALSANEX.CurrentUser.IdCompany = 0 Then
         MessageBox.Show("The company could not be added to RenbeTix Time-on-Line.", "Add Company Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         Exit Sub
      End If

      Dim f As New frmVALSANEX_Manager
      f.MdiParent = AppState.Session.fPrimary
      f.Show()
      Me.Close()
   End Sub

End Class
End Namespace
