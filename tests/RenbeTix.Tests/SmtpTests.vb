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
End Class
