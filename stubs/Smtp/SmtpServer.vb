' STAND-IN mail server for RenbeTix (outside code that can't be had here: no SMTP server on this
' machine). Speaks the part of SMTP (RFC 5321) that System.Net.Mail.SmtpClient uses: EHLO/HELO,
' AUTH LOGIN and AUTH PLAIN, MAIL FROM, RCPT TO, DATA (with dot-unstuffing), RSET, NOOP, QUIT.
' STARTTLS is not offered (the program's senders never set EnableSsl). Each message taken is
' written as one .eml file (the message as sent, behind Return-Path, X-Envelope-To and Received
' lines) into the mail folder.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>The server: one listener on 127.0.0.1, one thread per connection.</summary>
Public Class SmtpServer
    Private mMailDir As String
    Private mPort As Integer
    Private mUser As String
    Private mPassword As String
    Private mListener As TcpListener
    Private Shared mCount As Integer

    ''' <summary>Port 0 takes a free port (read Port after Start). With user Nothing any AUTH
    ''' name and password is accepted and mail needs no AUTH.</summary>
    Public Sub New(ByVal mailDir As String, ByVal port As Integer, Optional ByVal user As String = Nothing, Optional ByVal password As String = Nothing)
        mMailDir = mailDir
        mPort = port
        mUser = user
        mPassword = password
    End Sub

    Public ReadOnly Property Port() As Integer
        Get
            Return mPort
        End Get
    End Property

    Public ReadOnly Property MailDir() As String
        Get
            Return mMailDir
        End Get
    End Property

    Public Sub Start()
        Directory.CreateDirectory(mMailDir)
        mListener = New TcpListener(IPAddress.Loopback, mPort)
        mListener.Start()
        mPort = CType(mListener.LocalEndpoint, IPEndPoint).Port
        Dim t As New Thread(AddressOf AcceptLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        If mListener IsNot Nothing Then mListener.Stop()
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient
            Try
                client = mListener.AcceptTcpClient()
            Catch ex As Exception
                Exit Do ' the listener was stopped
            End Try
            Dim t As New Thread(AddressOf Serve)
            t.IsBackground = True
            t.Start(client)
        Loop
    End Sub

    Private Sub Serve(ByVal state As Object)
        Dim client As TcpClient = CType(state, TcpClient)
        Try
            client.ReceiveTimeout = 300000
            Using stream As NetworkStream = client.GetStream()
                Dim session As New SmtpSession(Me, New BufferedStream(stream), stream)
                session.Run()
            End Using
        Catch ex As IOException
            ' the client went away
        Catch ex As SocketException
        Finally
            client.Close()
        End Try
    End Sub

    Friend Function CheckLogin(ByVal user As String, ByVal password As String) As Boolean
        If mUser Is Nothing Then Return True
        Return String.Equals(user, mUser, StringComparison.Ordinal) AndAlso String.Equals(password, mPassword, StringComparison.Ordinal)
    End Function

    Friend ReadOnly Property AuthRequired() As Boolean
        Get
            Return mUser IsNot Nothing
        End Get
    End Property

    ''' <summary>Writes the message into the mail folder; returns the file's name.</summary>
    Friend Function SaveMessage(ByVal helo As String, ByVal authUser As String, ByVal from As String, ByVal recipients As List(Of String), ByVal data As Byte()) As String
        Dim n As Integer = Interlocked.Increment(mCount)
        Dim now As DateTimeOffset = DateTimeOffset.Now
        Dim name As String = now.ToString("yyyyMMdd-HHmmss-fff", Globalization.CultureInfo.InvariantCulture) & "-" & n & ".eml"
        Dim offset As TimeSpan = now.Offset
        Dim zone As String = If(offset < TimeSpan.Zero, "-", "+") & offset.Duration.ToString("hhmm")
        Dim head As New StringBuilder
        head.Append("Return-Path: <" & from & ">" & vbCrLf)
        head.Append("X-Envelope-To: " & String.Join(", ", recipients.ToArray) & vbCrLf)
        head.Append("Received: from " & helo & " ([127.0.0.1]) by 127.0.0.1 (RenbeTix SMTP stand-in) with " & If(authUser Is Nothing, "ESMTP", "ESMTPA") & "; " & _
                    now.ToString("ddd, dd MMM yyyy HH:mm:ss ", Globalization.CultureInfo.InvariantCulture) & zone & vbCrLf)
        Dim temp As String = Path.Combine(mMailDir, name & ".tmp")
        Using f As New FileStream(temp, FileMode.Create, FileAccess.Write)
            Dim h As Byte() = SmtpSession.Latin1.GetBytes(head.ToString)
            f.Write(h, 0, h.Length)
            f.Write(data, 0, data.Length)
        End Using
        File.Move(temp, Path.Combine(mMailDir, name))
        Console.WriteLine("{0:HH:mm:ss} {1}: from <{2}> to {3} ({4} bytes)", now, name, from, String.Join(", ", recipients.ToArray), data.Length)
        Return name
    End Function
End Class

''' <summary>One connection: reads command lines and answers them.</summary>
Friend Class SmtpSession
    ' Latin-1 maps each byte to one char and back, so the message's bytes are kept as sent.
    Friend Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Private mServer As SmtpServer
    Private mIn As Stream
    Private mOut As Stream
    Private mHelo As String
    Private mAuthUser As String
    Private mFrom As String
    Private mRecipients As New List(Of String)

    Friend Sub New(ByVal server As SmtpServer, ByVal input As Stream, ByVal output As Stream)
        mServer = server
        mIn = input
        mOut = output
    End Sub

    Friend Sub Run()
        Reply("220 127.0.0.1 RenbeTix SMTP stand-in ready")
        Do
            Dim line As String = ReadLine()
            If line Is Nothing Then Exit Do
            Dim verb As String = line
            Dim arg As String = ""
            Dim sp As Integer = line.IndexOf(" "c)
            If sp >= 0 Then
                verb = line.Substring(0, sp)
                arg = line.Substring(sp + 1).Trim
            End If
            Select Case verb.ToUpperInvariant
                Case "EHLO"
                    If arg.Length = 0 Then Reply("501 5.5.4 EHLO needs a domain") : Continue Do
                    mHelo = arg
                    Reset()
                    Reply("250-127.0.0.1 Hello " & arg)
                    Reply("250 AUTH LOGIN PLAIN")
                Case "HELO"
                    If arg.Length = 0 Then Reply("501 5.5.4 HELO needs a domain") : Continue Do
                    mHelo = arg
                    Reset()
                    Reply("250 127.0.0.1 Hello " & arg)
                Case "AUTH"
                    DoAuth(arg)
                Case "MAIL"
                    DoMail(arg)
                Case "RCPT"
                    DoRcpt(arg)
                Case "DATA"
                    DoData()
                Case "RSET"
                    Reset()
                    Reply("250 2.0.0 OK")
                Case "NOOP"
                    Reply("250 2.0.0 OK")
                Case "QUIT"
                    Reply("221 2.0.0 Bye")
                    Exit Do
                Case Else
                    Reply("502 5.5.2 Command not implemented")
            End Select
        Loop
    End Sub

    Private Sub Reset()
        mFrom = Nothing
        mRecipients.Clear()
    End Sub

    Private Sub DoAuth(ByVal arg As String)
        If mHelo Is Nothing Then Reply("503 5.5.1 Send EHLO first") : Return
        If mAuthUser IsNot Nothing Then Reply("503 5.5.1 Already authenticated") : Return
        If mFrom IsNot Nothing Then Reply("503 5.5.1 AUTH not allowed during a mail transaction") : Return
        Dim parts() As String = arg.Split(New Char() {" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length = 0 Then Reply("501 5.5.4 AUTH needs a mechanism") : Return
        Dim user As String
        Dim password As String
        Try
            Select Case parts(0).ToUpperInvariant
                Case "LOGIN"
                    If parts.Length > 1 Then
                        user = Decode(parts(1))
                    Else
                        user = Challenge("VXNlcm5hbWU6") ' "Username:"
                        If user Is Nothing Then Return
                    End If
                    password = Challenge("UGFzc3dvcmQ6") ' "Password:"
                    If password Is Nothing Then Return
                Case "PLAIN"
                    Dim s As String
                    If parts.Length > 1 Then
                        s = Decode(parts(1))
                    Else
                        s = Challenge("")
                        If s Is Nothing Then Return
                    End If
                    ' authorization id NUL user NUL password
                    Dim f() As String = s.Split(ChrW(0))
                    If f.Length <> 3 Then Reply("501 5.5.2 Bad PLAIN response") : Return
                    user = f(1)
                    password = f(2)
                Case Else
                    Reply("504 5.5.4 Unrecognized authentication type")
                    Return
            End Select
        Catch ex As FormatException
            Reply("501 5.5.2 Cannot decode response")
            Return
        End Try
        If mServer.CheckLogin(user, password) Then
            mAuthUser = user
            Reply("235 2.7.0 Authentication successful")
        Else
            Reply("535 5.7.8 Authentication credentials invalid")
        End If
    End Sub

    ''' <summary>Sends a 334 challenge and returns the decoded answer; Nothing when the client
    ''' cancels ("*"), after answering it.</summary>
    Private Function Challenge(ByVal text As String) As String
        Reply("334 " & text)
        Dim answer As String = ReadLine()
        If answer Is Nothing Then Throw New IOException("connection closed")
        If answer.Trim = "*" Then Reply("501 5.7.0 Authentication cancelled") : Return Nothing
        Return Decode(answer.Trim)
    End Function

    Private Shared Function Decode(ByVal base64 As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(base64))
    End Function

    Private Sub DoMail(ByVal arg As String)
        If mHelo Is Nothing Then Reply("503 5.5.1 Send EHLO or HELO first") : Return
        If mServer.AuthRequired AndAlso mAuthUser Is Nothing Then Reply("530 5.7.0 Authentication required") : Return
        If mFrom IsNot Nothing Then Reply("503 5.5.1 Sender already given") : Return
        Dim address As String = PathArg(arg, "FROM:")
        If address Is Nothing Then Reply("501 5.5.4 Syntax: MAIL FROM:<address>") : Return
        mFrom = address
        Reply("250 2.1.0 OK")
    End Sub

    Private Sub DoRcpt(ByVal arg As String)
        If mFrom Is Nothing Then Reply("503 5.5.1 Need MAIL first") : Return
        Dim address As String = PathArg(arg, "TO:")
        If address Is Nothing OrElse address.Length = 0 Then Reply("501 5.5.4 Syntax: RCPT TO:<address>") : Return
        mRecipients.Add(address)
        Reply("250 2.1.5 OK")
    End Sub

    ''' <summary>The address of "FROM:&lt;a@b&gt; [parameters]"; Nothing when the form is wrong.</summary>
    Private Shared Function PathArg(ByVal arg As String, ByVal keyword As String) As String
        If Not arg.StartsWith(keyword, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        Dim s As String = arg.Substring(keyword.Length).Trim
        If s.StartsWith("<") Then
            Dim e As Integer = s.IndexOf(">"c)
            If e < 0 Then Return Nothing
            Return s.Substring(1, e - 1).Trim
        End If
        Dim sp As Integer = s.IndexOf(" "c)
        If sp >= 0 Then s = s.Substring(0, sp)
        Return s
    End Function

    Private Sub DoData()
        If mFrom Is Nothing Then Reply("503 5.5.1 Need MAIL first") : Return
        If mRecipients.Count = 0 Then Reply("554 5.5.1 No valid recipients") : Return
        Reply("354 End data with <CR><LF>.<CR><LF>")
        Dim data As New MemoryStream
        Do
            Dim line As String = ReadLine()
            If line Is Nothing Then Throw New IOException("connection closed during DATA")
            If line = "." Then Exit Do
            ' Dot-unstuffing: a line the client began with "." was sent with ".." (RFC 5321 4.5.2).
            If line.StartsWith(".") Then line = line.Substring(1)
            Dim b As Byte() = Latin1.GetBytes(line & vbCrLf)
            data.Write(b, 0, b.Length)
        Loop
        Dim name As String
        Try
            name = mServer.SaveMessage(mHelo, mAuthUser, mFrom, mRecipients, data.ToArray)
        Catch ex As Exception
            Reset()
            Reply("451 4.3.0 Cannot store the message: " & ex.Message.Replace(vbCr, " ").Replace(vbLf, " "))
            Return
        End Try
        Reset()
        Reply("250 2.0.0 OK: queued as " & name)
    End Sub

    ''' <summary>One line without its CR LF; Nothing at the end of the stream.</summary>
    Private Function ReadLine() As String
        Dim buf As New MemoryStream
        Do
            Dim b As Integer = mIn.ReadByte()
            If b < 0 Then
                If buf.Length = 0 Then Return Nothing
                Exit Do
            End If
            If b = 10 Then Exit Do
            buf.WriteByte(CByte(b))
        Loop
        Dim bytes As Byte() = buf.ToArray
        Dim n As Integer = bytes.Length
        If n > 0 AndAlso bytes(n - 1) = 13 Then n -= 1
        Return Latin1.GetString(bytes, 0, n)
    End Function

    Private Sub Reply(ByVal text As String)
        Dim b As Byte() = Latin1.GetBytes(text & vbCrLf)
        mOut.Write(b, 0, b.Length)
        mOut.Flush()
    End Sub
End Class
