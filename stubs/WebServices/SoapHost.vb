' STAND-IN for the servers behind RenbeTix's SOAP web-service clients (outside code that can't be
' had here). This file is the plumbing: one System.Net.HttpListener on 127.0.0.1 per service,
' reading SOAP 1.1 document/literal requests (the form SoapHttpClientProtocol sends) and writing
' <MethodResponse><MethodResult>...</MethodResult></MethodResponse> in the namespace of the
' request, as the client proxies expect. Sessions are kept in memory and carried by the cookie
' ASP.NET_SessionId (the proxies keep a CookieContainer), so a restart of the stand-in ends them.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

''' <summary>One call as it came in: the method element of the SOAP body and the session cookie.</summary>
Public Class SoapCall
    Public Method As String
    Public Ns As String
    Public Body As XmlElement
    Public SessionId As String

    ''' <summary>The parameter element of that name (wrapped style: one child per parameter).</summary>
    Public Function Param(ByVal name As String) As XmlElement
        For Each n As XmlNode In Body.ChildNodes
            If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then Return CType(n, XmlElement)
        Next
        Return Nothing
    End Function

    Public Function Text(ByVal name As String) As String
        Dim e As XmlElement = Param(name)
        If e Is Nothing Then Return ""
        Return e.InnerText
    End Function

    Public Function Int(ByVal name As String) As Integer
        Dim i As Integer
        Integer.TryParse(Text(name).Trim, i)
        Return i
    End Function
End Class

''' <summary>What goes inside the MethodResult element; Nothing leaves the result out (a null).</summary>
Public Class SoapReply
    Public Content As Action(Of XmlWriter, String)
    Public NewSessionId As String

    Public Shared Function Value(ByVal s As String) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns) w.WriteString(s)}
    End Function

    Public Shared Function Strings(ByVal lines() As String) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns)
                                                  For Each s As String In lines
                                                      w.WriteElementString("string", ns, s)
                                                  Next
                                              End Sub}
    End Function

    ''' <summary>A DataSet as XmlSerializer writes one: its schema, then a diffgram.</summary>
    Public Shared Function DataSet(ByVal ds As DataSet) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns)
                                                  ds.WriteXmlSchema(w)
                                                  ds.WriteXml(w, XmlWriteMode.DiffGram)
                                              End Sub}
    End Function
End Class

''' <summary>A service: the path it answers on and its web methods.</summary>
Public MustInherit Class SoapService
    Public MustOverride ReadOnly Property Name() As String

    ''' <summary>Nothing when the method is not served (the caller gets a SOAP fault).</summary>
    Public MustOverride Function Invoke(ByVal c As SoapCall) As SoapReply

    Protected Shared Function NewSession() As String
        Return Guid.NewGuid.ToString("N")
    End Function
End Class

Public Class SoapHost
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private mListener As HttpListener
    Private mThread As Threading.Thread
    Private mService As SoapService
    Private mPath As String
    Private mStopping As Boolean

    ''' <summary>Listens on http://127.0.0.1:port/ and answers POSTs to path.</summary>
    Public Sub New(ByVal service As SoapService, ByVal port As Integer, ByVal path As String)
        mService = service
        mPath = path
        mListener = New HttpListener
        mListener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Sub Start()
        mListener.Start()
        mThread = New Threading.Thread(AddressOf Serve)
        mThread.IsBackground = True
        mThread.Start()
    End Sub

    Public Sub [Stop]()
        mStopping = True
        Try
            mListener.Stop()
            mListener.Close()
        Catch
        End Try
    End Sub

    Private Sub Serve()
        Do While Not mStopping
            Dim ctx As HttpListenerContext
            Try
                ctx = mListener.GetContext()
            Catch
                Exit Do
            End Try
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.Error.WriteLine(mService.Name & ": " & ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim req As HttpListenerRequest = ctx.Request
        Dim res As HttpListenerResponse = ctx.Response
        If req.HttpMethod <> "POST" OrElse String.Compare(req.Url.AbsolutePath, mPath, True) <> 0 Then
            Send(res, 404, "text/plain", Encoding.UTF8.GetBytes(mService.Name & " serves SOAP POSTs on " & mPath))
            Return
        End If

        Dim doc As New XmlDocument
        doc.PreserveWhitespace = True
        doc.Load(req.InputStream)
        Dim nsm As New XmlNamespaceManager(doc.NameTable)
        nsm.AddNamespace("soap", SoapNs)
        Dim body As XmlNode = doc.SelectSingleNode("/soap:Envelope/soap:Body", nsm)
        Dim call1 As New SoapCall
        If body IsNot Nothing Then
            For Each n As XmlNode In body.ChildNodes
                If n.NodeType = XmlNodeType.Element Then call1.Body = CType(n, XmlElement) : Exit For
            Next
        End If
        If call1.Body Is Nothing Then
            Send(res, 500, "text/xml; charset=utf-8", Fault("soap:Client", "No SOAP body"))
            Return
        End If
        call1.Method = call1.Body.LocalName
        call1.Ns = call1.Body.NamespaceURI
        Dim cookie As Cookie = req.Cookies("ASP.NET_SessionId")
        If cookie IsNot Nothing Then call1.SessionId = cookie.Value

        Dim reply As SoapReply
        Try
            SyncLock mService
                reply = mService.Invoke(call1)
            End SyncLock
        Catch ex As Exception
            Console.Error.WriteLine(mService.Name & " " & call1.Method & ": " & ex.ToString)
            Send(res, 500, "text/xml; charset=utf-8", Fault("soap:Server", ex.Message))
            Return
        End Try
        If reply Is Nothing Then
            Send(res, 500, "text/xml; charset=utf-8", Fault("soap:Client", mService.Name & " does not serve " & call1.Method))
            Return
        End If
        If reply.NewSessionId IsNot Nothing Then
            res.AppendHeader("Set-Cookie", "ASP.NET_SessionId=" & reply.NewSessionId & "; path=/")
        End If
        Send(res, 200, "text/xml; charset=utf-8", Envelope(call1, reply))
    End Sub

    Private Shared Function NewWriter(ByVal ms As MemoryStream) As XmlWriter
        Dim s As New XmlWriterSettings
        s.Encoding = New UTF8Encoding(False)
        Return XmlWriter.Create(ms, s)
    End Function

    Private Shared Function Envelope(ByVal c As SoapCall, ByVal reply As SoapReply) As Byte()
        Dim ms As New MemoryStream
        Using w As XmlWriter = NewWriter(ms)
            w.WriteStartDocument()
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            w.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            w.WriteStartElement("Body", SoapNs)
            w.WriteStartElement(c.Method & "Response", c.Ns)
            If reply.Content IsNot Nothing Then
                w.WriteStartElement(c.Method & "Result", c.Ns)
                reply.Content(w, c.Ns)
                w.WriteEndElement()
            End If
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
        Return ms.ToArray
    End Function

    Private Shared Function Fault(ByVal code As String, ByVal text As String) As Byte()
        Dim ms As New MemoryStream
        Using w As XmlWriter = NewWriter(ms)
            w.WriteStartDocument()
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteStartElement("Body", SoapNs)
            w.WriteStartElement("Fault", SoapNs)
            w.WriteElementString("faultcode", "", code)
            w.WriteElementString("faultstring", "", text)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
        Return ms.ToArray
    End Function

    Private Shared Sub Send(ByVal res As HttpListenerResponse, ByVal status As Integer, ByVal type As String, ByVal data() As Byte)
        res.StatusCode = status
        res.ContentType = type
        res.ContentLength64 = data.Length
        res.OutputStream.Write(data, 0, data.Length)
        res.OutputStream.Close()
    End Sub
End Class
