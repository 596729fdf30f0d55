Imports System.IO
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Xunit

' 014_RenbeTix, N09P's core: the Payroll / Form 1099 mode switch (clsPMain.SetProgramMode), opening
' a company through clsCMain, and the main window (frmMain) with its menus and toolbars. The tests
' begin behind the activation check: they make the program state (Reports.AppState) directly and
' never run clsPMain.Main. Forms need a display (xvfb-run). The main window shown is disposed,
' never closed (closing it ends the program), and a fresh one left in its place.
Public Class N09PTests
    Implements IDisposable

    Private ReadOnly ms_Folder As String

    Public Sub New()
        ms_Folder = Path.Combine(Path.GetTempPath(), "N09PTests_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(ms_Folder)
        Reports.AppState.Program = New cProgram
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Reports.AppState.Company.IsOpen Then Reports.AppState.Company.Close()
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    <Fact>
    Public Sub SetProgramModeSwitchesTheMenusBetweenPayrollAndForm1099()
        Dim lo_Main As frmMain = Reports.AppState.MainForm

        clsPMain.SetProgramMode(cEnum.ProgramMode.Form1099, False)
        Assert.Equal(cEnum.ProgramMode.Form1099, Reports.AppState.Program.ProgramMode)
        Assert.False(lo_Main.mnuReports.Visible)
        Assert.True(lo_Main.mnuReports1099.Visible)
        Assert.False(lo_Main.mnuSetupEm.Visible)
        Assert.True(lo_Main.mnuSetupRc.Visible)
        Assert.True(lo_Main.mnuImForm1099.Visible)
        Assert.Equal("Switch to Payroll Mode", lo_Main.mnuMode.Text)
        Assert.Equal("Electronic Filing Transmitter...", lo_Main.mnuSetupMMSubmitter.Text)

        clsPMain.SetProgramMode(cEnum.ProgramMode.Payroll, False)
        Assert.Equal(cEnum.ProgramMode.Payroll, Reports.AppState.Program.ProgramMode)
        Assert.True(lo_Main.mnuReports.Visible)
        Assert.False(lo_Main.mnuReports1099.Visible)
        Assert.True(lo_Main.mnuSetupEm.Visible)
        Assert.False(lo_Main.mnuSetupRc.Visible)
        Assert.False(lo_Main.mnuImForm1099.Visible)
        Assert.Equal("Switch to Form 1099 Mode", lo_Main.mnuMode.Text)
        Assert.Equal("Electronic Filing Submitter...", lo_Main.mnuSetupMMSubmitter.Text)
    End Sub

    ''' <summary>
    ''' A common database and a company file made by the program's own code (007), the company
    ''' entered in the list as Open Company does, then opened by Id.
    ''' </summary>
    Private Function MakeCompany(ByVal as_Name As String) As Integer
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        Reports.AppState.Program.Persisted.JETCommonFolder = ms_Folder
        Assert.True(Reports.AppState.Program.SetCmnConnection())
        Reports.AppState.User = New cUser(1, Reports.AppState.Program.Connection)
        Dim ls_File As String = Path.Combine(ms_Folder, as_Name & ".D09")
        Assert.Equal(cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet(as_Name, "3.09.2.04", ls_File))
        Reports.CompanyData.SaveCompany(as_Name, ls_File, 0, "", Reports.AppState.Program.Connection)
        Dim lo_Cnn As OleDb.OleDbConnection = Reports.AppState.Program.Connection
        lo_Cnn.Open()
        Try
            Dim lo_Cmd As New OleDb.OleDbCommand("SELECT Id FROM aCompany WHERE FileSpec = ?", lo_Cnn)
            lo_Cmd.Parameters.AddWithValue("?", ls_File)
            Return CInt(lo_Cmd.ExecuteScalar())
        Finally
            lo_Cnn.Close()
        End Try
    End Function

    <Fact>
    Public Sub OpeningACompanyThroughClsCMainSetsTheProgramsCompany()
        Dim li_Id As Integer = MakeCompany("Acme")

        Assert.Equal(cEnum.OpenCoResults.Open, clsCMain.OpenCompany(cEnum.OpenCoCaller.ECoRestart, li_Id, ""))
        Assert.True(Reports.AppState.Company.IsOpen)
        Assert.Equal(li_Id, Reports.AppState.Company.Id)
        Assert.Equal("Acme", Reports.AppState.Company.Name)
        Assert.Equal("Acme", Reports.AppState.Session.Co.Name)
        ' A second request for the open company is answered without opening it again.
        Dim lo_Open As Reports.CompanyData = Reports.AppState.Company
        Assert.Equal(cEnum.OpenCoResults.AlreadyOpen, clsCMain.OpenCompany(cEnum.OpenCoCaller.ECoRestart, li_Id, ""))
        Assert.Same(lo_Open, Reports.AppState.Company)
    End Sub

    <Fact>
    Public Sub ACompanyThatCannotBeOpenedLeavesTheProgramsCompanyAsItWas()
        Dim li_Id As Integer = MakeCompany("Acme")
        Dim lo_Before As Reports.CompanyData = Reports.AppState.Company

        Assert.Equal(cEnum.OpenCoResults.FailedToOpen, clsCMain.OpenCompany(cEnum.OpenCoCaller.ECoRestart, li_Id + 1, ""))
        Assert.Equal(cEnum.OpenCoResults.FailedToOpen, clsCMain.OpenCompany(cEnum.OpenCoCaller.Open, 0, Path.Combine(ms_Folder, "Missing.D09")))
        Assert.Same(lo_Before, Reports.AppState.Company)
    End Sub

    <Fact>
    Public Sub TheMainWindowOpensWithItsMenusAndToolbars()
        Dim lo_Main As frmMain = Reports.AppState.MainForm
        lo_Main.Text = Reports.AppState.Program.Name
        clsPMain.SetProgramMode(cEnum.ProgramMode.Payroll, False)
        lo_Main.Show()
        Try
            Application.DoEvents()

            Assert.True(lo_Main.Visible)
            Assert.True(lo_Main.IsMdiContainer)
            Assert.NotNull(lo_Main.Menu)
            Assert.Equal(8, lo_Main.Menu.MenuItems.Count)
            Assert.True(lo_Main.pnlToolbarPayroll.Visible)
            Assert.False(lo_Main.pnlToolBar1099.Visible)

            clsPMain.SetProgramMode(cEnum.ProgramMode.Form1099, False)
            Application.DoEvents()
            Assert.False(lo_Main.pnlToolbarPayroll.Visible)
            Assert.True(lo_Main.pnlToolBar1099.Visible)
        Finally
            lo_Main.Dispose()
            Reports.AppState.MainForm = New frmMain
        End Try
    End Sub

    <Fact>
    Public Sub ACompanyTheUserMayNotOpenLeavesTheOpenCompanysPermissions()
        Dim li_Id As Integer = MakeCompany("Acme")
        Assert.Equal(cEnum.OpenCoResults.Open, clsCMain.OpenCompany(cEnum.OpenCoCaller.StartPayroll, li_Id, ""))
        ' A second company whose permissions take Open Company away from this user.
        Dim ls_File As String = Path.Combine(ms_Folder, "Bolt.D09")
        Assert.Equal(cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Bolt", "3.09.2.04", ls_File))
        Dim lo_Cnn As OleDb.OleDbConnection = Reports.AppState.Program.Connection
        Reports.CompanyData.SaveCompany("Bolt", ls_File, 0, "", lo_Cnn)
        lo_Cnn.Open()
        Dim li_Bolt As Integer = CInt(New OleDb.OleDbCommand("SELECT MAX(Id) FROM aCompany", lo_Cnn).ExecuteScalar())
        lo_Cnn.Close()
        Dim lo_Perm As New cPermissions(lo_Cnn, li_Bolt, Reports.AppState.User.Id)
        lo_Perm.Checked(cEnum.UserPermission.OpenCompany) = False
        lo_Perm.Save(lo_Cnn)

        Assert.Equal(cEnum.OpenCoResults.NoPermission, clsCMain.OpenCompany(cEnum.OpenCoCaller.StartPayroll, li_Bolt, ""))
        Assert.Equal(li_Id, Reports.AppState.Company.Id)
        Assert.True(Reports.AppState.Permissions.Checked(cEnum.UserPermission.OpenCompany))
    End Sub

    <Fact>
    Public Sub CompanyPermissionsOpenOnTheFirstCompanyWhenNoCompanyIsOpen()
        ' A company on file, none open.
        MakeCompany("Acme")
        Reports.AppState.Company = New Reports.CompanyData
        Dim lo_Form As New frmUserPermissions
        Try
            lo_Form.LoadUser(Reports.AppState.User)
            Assert.Equal(0, lo_Form.cbo.SelectedIndex)
        Finally
            lo_Form.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PasswordOptionsWithNoCompanyOnFileProcessNoCompany()
        ' A new common database, before any company is made.
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        Reports.AppState.Program.Persisted.JETCommonFolder = ms_Folder
        Assert.True(Reports.AppState.Program.SetCmnConnection())
        Reports.AppState.Session.Pg = Reports.AppState.Program
        Using lo_Form As New frmMainPasswordOption
            GetType(frmMainPasswordOption).GetMethod("ProcessCompanies", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lo_Form, New Object() {cEnum.PasswordOption.None})
        End Using
        Assert.False(Reports.AppState.Company.IsOpen)
    End Sub

End Class
