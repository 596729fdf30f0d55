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
      ' A new company takes the scheme the manager's "save as default" link keeps in the program
      ' settings (same keys), RenbeTix Blue until one is saved.
      Dim loColors As cVALSANEX_Support.ColorScheme = cVALSANEX_Support.CreateNavyTheme()
      loCompany.Color_Header = AppState.Session.Pg.GetSetting("VALSANEX", "Color Header", loColors.Primary)
      loCompany.Color_HeaderText = AppState.Session.Pg.GetSetting("VALSANEX", "Color Header Text", loColors.PrimaryText)
      loCompany.Color_Body = AppState.Session.Pg.GetSetting("VALSANEX", "Color Background", loColors.Accent)
      loCompany.Color_BodyText = AppState.Session.Pg.GetSetting("VALSANEX", "Color Button Text", loColors.Text)
      loCompany.Color_Border = AppState.Session.Pg.GetSetting("VALSANEX", "Color Border", loColors.Emphasis)
      loCompany.Color_BorderText = AppState.Session.Pg.GetSetting("VALSANEX", "Color Border Text", loColors.EmphasisText)
      loCompany.Color_Control = AppState.Session.Pg.GetSetting("VALSANEX", "Color Control", loColors.Background)
      loCompany.Color_ControlText = AppState.Session.Pg.GetSetting("VALSANEX", "Color Control Text", loColors.Shadow)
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
