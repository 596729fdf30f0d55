Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) Time-on-Line manager against the Time-on-Line service (its stand-in from
' stubs/WebServices on 127.0.0.1:8403): the Add Company wizard puts a company with two employees
' on the service, the manager's Employees tab sends both and lists them back from the service, and
' the Appearance tab shows the new company's colours and saves a scheme.
Public Class TimeOnLineTests
    Inherits AcmeCompanyTests

    Private ReadOnly mo_Services As RenbeTix.WebServices.Services

    ''' <summary>A company "Acme" made by 007 and opened as the program opens one; the service with one customer.</summary>
    Public Sub New()
        ' No main window here: the wizard and the manager open on their own.
        AppState.Session.fPrimary = Nothing

        mo_Services = New RenbeTix.WebServices.Services(Path.Combine(ms_Folder, "Services"))
        mo_Services.AddUser("tol", "5150", "tolpass", New Dictionary(Of String, String))
        mo_Services.Start(8401, 8402, 8403)
    End Sub

    Public Overrides Sub Dispose()
        For Each lo_Form As Form In Application.OpenForms.Cast(Of Form).ToList()
            lo_Form.Close()
        Next
        cVALSANEX.Service = Nothing
        cVALSANEX.CurrentUserIsValid = False
        mo_Services.Stop()
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub ManagerListsTheSentEmployeesAndSavesAColourScheme()
        For Each ls_Name As String() In {New String() {"1", "Lee", "Ann"}, New String() {"2", "Kent", "Bob"}}
            Dim lo_Em As New Employee(ls_Name(0), 0, "")
            lo_Em.Name.Last = ls_Name(1)
            lo_Em.Name.First = ls_Name(2)
            lo_Em.Save()
        Next
        ' Signed in as frmVALSANEX_SignIn signs in; no Time-on-Line company yet, so the menu opens the wizard.
        cVALSANEX.Init()
        cVALSANEX.CurrentUser = cVALSANEX.Service.User_LogInPayroll(5150, "tolpass")
        cVALSANEX.CurrentUserIsValid = True
        Assert.Equal(0, cVALSANEX.Service.User_LogInPayroll_Company(AppState.Session.Co.GetSetting("Identification", "Remote GUID", "")))
        Dim lo_Wizard As New frmVALSANEX_AddCompanyWizard
        lo_Wizard.Show()
        lo_Wizard.btnAdd.PerformClick()
        Dim lo_Manager As frmVALSANEX_Manager = Application.OpenForms.OfType(Of frmVALSANEX_Manager)().Single()

        lo_Manager.MainTabs.SelectedTab = lo_Manager.tabEmployees
        Assert.Empty(lo_Manager.lstEmployees_TimeOnLine.Items)
        For li_Index As Integer = 0 To 1
            lo_Manager.lstEmployees_Payroll.SelectedIndex = li_Index
            lo_Manager.btnEmployees_Update.PerformClick()
        Next
        Dim ls_Listed As List(Of String) = lo_Manager.lstEmployees_TimeOnLine.Items.Cast(Of VALSANEX.cListItem)().Select(Function(i) i.Display).ToList()
        Assert.Equal(2, ls_Listed.Count)
        Assert.Contains(ls_Listed, Function(s) s.StartsWith("Kent, Bob"))
        Assert.Contains(ls_Listed, Function(s) s.StartsWith("Lee, Ann"))

        ' Desert Brown, then OK saves the company on the service.
        lo_Manager.MainTabs.SelectedTab = lo_Manager.tabAppearance
        lo_Manager.cboColors.SelectedIndex = 2
        lo_Manager.btnOK.PerformClick()
        Assert.Equal("FF492F14", cVALSANEX.Service.Company_Load(cVALSANEX.CurrentUser.IdCompany).Color_Header)
    End Sub
End Class
