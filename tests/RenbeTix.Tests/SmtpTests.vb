Imports System.IO
Imports System.Reflection
Imports RenbeTix.Common
Imports RenbeTix.Invoice
Imports RenbeTix.Smtp
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) invoice e-mail: InvoiceEmailSender.doEmail (Reports), as the invoice's Email
' button calls it, reads the "Email" program settings the Email Setup form saves (SMTP Server, Port,
' Authentication, User Name, Password), builds the invoice message and sends it with SmtpClient to
' the SMTP stand-in (stubs/Smtp, run in-process on a free 127.0.0.1 port, taking mail only after
' AUTH with its -user/-password). With Authentication None no credentials go out and the send fails.
Public Class SmtpTests
    Inherits AcmeCompanyTests

    Private ReadOnly mo_Smtp As SmtpServer

    ''' <summary>
    ''' Company "Acme" (AcmeCompanyTests) with the invoice tables (008) and one company invoice line,
    ''' a 110.00 fee; the SMTP stand-in running.
    ''' </summary>
    Public Sub New()
        mo_Smtp = New SmtpServer(Path.Combine(ms_Folder, "Mail"), 0, "bureau", "pw")
        mo_Smtp.Start()
        Call New cInvoice(AppState.Program).AddCommonTables()
        Call New cInvoice(AppState.Session).AddCoTables()
        Dim lo_Item As New cInCoItem
        lo_Item.Calculation = cEnum.InCalculation.Fixed
        lo_Item.Amount = 110
        lo_Item.ApplyToTotal = True
        lo_Item.ListPosition = 1
        lo_Item.Save()
    End Sub

    Public Overrides Sub Dispose()
        mo_Smtp.Stop()
        MyBase.Dispose()
    End Sub

    Private Function SendInvoice(ByVal ai_Auth As Integer) As String
        AppState.Program.SaveSetting("Invoice", "Bureau Email", "bureau@example.test")
        AppState.Program.SaveSetting("Email", "SMTP Server", "127.0.0.1")
        AppState.Program.SaveSetting("Email", "Port", CStr(mo_Smtp.Port))
        AppState.Program.SaveSetting("Email", "Authentication", CStr(ai_Auth))
        AppState.Program.SaveSetting("Email", "User Name", "bureau")
        AppState.Program.SaveSetting("Email", "Password", "pw")
        AppState.Company.SaveSetting("Invoice", "Email To", "client@example.test; boss@example.test")
        AppState.Company.SaveSetting("Invoice", "Email Subject", "Text Number")
        AppState.Company.SaveSetting("Invoice", "Email Text", "Invoice")
        Dim lo_In As New cIn
        lo_In.Calculate()
        lo_In.Save()
        Dim lo_Sender As New InvoiceEmailSender
        Dim lo_Do As MethodInfo = GetType(InvoiceEmailSender).GetMethod("doEmail", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' The invoice menu hands the sender the invoice's Id.
        Return CStr(lo_Do.Invoke(lo_Sender, New Object() {lo_In.Id}))
    End Function

    <Fact>
    Public Sub InvoiceGoesOutThroughTheEmailSettings()
        Assert.Equal("Sent OK", SendInvoice(1))
        Dim la_Files() As String = Directory.GetFiles(mo_Smtp.MailDir, "*.eml")
        Assert.Single(la_Files)
        Dim ls_Eml As String = File.ReadAllText(la_Files(0))
        Assert.Contains("with ESMTPA", ls_Eml)
        Assert.Contains("X-Envelope-To: client@example.test, boss@example.test", ls_Eml)
        Assert.Matches("(?m)^Subject: Invoice \d+\r?$", ls_Eml)
    End Sub

    <Fact>
    Public Sub NoAuthenticationSendsNoCredentials()
        ' Mono's SmtpClient keeps the reply line's CR in its message.
        Assert.Equal("Failed: 530 5.7.0 Authentication required", SendInvoice(0).TrimEnd())
        Assert.Empty(Directory.GetFiles(mo_Smtp.MailDir, "*.eml"))
    End Sub

    <Fact>
    Public Sub ANewRemoteClientIsMailedAPasswordOfItsOwn()
        ' The remote data service stand-in on free ports, holding the bureau's account, and a mail
        ' server that asks for no sign-in.
        Dim la_Ports(2) As Integer
        For li_Port As Integer = 0 To 2
            Dim lo_Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            lo_Probe.Start() : la_Ports(li_Port) = CType(lo_Probe.LocalEndpoint, Net.IPEndPoint).Port : lo_Probe.Stop()
        Next
        Dim lo_Services As New RenbeTix.WebServices.Services(Path.Combine(ms_Folder, "Services"))
        lo_Services.AddUser("psr", "bureau", "Secret1", New Dictionary(Of String, String) From {{"CustomerNo", "1001"}, {"FirstName", "Bea"}, {"LastName", "Bureau"}})
        lo_Services.Start(la_Ports(0), la_Ports(1), la_Ports(2))
        Dim lo_Smtp As New SmtpServer(Path.Combine(ms_Folder, "OpenMail"), 0)
        lo_Smtp.Start()
        Try
            AppState.Program.SaveSetting("Email", "SMTP Server", "127.0.0.1")
            AppState.Program.SaveSetting("Email", "Port", CStr(lo_Smtp.Port))
            AppState.Company.SaveSetting("Settings", "Email From Address", "bureau@example.test")
            RenbeTix.AppSession.Init()
            RenbeTix.AppSession.Service.Url = RenbeTix.AppSession.Service.Url.Replace(":8401/", ":" & la_Ports(0) & "/")
            RenbeTix.AppSession.CurrentUser = RenbeTix.AppSession.Service.User_SignIn("bureau", "Secret1")
            RenbeTix.AppSession.CurrentUserValid = True

            ' Add Client, with the new client the client list hands the form; "Client Added" is answered OK.
            Using lo_Form As New RenbeTix.frmRmUserMod(New RenbeTix.About.PSR.cUser With {.CustomerNo = 1001, .Password = "PASSWORD"})
                Invoke(lo_Form, "OnLoad", EventArgs.Empty)
                CType(Field(lo_Form, "txtUserName"), System.Windows.Forms.TextBox).Text = "annlee"
                CType(Field(lo_Form, "txtLastName"), System.Windows.Forms.TextBox).Text = "Lee"
                CType(Field(lo_Form, "txtEmail"), System.Windows.Forms.TextBox).Text = "ann@example.test"
                Dim lo_Timer As New System.Windows.Forms.Timer With {.Interval = 200}
                AddHandler lo_Timer.Tick, Sub()
                                              For Each lo_Open As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToList()
                                                  If lo_Open IsNot lo_Form AndAlso lo_Open.Modal Then lo_Open.DialogResult = System.Windows.Forms.DialogResult.OK : Exit For
                                              Next
                                          End Sub
                lo_Timer.Start()
                Invoke(Field(lo_Form, "btnOK"), "OnClick", EventArgs.Empty)
                lo_Timer.Stop()
            End Using

            ' The mailed password is the new client's own, and signs it in.
            Dim ls_Password As String = Text.RegularExpressions.Regex.Match(File.ReadAllText(Directory.GetFiles(lo_Smtp.MailDir, "*.eml").Single()), "Password: (\S+)").Groups(1).Value
            Assert.NotEqual("PASSWORD", ls_Password)
            Assert.Equal(RenbeTix.PSR.Result.OK, CType(RenbeTix.AppSession.Service.User_SignIn("annlee", ls_Password).Result, RenbeTix.PSR.Result))
        Finally
            RenbeTix.AppSession.Service = Nothing
            lo_Smtp.Stop()
            lo_Services.Stop()
        End Try
    End Sub
End Class
