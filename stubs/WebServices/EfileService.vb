' STAND-IN for the 94x e-file web service (94x/Service.asmx), whose server code is not in the repo
' and can't be had. Served on 127.0.0.1:8402 for the proxies Efile94x2.Service (014: customer
' sign-in, Forms 940/941/944 and PIN registrations) and RenbeTix.About.PS94x.Service (004, About).
' Returns are accepted into the store efile.xml and get an id; nothing is sent on to the IRS, so a
' return stays Ready until the store says otherwise. The reply of Return_Submit(_PIN) is a
' <Submission> element holding //Results and //IdReturn, as frmRxTX_US_94x_Submit and
' frmCoModPINRegistration read it, and the lines EfileSubmissionLog prints.
Imports System.Xml

Public Class EfileService
    Inherits SoapService

    Private Const TypeNs As String = "http://tempuri.org/"

    Private mStore As XmlStore
    Private mSessions As New Dictionary(Of String, Integer)

    Public Sub New(ByVal store As XmlStore)
        mStore = store
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "94x e-file service"
        End Get
    End Property

    ''' <summary>The stand-in's own way to add a customer (command line): number, password, fields.</summary>
    Public Function AddCustomer(ByVal customerNumber As String, ByVal password As String, ByVal fields As Dictionary(Of String, String)) As Integer
        ' The proxies carry the customer number as an Integer.
        Dim n As Integer
        If Not Integer.TryParse(customerNumber, n) Then Throw New ArgumentException("An e-file customer number is a whole number: " & customerNumber)
        If mStore.FindRows("Customers", "CustomerNumber", customerNumber).Count > 0 Then Throw New ArgumentException("Customer already on file: " & customerNumber)
        Dim r As XmlElement = mStore.NewRow("Customers")
        XmlStore.SetField(r, "Status", "Active")
        XmlStore.SetField(r, "CustomerNumber", customerNumber)
        For Each kv As KeyValuePair(Of String, String) In fields
            XmlStore.SetField(r, kv.Key, kv.Value)
        Next
        XmlStore.SetPassword(r, password)
        mStore.Save()
        Return XmlStore.Id(r)
    End Function

    Public Overrides Function Invoke(ByVal c As SoapCall) As SoapReply
        Select Case c.Method
            Case "About"
                Return SoapReply.Strings(New String() { _
                    "RenbeTix 94x E-file Service (local stand-in)", _
                    "Version " & GetType(EfileService).Assembly.GetName.Version.ToString, _
                    String.Format("{0} customers, {1} returns on file", mStore.Count("Customers"), mStore.Count("Returns"))})
            Case "Customer_SignIn"
                Dim found As List(Of XmlElement) = mStore.FindRows("Customers", "CustomerNumber", c.Text("as_CustomerNumber").Trim)
                If found.Count = 0 OrElse Not XmlStore.PasswordMatches(found(0), c.Text("as_Password")) Then
                    Return Obj(Nothing, "Result", "BadSignIn")
                End If
                Dim cu As XmlElement = found(0)
                If XmlStore.Field(cu, "Status") <> "Active" Then Return Obj(cu, "Id", CStr(XmlStore.Id(cu)), "Result", "BadSignIn")
                Dim reply As SoapReply = Obj(cu, "Id", CStr(XmlStore.Id(cu)), "Result", "OK")
                reply.NewSessionId = NewSession()
                mSessions(reply.NewSessionId) = XmlStore.Id(cu)
                Return reply
            Case "Return_Submit", "Return_Submit_PIN"
                Return Submit(c)
        End Select
        Return Nothing
    End Function

    Private Shared Function Obj(ByVal row As XmlElement, ByVal ParamArray extra() As String) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns) XmlStore.WriteFields(w, row, TypeNs, extra)}
    End Function

    Private Function Submit(ByVal c As SoapCall) As SoapReply
        Dim customerId As Integer
        If c.SessionId Is Nothing OrElse Not mSessions.TryGetValue(c.SessionId, customerId) Then
            Return Answer("Session Dead", 0, Nothing)
        End If
        Dim sent As XmlElement = c.Param("ao_Return")
        If sent Is Nothing Then Return Answer("Failed", 0, Nothing)
        Dim probe As XmlElement = mStore.Table("Returns").OwnerDocument.CreateElement("Row")
        XmlStore.CopyFields(probe, sent, "Id")
        Dim sentId As Integer = CInt(Val(FieldText(sent, "Id")))
        Dim resubmit As Boolean = FieldText(sent, "DoResubmit").Trim.ToLower = "true"

        Dim target As XmlElement = Nothing
        If resubmit AndAlso sentId > 0 Then
            ' Replaces the submission the user agreed to overwrite (Duplicate Can Overwrite).
            target = mStore.FindRow("Returns", sentId)
            If target Is Nothing OrElse XmlStore.IntField(target, "IdCustomer") <> customerId Then Return Answer("Failed", sentId, Nothing)
        Else
            ' The same return (company, kind, year, quarter) sent before.
            For Each r As XmlElement In mStore.FindRows("Returns", "CompanyGUID", XmlStore.Field(probe, "CompanyGUID"))
                If XmlStore.Field(r, "ReturnType") = XmlStore.Field(probe, "ReturnType") AndAlso _
                   XmlStore.Field(r, "ReturnYear") = XmlStore.Field(probe, "ReturnYear") AndAlso _
                   XmlStore.Field(r, "ReturnQuarter") = XmlStore.Field(probe, "ReturnQuarter") AndAlso _
                   XmlStore.Field(r, "Status") <> "Terminated" Then
                    Select Case XmlStore.Field(r, "Status")
                        Case "Ready", "Hold", "Processed"
                            Return Answer("Duplicate Can Overwrite", XmlStore.Id(r), r)
                        Case "Acknowledged_Failed", "Achnowledged_Failed_Emailed"
                            If Not resubmit Then Return Answer("Acknowledged Failed", XmlStore.Id(r), r)
                        Case Else
                            Return Answer("Already Transmitted", XmlStore.Id(r), r)
                    End Select
                End If
            Next
            target = mStore.NewRow("Returns")
        End If
        XmlStore.CopyFields(target, sent, "Id", "DoResubmit")
        XmlStore.SetField(target, "IdCustomer", CStr(customerId))
        XmlStore.SetField(target, "Status", "Ready")
        target.SetAttribute("Posted", XmlStore.DateText(Now))
        mStore.Save()
        Return Answer(If(resubmit AndAlso sentId > 0, "Replaced", "Accepted"), XmlStore.Id(target), target)
    End Function

    Private Shared Function FieldText(ByVal sent As XmlElement, ByVal name As String) As String
        For Each n As XmlNode In sent.ChildNodes
            If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then Return n.InnerText
        Next
        Return ""
    End Function

    ''' <summary>The reply document: Results, IdReturn and what the submission log shows of the return.</summary>
    Private Shared Function Answer(ByVal results As String, ByVal idReturn As Integer, ByVal r As XmlElement) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns)
                                                  w.WriteStartElement("Submission", "")
                                                  w.WriteElementString("Results", "", results)
                                                  w.WriteElementString("IdReturn", "", CStr(idReturn))
                                                  If r IsNot Nothing Then
                                                      For Each f As String In New String() {"CompanyName", "ReturnType", "ReturnYear", "ReturnQuarter", "Status"}
                                                          w.WriteElementString(f, "", XmlStore.Field(r, f))
                                                      Next
                                                      w.WriteElementString("DateSubmitted", "", r.GetAttribute("Posted"))
                                                  End If
                                                  w.WriteEndElement()
                                              End Sub}
    End Function
End Class
