' STAND-IN for the PSR remote data service (Service.asmx of PayrollPlusRemoteClientService), whose
' server code is not in the repo and can't be had. Served on 127.0.0.1:8401 for the proxies
' RenbeTix.PSR.Service (014) and RenbeTix.About.PSR.Service (004, About only). Only the web methods
' RenbeTix calls are here: sign-in and the client users, payroll sets posted and processed,
' employee sets, published reports and check sets, the billing list. Everything is read from and
' written to the store psr.xml. A call that needs a signed-in user and has no live session answers
' as the proxies' callers expect of a dead session (Result SessionDead, a DataSet with no table).
' Billing is no more than a record of what was posted; nothing here marks anything paid.
Imports System.Xml

Public Class RemoteDataService
    Inherits SoapService

    ''' <summary>The namespace of the data classes (cUser, cPySet, cEmSet, cReport, cCheck).</summary>
    Private Const TypeNs As String = "http://www.renbetix.com/"

    ' The proxies' enums, in their order (the lists hand them over as numbers).
    Private Shared ReadOnly StatusNames() As String = {"Unknown", "Active", "Suspended", "Registered", "Unregistered", "ReadyForEdit", "WorkInProgress", "OnHold", "Complete", "Processed", "Fresh", "Stale", "Blank", "SessionDead", "ApprovalRequired"}
    Private Shared ReadOnly AvailabilityNames() As String = {"Unknown", "Unlocked", "LockedByClient", "LockedByProcessor", "Ready", "SessionDead"}
    Private Shared ReadOnly UserTypeNames() As String = {"Supervisor", "Administrator", "RenbeTixSupport", "Customer", "Client"}

    ' ItemType of the billing list (RemoteBillingReport: 1 payroll, 2 report, 3 employee, 4 check).
    Private Const BillPayroll As Integer = 1
    Private Const BillReport As Integer = 2
    Private Const BillEmployee As Integer = 3
    Private Const BillCheck As Integer = 4

    Private mStore As XmlStore
    Private mSessions As New Dictionary(Of String, Integer)

    Public Sub New(ByVal store As XmlStore)
        mStore = store
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "PSR remote data service"
        End Get
    End Property

    ''' <summary>The stand-in's own way to add a user (command line): name, password, other fields.</summary>
    Public Function AddUser(ByVal userName As String, ByVal password As String, ByVal fields As Dictionary(Of String, String)) As Integer
        If mStore.FindRows("Users", "UserName", userName).Count > 0 Then Throw New ArgumentException("User name already in use: " & userName)
        Dim r As XmlElement = mStore.NewRow("Users")
        XmlStore.SetField(r, "UserName", userName)
        XmlStore.SetField(r, "Status", "Active")
        XmlStore.SetField(r, "UserType", "Customer")
        For Each kv As KeyValuePair(Of String, String) In fields
            XmlStore.SetField(r, kv.Key, kv.Value)
        Next
        XmlStore.SetPassword(r, password)
        mStore.Save()
        Return XmlStore.Id(r)
    End Function

    Private Function SessionUser(ByVal c As SoapCall) As XmlElement
        Dim id As Integer
        If c.SessionId Is Nothing OrElse Not mSessions.TryGetValue(c.SessionId, id) Then Return Nothing
        Return mStore.FindRow("Users", id)
    End Function

    Private Shared Function Obj(ByVal row As XmlElement, ByVal ParamArray extra() As String) As SoapReply
        Return New SoapReply With {.Content = Sub(w, ns) XmlStore.WriteFields(w, row, TypeNs, extra)}
    End Function

    Private Shared Function EnumIndex(ByVal names() As String, ByVal value As String) As Integer
        Dim i As Integer = Array.IndexOf(names, value.Trim)
        If i < 0 Then Integer.TryParse(value, i)
        Return Math.Max(i, 0)
    End Function

    Private Shared Function NoTable() As SoapReply
        Return SoapReply.DataSet(New DataSet("NewDataSet"))
    End Function

    Private Function SameCustomer(ByVal user As XmlElement, ByVal row As XmlElement) As Boolean
        Return XmlStore.Field(row, "CustomerNo") = XmlStore.Field(user, "CustomerNo")
    End Function

    Public Overrides Function Invoke(ByVal c As SoapCall) As SoapReply
        Select Case c.Method
            Case "About"
                Return SoapReply.Strings(New String() { _
                    "RenbeTix Remote Data Service (local stand-in)", _
                    "Version " & GetType(RemoteDataService).Assembly.GetName.Version.ToString, _
                    String.Format("{0} users, {1} payroll sets, {2} employee sets, {3} reports, {4} check sets on file", _
                        mStore.Count("Users"), mStore.Count("PySets"), mStore.Count("EmSets"), mStore.Count("Reports"), mStore.Count("Checks"))})
            Case "CheckRequiredVersion"
                Dim v As XmlNode = mStore.Table("RequiredVersions").SelectSingleNode("Row[@Year='" & c.Text("as_Year").Replace("'", "") & "']")
                Return SoapReply.Value(If(v Is Nothing, "", v.InnerText))
            Case "User_SignIn"
                Return SignIn(c)
        End Select

        Dim user As XmlElement = SessionUser(c)
        Dim dead As Boolean = user Is Nothing
        Select Case c.Method
            ' ---------- users
            Case "User_ChangePassword"
                If dead Then Return SoapReply.Value("false")
                Dim u As XmlElement = mStore.FindRow("Users", c.Int("ai_Id"))
                If u Is Nothing OrElse XmlStore.Field(u, "CustomerNo") <> c.Text("ai_CustomerNo") OrElse Not XmlStore.PasswordMatches(u, c.Text("as_OldPassword")) Then
                    Return SoapReply.Value("false")
                End If
                XmlStore.SetPassword(u, c.Text("as_NewPassword"))
                XmlStore.SetField(u, "ForceChange", "false")
                mStore.Log("ChangePassword", "User " & c.Int("ai_Id"), c.Text("as_Name"))
                mStore.Save()
                Return SoapReply.Value("true")
            Case "User_Add"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim sent As XmlElement = c.Param("ao_User")
                Dim userName As String = FieldOf(sent, "UserName").Trim
                If userName = "" Then Return SoapReply.Value("Failed")
                If mStore.FindRows("Users", "UserName", userName).Count > 0 Then Return SoapReply.Value("DuplicateUserName")
                Dim r As XmlElement = mStore.NewRow("Users")
                XmlStore.CopyFields(r, sent, "Id", "Result", "Password")
                XmlStore.SetField(r, "UserName", userName)
                XmlStore.SetField(r, "Stamp", XmlStore.DateText(Now))
                XmlStore.SetPassword(r, FieldOf(sent, "Password"))
                mStore.Save()
                Return SoapReply.Value("AddedOK")
            Case "User_Modify"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim sent As XmlElement = c.Param("ao_NewUser")
                Dim u As XmlElement = mStore.FindRow("Users", CInt(Val(FieldOf(sent, "Id"))))
                If u Is Nothing Then Return SoapReply.Value("NotFound")
                Dim userName As String = FieldOf(sent, "UserName").Trim
                If userName = "" Then Return SoapReply.Value("Failed")
                For Each other As XmlElement In mStore.FindRows("Users", "UserName", userName)
                    If other IsNot u Then Return SoapReply.Value("DuplicateUserName")
                Next
                XmlStore.CopyFields(u, sent, "Id", "Result", "Password")
                XmlStore.SetField(u, "UserName", userName)
                XmlStore.SetField(u, "Stamp", XmlStore.DateText(Now))
                mStore.Save()
                Return SoapReply.Value("ModifiedOK")
            Case "User_ResetPassword"
                If dead Then Return SoapReply.Value("false")
                Dim u As XmlElement = mStore.FindRow("Users", c.Int("ai_Id"))
                If u Is Nothing OrElse XmlStore.Field(u, "CustomerNo") <> c.Text("ai_CustomerNo") Then Return SoapReply.Value("false")
                ' frmRmUserMod tells the user the password is now PASSWORD, to be changed at sign-in.
                XmlStore.SetPassword(u, "PASSWORD")
                XmlStore.SetField(u, "ForceChange", "true")
                mStore.Log("ResetPassword", "User " & c.Int("ai_Id"), c.Text("as_Name"))
                mStore.Save()
                Return SoapReply.Value("true")
            Case "User_GetById"
                If dead Then Return Obj(Nothing, "Result", "SessionDead")
                Dim u As XmlElement = mStore.FindRow("Users", c.Int("ai_Id"))
                If u Is Nothing Then Return Obj(Nothing, "Result", "NotFound")
                Return Obj(u, "Result", "OK", "Id", CStr(XmlStore.Id(u)))
            Case "User_Delete"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim u As XmlElement = mStore.FindRow("Users", c.Int("ai_Id"))
                If u Is Nothing OrElse XmlStore.Field(u, "CustomerNo") <> c.Text("ai_CustomerNo") OrElse u Is user Then Return SoapReply.Value("Failed")
                XmlStore.Delete(u)
                mStore.Log("Delete", "User " & c.Int("ai_Id"), c.Text("as_Name"))
                mStore.Save()
                Return SoapReply.Value("OK")
            Case "UserList_GetByCoGUID", "User_GetClientListByCoGUID"
                If dead Then Return NoTable()
                Dim t As DataTable = NewTable("Users", "Id:Int32", "IdParent:Int32", "UserType:Int32", "Status:Int32", "UserName", "Prefix", "FirstName", "LastName", "Organization", "Telephone", "Email")
                For Each u As XmlElement In mStore.FindRows("Users", "CoGUID", c.Text("ao_CoGUID"))
                    If Not SameCustomer(user, u) Then Continue For
                    If c.Method = "User_GetClientListByCoGUID" AndAlso EnumIndex(UserTypeNames, XmlStore.Field(u, "UserType")) <> 4 Then Continue For
                    t.Rows.Add(XmlStore.Id(u), XmlStore.IntField(u, "IdParent"), EnumIndex(UserTypeNames, XmlStore.Field(u, "UserType")), _
                               EnumIndex(StatusNames, XmlStore.Field(u, "Status")), XmlStore.Field(u, "UserName"), XmlStore.Field(u, "Prefix"), _
                               XmlStore.Field(u, "FirstName"), XmlStore.Field(u, "LastName"), XmlStore.Field(u, "Organization"), _
                               XmlStore.Field(u, "Telephone"), XmlStore.Field(u, "Email"))
                Next
                Return TableReply(t)

            ' ---------- payroll sets and employee sets
            Case "PySet_PostNew"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim sent As XmlElement = c.Param("ao_PySet")
                If sent Is Nothing Then Return SoapReply.Value("Failed")
                Dim r As XmlElement = mStore.NewRow("PySets")
                XmlStore.CopyFields(r, sent, "Id", "Result")
                Stamp(r, user)
                Dim records As XmlNode = r.SelectSingleNode("PyXML")
                Bill(user, r, BillPayroll, If(records Is Nothing, 0, records.SelectNodes(".//PayrollRecords/Record").Count))
                mStore.Save()
                Return SoapReply.Value("AddedOK")
            Case "PySet_GetById", "PySet_ProcessById", "EmSet_ProcessById"
                If dead Then Return Obj(Nothing, "Result", "SessionDead")
                Dim table As String = If(c.Method.StartsWith("Em"), "EmSets", "PySets")
                Dim r As XmlElement = mStore.FindRow(table, c.Int("ai_Id"))
                If r Is Nothing Then Return Obj(Nothing, "Result", "NotFound")
                If c.Method <> "PySet_GetById" Then
                    ' Processing takes the set: one the client still holds can't be had.
                    If XmlStore.Field(r, "Availability") = "LockedByClient" Then Return Obj(Nothing, "Result", "NotAvailable")
                    XmlStore.SetField(r, "Availability", "LockedByProcessor")
                    If table = "EmSets" AndAlso r.GetAttribute("Billed") = "" Then
                        r.SetAttribute("Billed", "1")
                        Bill(user, r, BillEmployee, 1)
                    End If
                    mStore.Save()
                End If
                Return Obj(r, "Result", "OK", "Id", CStr(XmlStore.Id(r)))
            Case "PySet_SetStatusAndAvailability", "EmSet_SetStatusAndAvailability"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim r As XmlElement = mStore.FindRow(If(c.Method.StartsWith("Em"), "EmSets", "PySets"), c.Int("ai_Id"))
                If r Is Nothing Then Return SoapReply.Value("NotFound")
                XmlStore.SetField(r, "Status", c.Text("ae_Status"))
                XmlStore.SetField(r, "Availability", c.Text("ae_Availability"))
                mStore.Save()
                Return SoapReply.Value("OK")
            Case "PySet_GetAvailability", "EmSet_GetAvailability", "PySet_GetStatus"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim r As XmlElement = mStore.FindRow(If(c.Method.StartsWith("Em"), "EmSets", "PySets"), c.Int("ai_Id"))
                Dim f As String = If(c.Method.EndsWith("Status"), "Status", "Availability")
                If r Is Nothing OrElse XmlStore.Field(r, f) = "" Then Return SoapReply.Value("Unknown")
                Return SoapReply.Value(XmlStore.Field(r, f))
            Case "PySet_Delete", "EmSet_Delete"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim table As String = If(c.Method.StartsWith("Em"), "EmSets", "PySets")
                Dim r As XmlElement = mStore.FindRow(table, c.Int("ai_Id"))
                If r Is Nothing Then Return SoapReply.Value("NotFound")
                XmlStore.Delete(r)
                mStore.Log("Delete", table & " " & c.Int("ai_Id"), c.Text("as_Name"))
                mStore.Save()
                Return SoapReply.Value("OK")
            Case "PySetList_GetByCoGUID"
                If dead Then Return NoTable()
                Dim t As DataTable = NewTable("PySets", "Id:Int32", "IdVisible:Int32", "CoName", "Title", "PayDate:DateTime", "DatePosted:DateTime", "Availability:Int32", "Status:Int32")
                For Each r As XmlElement In mStore.FindRows("PySets", "CoGUID", c.Text("ao_CoGUID"))
                    t.Rows.Add(XmlStore.Id(r), XmlStore.IntField(r, "IdVisible"), XmlStore.Field(r, "CoName"), XmlStore.Field(r, "Title"), _
                               PayDate(r), XmlStore.Posted(r), EnumIndex(AvailabilityNames, XmlStore.Field(r, "Availability")), _
                               EnumIndex(StatusNames, XmlStore.Field(r, "Status")))
                Next
                Return TableReply(t)
            Case "EmSetList_GetByCoGUID"
                If dead Then Return NoTable()
                Dim t As DataTable = NewTable("EmSets", "Id:Int32", "Name", "DatePosted:DateTime", "Availability:Int32", "Status:Int32")
                For Each r As XmlElement In mStore.FindRows("EmSets", "CoGUID", c.Text("ao_CoGUID"))
                    t.Rows.Add(XmlStore.Id(r), XmlStore.Field(r, "Name"), XmlStore.Posted(r), _
                               EnumIndex(AvailabilityNames, XmlStore.Field(r, "Availability")), EnumIndex(StatusNames, XmlStore.Field(r, "Status")))
                Next
                Return TableReply(t)

            ' ---------- published reports and check sets
            Case "Rp_Save", "Ck_Save"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim sent As XmlElement = c.Param(If(c.Method = "Rp_Save", "ao_Report", "ao_Check"))
                If sent Is Nothing Then Return SoapReply.Value("Failed")
                Dim r As XmlElement = mStore.NewRow(If(c.Method = "Rp_Save", "Reports", "Checks"))
                XmlStore.CopyFields(r, sent, "Id", "Result")
                If c.Method = "Rp_Save" Then
                    Stamp(r, user)
                    Bill(user, r, BillReport, 1)
                Else
                    Bill(user, r, BillCheck, XmlStore.IntField(r, "CheckCount"))
                End If
                mStore.Save()
                Return SoapReply.Value("AddedOK")
            Case "Rp_Delete", "Ck_Delete"
                If dead Then Return SoapReply.Value("SessionDead")
                Dim table As String = If(c.Method = "Rp_Delete", "Reports", "Checks")
                Dim r As XmlElement = mStore.FindRow(table, c.Int("ai_Id"))
                If r Is Nothing Then Return SoapReply.Value("NotFound")
                XmlStore.Delete(r)
                mStore.Log("Delete", table & " " & c.Int("ai_Id"), c.Text("as_Name"))
                mStore.Save()
                Return SoapReply.Value("OK")
            Case "Ck_GetById"
                If dead Then Return Obj(Nothing, "Result", "SessionDead")
                Dim r As XmlElement = mStore.FindRow("Checks", c.Int("ai_Id"))
                If r Is Nothing Then Return Obj(Nothing, "Result", "NotFound")
                ' cCheck has no Id property: the Id stays in the list.
                Return Obj(r, "Result", "OK")
            Case "RpList_GetByCoGUID"
                If dead Then Return NoTable()
                Dim t As DataTable = NewTable("Reports", "Id:Int32", "Identifier:Int32", "Year:Int32", "Filter:Int32", "Period", "Title", "PageCount:Int32", "DatePosted:DateTime")
                For Each r As XmlElement In mStore.FindRows("Reports", "CoGUID", c.Text("ao_CoGUID"))
                    t.Rows.Add(XmlStore.Id(r), XmlStore.IntField(r, "Identifier"), XmlStore.IntField(r, "Year"), XmlStore.IntField(r, "Filter"), _
                               XmlStore.Field(r, "Period"), XmlStore.Field(r, "Title"), XmlStore.IntField(r, "PageCount"), XmlStore.Posted(r))
                Next
                Return TableReply(t)
            Case "CkList_GetByCoGUID"
                If dead Then Return NoTable()
                Dim t As DataTable = NewTable("Checks", "Id:Int32", "CkAccount", "DatePosted:DateTime", "CheckCount:Int32", "PrintedCount:Int32")
                For Each r As XmlElement In mStore.FindRows("Checks", "CoGUID", c.Text("ao_CoGUID"))
                    t.Rows.Add(XmlStore.Id(r), XmlStore.Field(r, "CkAccount"), XmlStore.Posted(r), XmlStore.IntField(r, "CheckCount"), XmlStore.IntField(r, "PrintedCount"))
                Next
                Return TableReply(t)

            ' ---------- billing list (what was posted, at the store's rates)
            Case "Bill_GetListByCustomerNo"
                If dead Then Return NoTable()
                Dim first As Date = XmlConvert.ToDateTime(c.Text("ad_StartDate"), XmlDateTimeSerializationMode.Unspecified)
                Dim last As Date = XmlConvert.ToDateTime(c.Text("ad_EndDate"), XmlDateTimeSerializationMode.Unspecified)
                Dim t As DataTable = NewTable("Bills", "Id:Int32", "CoGUID", "CoName", "BillDate:DateTime", "ItemType:Int32", "ItemCount:Int32", "ItemRate:Decimal", "Amount:Decimal")
                Dim items As New List(Of XmlElement)
                For Each r As XmlElement In mStore.FindRows("Bills", "CustomerNo", c.Text("ai_CustomerNo"))
                    Dim d As Date = XmlStore.Posted(r)
                    If d >= first AndAlso d <= last Then items.Add(r)
                Next
                ' The report wants each company's lines together.
                items.Sort(Function(a, b) If(String.Compare(XmlStore.Field(a, "CoGUID"), XmlStore.Field(b, "CoGUID")) <> 0, _
                                             String.Compare(XmlStore.Field(a, "CoGUID"), XmlStore.Field(b, "CoGUID")), _
                                             XmlStore.Id(a).CompareTo(XmlStore.Id(b))))
                For Each r As XmlElement In items
                    Dim rate As Decimal = XmlStore.DecField(r, "ItemRate")
                    t.Rows.Add(XmlStore.Id(r), XmlStore.Field(r, "CoGUID"), XmlStore.Field(r, "CoName"), XmlStore.Posted(r), _
                               XmlStore.IntField(r, "ItemType"), XmlStore.IntField(r, "ItemCount"), rate, rate * XmlStore.IntField(r, "ItemCount"))
                Next
                Return TableReply(t)
        End Select
        Return Nothing
    End Function

    Private Function SignIn(ByVal c As SoapCall) As SoapReply
        Dim found As List(Of XmlElement) = mStore.FindRows("Users", "UserName", c.Text("as_UserName").Trim)
        If found.Count = 0 OrElse Not XmlStore.PasswordMatches(found(0), c.Text("as_Password")) Then
            Return Obj(Nothing, "Result", "BadSignIn")
        End If
        Dim u As XmlElement = found(0)
        Dim reply As SoapReply = Obj(u, "Result", "OK", "Id", CStr(XmlStore.Id(u)))
        ' A suspended account gets its user back (the caller refuses it) but no session.
        If XmlStore.Field(u, "Status") <> "Suspended" Then
            reply.NewSessionId = NewSession()
            mSessions(reply.NewSessionId) = XmlStore.Id(u)
        End If
        Return reply
    End Function

    Private Shared Function FieldOf(ByVal sent As XmlElement, ByVal name As String) As String
        If sent Is Nothing Then Return ""
        For Each n As XmlNode In sent.ChildNodes
            If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = name Then Return n.InnerText
        Next
        Return ""
    End Function

    ''' <summary>Posting time and the poster's customer number, where the sender left them out.</summary>
    Private Shared Sub Stamp(ByVal r As XmlElement, ByVal user As XmlElement)
        XmlStore.SetField(r, "DatePosted", r.GetAttribute("Posted"))
        If XmlStore.IntField(r, "CustomerNo") = 0 Then XmlStore.SetField(r, "CustomerNo", XmlStore.Field(user, "CustomerNo"))
    End Sub

    Private Function PayDate(ByVal r As XmlElement) As Object
        For Each f As String In New String() {"PayDate", "PayDateString"}
            Dim s As String = XmlStore.Field(r, f).Trim
            Dim d As Date
            If s <> "" AndAlso Date.TryParse(s, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) AndAlso d.Year > 1 Then Return d
        Next
        Return DBNull.Value
    End Function

    ''' <summary>One line of the billing list: the item, its count and the store's rate for it.</summary>
    Private Sub Bill(ByVal user As XmlElement, ByVal item As XmlElement, ByVal itemType As Integer, ByVal count As Integer)
        Dim b As XmlElement = mStore.NewRow("Bills")
        Dim customerNo As String = XmlStore.Field(item, "CustomerNo")
        If Val(customerNo) = 0 Then customerNo = XmlStore.Field(user, "CustomerNo")
        XmlStore.SetField(b, "CustomerNo", customerNo)
        XmlStore.SetField(b, "CoGUID", XmlStore.Field(item, "CoGUID"))
        XmlStore.SetField(b, "CoName", XmlStore.Field(item, "CoName"))
        XmlStore.SetField(b, "ItemType", CStr(itemType))
        XmlStore.SetField(b, "ItemCount", CStr(count))
        Dim rate As XmlNode = mStore.Table("Rates").SelectSingleNode("Row[@ItemType='" & itemType & "']")
        XmlStore.SetField(b, "ItemRate", If(rate Is Nothing, "0", rate.InnerText))
    End Sub

    ''' <summary>A table with the named columns ("Name" is a string, "Name:Type" a System type).</summary>
    Private Shared Function NewTable(ByVal name As String, ByVal ParamArray columns() As String) As DataTable
        Dim t As New DataTable(name)
        For Each col As String In columns
            Dim p() As String = col.Split(":"c)
            t.Columns.Add(p(0), If(p.Length > 1, Type.GetType("System." & p(1)), GetType(String)))
        Next
        Return t
    End Function

    Private Shared Function TableReply(ByVal t As DataTable) As SoapReply
        Dim ds As New DataSet("NewDataSet")
        ds.Tables.Add(t)
        ds.AcceptChanges()
        Return SoapReply.DataSet(ds)
    End Function
End Class
