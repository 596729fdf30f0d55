' STAND-IN for the VALSANEX Time-on-Line web service (Service.asmx), whose server code is not in
' the repo and can't be had. Served on 127.0.0.1:8403 for the proxies RenbeTix.VALSANEX.Service
' (014: payroll sign-in, the company and its employees, the manager's employee and recipient
' lists, the sign-on summary report) and RenbeTix.About.VALSANEX.Service (004, About). Customers,
' their companies (with their settings) and the employees are kept in the store timeonline.xml. The
' employees' log-on passwords are kept as sent, because the sign-on summary report hands them back
' to be printed.
Imports System.Xml

Public Class TimeOnLineService
    Inherits SoapService

    Private Const TypeNs As String = "http://tempuri.org/"

    Private Class Session
        Public IdCustomer As Integer
        Public IdCompany As Integer
    End Class

    Private mStore As XmlStore
    Private mSessions As New Dictionary(Of String, Session)

    Public Sub New(ByVal store As XmlStore)
        mStore = store
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Time-on-Line service"
        End Get
    End Property

    ''' <summary>The stand-in's own way to add a customer (command line): number, password, fields.</summary>
    Public Function AddCustomer(ByVal customerNumber As String, ByVal password As String, ByVal fields As Dictionary(Of String, String)) As Integer
        ' The proxies carry the customer number as an Integer.
        Dim n As Integer
        If Not Integer.TryParse(customerNumber, n) Then Throw New ArgumentException("A Time-on-Line customer number is a whole number: " & customerNumber)
        If mStore.FindRows("Customers", "CustomerNumber", customerNumber).Count > 0 Then Throw New ArgumentException("Customer already on file: " & customerNumber)
        Dim r As XmlElement = mStore.NewRow("Customers")
        XmlStore.SetField(r, "CustomerNumber", customerNumber)
        XmlStore.SetField(r, "Status", "Active")
        For Each kv As KeyValuePair(Of String, String) In fields
            XmlStore.SetField(r, kv.Key, kv.Value)
        Next
        XmlStore.SetPassword(r, password)
        mStore.Save()
        Return XmlStore.Id(r)
    End Function

    Private Shared Function Obj(ByVal row As XmlElement, ByVal ParamArray extra() As String) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns) XmlStore.WriteFields(w, row, TypeNs, extra)}
    End Function

    ''' <summary>The session customer's company with that Remote GUID setting, or Nothing.</summary>
    Private Function CompanyByGUID(ByVal s As Session, ByVal remoteGUID As String) As XmlElement
        For Each co As XmlElement In mStore.FindRows("Companies", "IdCustomer", CStr(s.IdCustomer))
            Dim v As XmlNode = co.SelectSingleNode("Settings/Setting[@Section='Identification'][@Key='Remote GUID']")
            If v IsNot Nothing AndAlso remoteGUID.Trim <> "" AndAlso String.Compare(v.InnerText, remoteGUID.Trim, True) = 0 Then Return co
        Next
        Return Nothing
    End Function

    Private Function SessionCompany(ByVal s As Session) As XmlElement
        If s Is Nothing OrElse s.IdCompany = 0 Then Return Nothing
        Dim co As XmlElement = mStore.FindRow("Companies", s.IdCompany)
        If co Is Nothing OrElse XmlStore.IntField(co, "IdCustomer") <> s.IdCustomer Then Return Nothing
        Return co
    End Function

    Public Overrides Function Invoke(ByVal c As SoapCall) As SoapReply
        Dim s As Session = Nothing
        If c.SessionId IsNot Nothing Then mSessions.TryGetValue(c.SessionId, s)

        Select Case c.Method
            Case "About"
                Return SoapReply.Strings(New String() { _
                    "RenbeTix Time-on-Line (local stand-in)", _
                    "Version " & GetType(TimeOnLineService).Assembly.GetName.Version.ToString, _
                    String.Format("{0} customers, {1} companies, {2} employees on file", mStore.Count("Customers"), mStore.Count("Companies"), mStore.Count("Employees")), _
                    String.Format("{0} sessions open", mSessions.Count)})
            Case "User_LogInPayroll"
                Dim found As List(Of XmlElement) = mStore.FindRows("Customers", "CustomerNumber", c.Text("ai_CustomerNumber").Trim)
                If found.Count = 0 OrElse Not XmlStore.PasswordMatches(found(0), c.Text("as_Password")) OrElse XmlStore.Field(found(0), "Status") <> "Active" Then
                    Return Obj(Nothing, "Result", "BadSignIn")
                End If
                Dim cu As XmlElement = found(0)
                Dim reply As SoapReply = Obj(Nothing, "Result", "OK", "Type", "Customer", "IdCustomer", CStr(XmlStore.Id(cu)), "IdCompany", "0", _
                                             "IdEmployee", "0", "MustChangePassword", "false", "HasMessage", "false", "CanLogIn", "true", "CanPunch", "false", _
                                             "Name", XmlStore.Field(cu, "Organization"))
                reply.NewSessionId = NewSession()
                mSessions(reply.NewSessionId) = New Session With {.IdCustomer = XmlStore.Id(cu)}
                Return reply
            Case "User_LogInPayroll_Company", "Company_GetId"
                If s Is Nothing Then Return SoapReply.Value("0")
                Dim co As XmlElement = CompanyByGUID(s, c.Text("as_RemoteGUID"))
                If co Is Nothing Then Return SoapReply.Value("0")
                s.IdCompany = XmlStore.Id(co)
                Return SoapReply.Value(CStr(s.IdCompany))
            Case "Company_Save"
                If s Is Nothing Then Return SoapReply.Value("BadSession")
                Dim sent As XmlElement = c.Param("ao_Company")
                If sent Is Nothing Then Return SoapReply.Value("Failed")
                Dim id As Integer = CInt(Val(FieldOf(sent, "Id")))
                Dim co As XmlElement
                If id = 0 Then
                    co = mStore.NewRow("Companies")
                    XmlStore.SetField(co, "IdCustomer", CStr(s.IdCustomer))
                Else
                    co = mStore.FindRow("Companies", id)
                    If co Is Nothing OrElse XmlStore.IntField(co, "IdCustomer") <> s.IdCustomer Then Return SoapReply.Value("Failed")
                End If
                XmlStore.CopyFields(co, sent, "Id", "IdCustomer", "Settings")
                s.IdCompany = XmlStore.Id(co)
                mStore.Save()
                Return SoapReply.Value(If(id = 0, "Added", "Modified"))
            Case "Company_SaveSetting"
                Dim co As XmlElement = SessionCompany(s)
                If co Is Nothing Then Return SoapReply.Value(If(s Is Nothing, "BadSession", "Failed"))
                Dim settings As XmlElement = CType(co.SelectSingleNode("Settings"), XmlElement)
                If settings Is Nothing Then settings = CType(co.AppendChild(co.OwnerDocument.CreateElement("Settings")), XmlElement)
                Dim list As XmlElement = c.Param("ao_Settings")
                If list IsNot Nothing Then
                    For Each item As XmlNode In list.ChildNodes
                        If item.NodeType <> XmlNodeType.Element Then Continue For
                        Dim section As String = FieldOf(CType(item, XmlElement), "Section")
                        Dim key As String = FieldOf(CType(item, XmlElement), "Key")
                        Dim setting As XmlElement = Nothing
                        For Each e As XmlElement In settings.SelectNodes("Setting")
                            If e.GetAttribute("Section") = section AndAlso e.GetAttribute("Key") = key Then setting = e
                        Next
                        If setting Is Nothing Then
                            setting = CType(settings.AppendChild(co.OwnerDocument.CreateElement("Setting")), XmlElement)
                            setting.SetAttribute("Section", section)
                            setting.SetAttribute("Key", key)
                        End If
                        setting.InnerText = FieldOf(CType(item, XmlElement), "Value")
                    Next
                End If
                mStore.Save()
                Return SoapReply.Value("OK")
            Case "Company_Load"
                If s Is Nothing Then Return Obj(Nothing, "Id", "0")
                Dim co As XmlElement = mStore.FindRow("Companies", c.Int("ai_Id"))
                If co Is Nothing OrElse XmlStore.IntField(co, "IdCustomer") <> s.IdCustomer Then Return Obj(Nothing, "Id", "0")
                Return Obj(CompanyFields(co), "Id", CStr(XmlStore.Id(co)))
            Case "Employee_LoadFromGUID"
                Dim co As XmlElement = SessionCompany(s)
                If co IsNot Nothing Then
                    For Each em As XmlElement In mStore.FindRows("Employees", "EmGUID", c.Text("as_EmGUID").Trim)
                        If XmlStore.IntField(em, "IdCompany") = XmlStore.Id(co) Then Return Obj(EmployeeFields(em), "Id", CStr(XmlStore.Id(em)))
                    Next
                End If
                ' Not on file: an empty employee (Id 0), which the caller fills in and saves.
                Return Obj(Nothing, "Id", "0")
            Case "Employee_UserNameIsInUse"
                If s Is Nothing Then Return SoapReply.Value("BadSession")
                Return SoapReply.Value(If(mStore.FindRows("Employees", "UserName", c.Text("as_UserName").Trim).Count > 0, "Yes", "No"))
            Case "Employee_Save"
                Dim co As XmlElement = SessionCompany(s)
                If co Is Nothing Then Return SoapReply.Value(If(s Is Nothing, "BadSession", "Failed"))
                Dim sent As XmlElement = c.Param("ao_Employee")
                If sent Is Nothing Then Return SoapReply.Value("Failed")
                Dim id As Integer = CInt(Val(FieldOf(sent, "Id")))
                Dim em As XmlElement
                If id = 0 Then
                    Dim userName As String = FieldOf(sent, "UserName").Trim
                    If userName <> "" AndAlso mStore.FindRows("Employees", "UserName", userName).Count > 0 Then Return SoapReply.Value("Failed")
                    em = mStore.NewRow("Employees")
                    XmlStore.SetField(em, "IdCompany", CStr(XmlStore.Id(co)))
                Else
                    em = mStore.FindRow("Employees", id)
                    If em Is Nothing OrElse XmlStore.IntField(em, "IdCompany") <> XmlStore.Id(co) Then Return SoapReply.Value("Failed")
                End If
                XmlStore.CopyFields(em, sent, "Id", "IdCompany")
                mStore.Save()
                Return SoapReply.Value(If(id = 0, "Added", "Modified"))
            Case "Employee_GetEmployeeList", "Employee_GetRecipientList"
                ' The session company's people that Employee_Save marked employee or recipient (the
                ' manager's two Time-on-Line lists), deleted ones left out, by name.
                Dim co As XmlElement = SessionCompany(s)
                Dim flag As String = If(c.Method = "Employee_GetEmployeeList", "IsEmployee", "IsRecipient")
                Dim list As New List(Of XmlElement)
                If co IsNot Nothing Then
                    For Each em As XmlElement In mStore.FindRows("Employees", "IdCompany", CStr(XmlStore.Id(co)))
                        If XmlStore.Field(em, flag) = "true" AndAlso XmlStore.Field(em, "Status") <> "Deleted" Then list.Add(em)
                    Next
                End If
                list.Sort(Function(a, b) String.Compare(ListName(a), ListName(b), True))
                Return New SoapReply With {.Content = Sub(w, ns)
                                                          For Each em As XmlElement In list
                                                              w.WriteStartElement("cListItem", ns)
                                                              w.WriteElementString("Id", TypeNs, CStr(XmlStore.Id(em)))
                                                              w.WriteElementString("Display", TypeNs, ListName(em) & " (" & XmlStore.Field(em, "UserName").Trim & ")")
                                                              w.WriteEndElement()
                                                          Next
                                                      End Sub}
            Case "Report_SignOnSummary"
                Dim co As XmlElement = SessionCompany(s)
                Dim list As New List(Of XmlElement)
                If co IsNot Nothing Then
                    For Each em As XmlElement In mStore.FindRows("Employees", "IdCompany", CStr(XmlStore.Id(co)))
                        If XmlStore.Field(em, "CanAccessSystem") = "true" AndAlso XmlStore.Field(em, "Status") <> "Deleted" Then list.Add(em)
                    Next
                End If
                list.Sort(Function(a, b) String.Compare(XmlStore.Field(a, "LastName") & "," & XmlStore.Field(a, "FirstName"), _
                                                        XmlStore.Field(b, "LastName") & "," & XmlStore.Field(b, "FirstName"), True))
                Return New SoapReply With {.Content = Sub(w, ns)
                                                          For Each em As XmlElement In list
                                                              w.WriteStartElement("cRpSignOnSummaryItem", ns)
                                                              For Each f As String In New String() {"Prefix", "FirstName", "MiddleName", "LastName", "Suffix", "UserName", "Password"}
                                                                  w.WriteElementString(f, TypeNs, XmlStore.Field(em, f))
                                                              Next
                                                              w.WriteEndElement()
                                                          Next
                                                      End Sub}
        End Select
        Return Nothing
    End Function

    ''' <summary>The company row without the stand-in's own fields (owner, settings).</summary>
    Private Shared Function CompanyFields(ByVal co As XmlElement) As XmlElement
        Dim copy As XmlElement = CType(co.CloneNode(True), XmlElement)
        For Each f As String In New String() {"IdCustomer", "Settings"}
            Dim n As XmlNode = copy.SelectSingleNode(f)
            If n IsNot Nothing Then copy.RemoveChild(n)
        Next
        Return copy
    End Function

    Private Shared Function EmployeeFields(ByVal em As XmlElement) As XmlElement
        Dim copy As XmlElement = CType(em.CloneNode(True), XmlElement)
        Dim n As XmlNode = copy.SelectSingleNode("IdCompany")
        If n IsNot Nothing Then copy.RemoveChild(n)
        Return copy
    End Function

    ''' <summary>"Last, First" of a stored employee.</summary>
    Private Shared Function ListName(ByVal em As XmlElement) As String
        Return XmlStore.Field(em, "LastName").Trim & ", " & XmlStore.Field(em, "FirstName").Trim
    End Function

    Private Shared Function FieldOf(ByVal sent As XmlElement, ByVal name As String) As String
        For Each n As XmlNode In sent.ChildNodes
            If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then Return n.InnerText
        Next
        Return ""
    End Function
End Class
