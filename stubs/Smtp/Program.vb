' STAND-IN mail server for RenbeTix (outside code that can't be had here: no SMTP server on this
' machine). The program's senders (invoices, pay summaries, remote-service notices, tech support)
' use System.Net.Mail.SmtpClient with the "Email" settings of File > System Settings > Email Setup;
' point SMTP Mail Server at 127.0.0.1 and Port at this server's port. Each message taken is written
' as one .eml file into the mail folder.
'
'   mono RenbeTixSmtp.exe [-port <n>] [-dir <folder>] [-user <name> -password <password>]
'     -port      port on 127.0.0.1 (default 2525)
'     -dir       folder for the .eml files (default Mail, under the current folder)
'     -user, -password   only this name and password are accepted, and mail is taken only after
'                        AUTH; without them AUTH accepts any name and mail needs no AUTH
' It serves until the process is stopped.
Imports System.IO

Public Module Program

    Public Function Main(ByVal args() As String) As Integer
        Dim port As Integer = 2525
        Dim mailDir As String = "Mail"
        Dim user As String = Nothing
        Dim password As String = Nothing
        Dim i As Integer = 0
        Try
            Do While i < args.Length
                Select Case args(i).ToLower.TrimStart("-"c, "/"c)
                    Case "port"
                        port = CInt(args(i + 1))
                    Case "dir"
                        mailDir = args(i + 1)
                    Case "user"
                        user = args(i + 1)
                    Case "password"
                        password = args(i + 1)
                    Case Else
                        Throw New ArgumentException("Unknown option " & args(i))
                End Select
                i += 2
            Loop
            If (user Is Nothing) <> (password Is Nothing) Then Throw New ArgumentException("-user and -password go together")
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Console.Error.WriteLine("usage: RenbeTixSmtp.exe [-port <n>] [-dir <folder>] [-user <name> -password <password>]")
            Return 2
        End Try

        Dim server As New SmtpServer(mailDir, port, user, password)
        Try
            server.Start()
        Catch ex As Exception
            Console.Error.WriteLine("Cannot listen on 127.0.0.1:" & port & ": " & ex.Message)
            Return 1
        End Try
        Console.WriteLine("RenbeTix SMTP stand-in on 127.0.0.1:{0}, mail to {1}{2}", server.Port, Path.GetFullPath(mailDir), If(user Is Nothing, "", ", AUTH required"))
        ' Serves until the process is stopped (kill <pid>, Ctrl+C).
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Return 0
    End Function

End Module
