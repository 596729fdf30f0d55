Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Partial Public Class clsPMain

    ''' <summary>
    ''' Brings the main window in line with the program state. It runs at start-up and after a
    ''' company is opened, closed or deleted, after log-off, password, folder and identification
    ''' changes, and after the tech-support toggle: the caption, the company's program mode (saved
    ''' as "Program", "Mode" when the company closes), the report stacks, the recent companies, and
    ''' Close and Delete Company, and the menu items that stay hidden unless tech support is on or their feature is enabled.
    ''' </summary>
    Public Shared Sub Init()
        ShareSession()
        If AppState.Company.IsOpen Then
            AppState.MainForm.Text = AppState.Program.Name & " - " & AppState.Company.Name
            SetProgramMode(CType(CInt(AppState.Company.GetSetting("Program", "Mode", CStr(CInt(ProgramMode.Payroll)))), ProgramMode), False)
            StackMenuBuilder()
        Else
            AppState.MainForm.Text = AppState.Program.Name
            AppState.MainForm.mnuRpStack.MenuItems.Clear()
            AppState.MainForm.mnuRp1099Stack.MenuItems.Clear()
            AppState.MainForm.mnuRpStack.Enabled = False
            AppState.MainForm.mnuRp1099Stack.Enabled = False
        End If
        ' Close and Delete act on the open company: with none open they have nothing to act on.
        AppState.MainForm.mnuFileClose.Enabled = AppState.Company.IsOpen
        AppState.MainForm.mnuFileDelete.Enabled = AppState.Company.IsOpen
        AppState.MainForm.SetLastFour()

        Dim bTech As Boolean = AppState.Program.TechSupport
        AppState.MainForm.mnuSetupEFTPS.Visible = bTech
        AppState.MainForm.mnuSetupInvoicingSep.Visible = bTech Or AppState.Program.Feature(ProgramFeature.Invoicing)
        AppState.MainForm.mnuSetupInvoicing.Visible = bTech Or AppState.Program.Feature(ProgramFeature.Invoicing)
        AppState.MainForm.mnuActVALSANEX.Visible = bTech
        AppState.MainForm.mnuRpTM_Certified.Visible = bTech Or AppState.Program.Feature(ProgramFeature.CertifiedPayroll)
        AppState.MainForm.mnuRpPD_Overview.Visible = bTech
    End Sub

    ''' <summary>
    ''' Hands the program, the open company, the user and the main window to the shared classes
    ''' from N09S (Employee, Recipient ...), which read them through Payroll.AppSession.
    ''' </summary>
    Friend Shared Sub ShareSession()
        Global.Payroll.AppSession.mo_Application = AppState.Program
        Global.Payroll.AppSession.mo_Company = AppState.Company
        Global.Payroll.AppSession.mo_OperatorLogin = AppState.User
        Global.Payroll.AppSession.mo_Operator = AppState.Session
        Global.Payroll.AppSession.mo_MainForm = AppState.MainForm
    End Sub

End Class
End Namespace
