' Acts as a client proxy that sends report, employee-setting and billing requests to a remote SOAP
' web service and turns each reply back into a typed value. Each operation follows the same
' pattern. A blocking call goes through Invoke, a Begin/End pair goes through BeginInvoke and
' EndInvoke, and in most cases an event-based Async overload pair finishes in a private handler
' that raises a typed Completed event. Arguments travel as an Object array in the order the remote
' operation declares, and element 0 of the returned array is cast to the declared return type. The
' event-based path keeps one completion delegate per operation on the instance, created lazily on
' the first Async call and reused after that.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports RenbeTix.About.PSR

Namespace PSR
Partial Public Class Service
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' The SOAP action and the request and response namespaces decide how the message is addressed.
    ''' With Literal use and Wrapped style, each argument becomes a child element of a wrapper named
    ''' after the operation, so the element names follow the parameter names and the array order
    ''' below must match the parameter list.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function EmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String) As Result
        ' Invoke serializes the three arguments, posts them over HTTP and blocks the calling
        ' thread until the reply is read. A SOAP fault from the service is thrown here as a
        ' SoapException, and transport failures as a WebException.
        Dim results() As Object = Me.Invoke("EmSet_Delete", New Object() {ai_Id, as_Name, as_EmployeeName})
        ' The returned array holds the return value at index 0, followed by any out parameters.
        ' This operation has none, so only element 0 is read.
        Return CType(results(0),Result)
    End Function
    
    ''' <summary>
    ''' Starts the same request without blocking and returns at once. The callback fires when the
    ''' reply arrives, and asyncState comes back through the IAsyncResult, which must later be
    ''' passed to EndEmSet_Delete.
    ''' </summary>
    Public Function BeginEmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("EmSet_Delete", New Object() {ai_Id, as_Name, as_EmployeeName}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' EndInvoke waits if the call has not finished and rethrows any fault or transport error from
    ''' the background request. In the Begin/End pattern, errors therefore appear here, not in the
    ''' callback.
    ''' </summary>
    Public Function EndEmSet_Delete(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    ''' <summary>
    ''' Forwards with a Nothing user state, so handlers of the completed event cannot tell this call
    ''' apart from other calls started the same way.
    ''' </summary>
    Public Overloads Sub EmSet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String)
        Me.EmSet_DeleteAsync(ai_Id, as_Name, as_EmployeeName, Nothing)
    End Sub
    
    Public Overloads Sub EmSet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String, ByVal userState As Object)
        ' The completion delegate is built once per proxy instance and reused by every later Async
        ' call on this operation.
        If (Me.EmSet_DeleteOperationCompleted Is Nothing) Then
            Me.EmSet_DeleteOperationCompleted = AddressOf Me.OnEmSet_DeleteOperationCompleted
        End If
        ' InvokeAsync returns immediately. When the reply arrives, the cached delegate is posted
        ' through the synchronization context captured at this call, so a call started on a UI
        ' thread completes on that thread.
        Me.InvokeAsync("EmSet_Delete", New Object() {ai_Id, as_Name, as_EmployeeName}, Me.EmSet_DeleteOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Receives the InvokeCompletedEventArgs prepared by the base class and rewraps it as the typed
    ''' arguments that subscribers expect.
    ''' </summary>
    Private Sub OnEmSet_DeleteOperationCompleted(ByVal arg As Object)
        ' With no subscriber attached, the outcome is dropped without notice, and that includes
        ' any error.
        If (Not (Me.EmSet_DeleteCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Errors and cancellation arrive through Error and Cancelled instead of being thrown.
            ' The raw Results array is passed along so the typed arguments can expose the reply.
            RaiseEvent EmSet_DeleteCompleted(Me, New EmSet_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Same Literal, Wrapped binding. The single report argument is written as one element whose
    ''' content the XML serializer builds from the public members of cReport.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Rp_Save", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Rp_Save(ByVal ao_Report As cReport) As Result
        ' For this blocking call, the report is serialized before Invoke returns. The service
        ' answers with a Result value, not with the saved report, so any server-assigned values
        ' are not copied back into ao_Report.
        Dim results() As Object = Me.Invoke("Rp_Save", New Object() {ao_Report})
        Return CType(results(0),Result)
    End Function
    
    Public Function BeginRp_Save(ByVal ao_Report As cReport, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The report instance rides in the argument array. The outcome must be collected by
        ' passing the returned handle to EndRp_Save.
        Return Me.BeginInvoke("Rp_Save", New Object() {ao_Report}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' A reply whose element 0 is not a Result makes this cast throw InvalidCastException, not
    ''' EndInvoke.
    ''' </summary>
    Public Function EndRp_Save(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    Public Overloads Sub Rp_SaveAsync(ByVal ao_Report As cReport)
        ' Forwards with a Nothing user state, which suits a caller that starts at most one save at
        ' a time.
        Me.Rp_SaveAsync(ao_Report, Nothing)
    End Sub
    
    Public Overloads Sub Rp_SaveAsync(ByVal ao_Report As cReport, ByVal userState As Object)
        ' Created on first use and shared by every later Rp_SaveAsync call on this instance.
        If (Me.Rp_SaveOperationCompleted Is Nothing) Then
            Me.Rp_SaveOperationCompleted = AddressOf Me.OnRp_SaveOperationCompleted
        End If
        ' Completion is reported only through the Rp_SaveCompleted event. Nothing is returned
        ' here.
        Me.InvokeAsync("Rp_Save", New Object() {ao_Report}, Me.Rp_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnRp_SaveOperationCompleted(ByVal arg As Object)
        ' Without a subscriber, a failed save goes unreported on this path.
        If (Not (Me.Rp_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The typed arguments carry the raw results, so subscribers should check Error before
            ' reading the reply value.
            RaiseEvent Rp_SaveCompleted(Me, New Rp_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Rp_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Rp_GetById(ByVal ai_Id As Integer) As cReport
        ' The integer id is boxed into the argument array. The reply element is deserialized into
        ' a new cReport, so the returned object is never one the caller already holds.
        Dim results() As Object = Me.Invoke("Rp_GetById", New Object() {ai_Id})
        ' A missing report element deserializes as Nothing, and the cast passes it through, so
        ' callers must test for Nothing before using the report.
        Return CType(results(0),cReport)
    End Function
    
    Public Function BeginRp_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same request started in the background. The matching EndRp_GetById call yields the
        ' cReport.
        Return Me.BeginInvoke("Rp_GetById", New Object() {ai_Id}, callback, asyncState)
    End Function
    
    Public Function EndRp_GetById(ByVal asyncResult As System.IAsyncResult) As cReport
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' The cast happens only after EndInvoke succeeds, so a fault never reaches it.
        Return CType(results(0),cReport)
    End Function
    
    Public Overloads Sub Rp_GetByIdAsync(ByVal ai_Id As Integer)
        Me.Rp_GetByIdAsync(ai_Id, Nothing)
    End Sub
    
    Public Overloads Sub Rp_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
        ' The lazy delegate keeps repeated lookups from allocating a new callback each time.
        If (Me.Rp_GetByIdOperationCompleted Is Nothing) Then
            Me.Rp_GetByIdOperationCompleted = AddressOf Me.OnRp_GetByIdOperationCompleted
        End If
        ' Concurrent lookups can be told apart in the completed event by giving each a distinct
        ' userState.
        Me.InvokeAsync("Rp_GetById", New Object() {ai_Id}, Me.Rp_GetByIdOperationCompleted, userState)
    End Sub
    
    Private Sub OnRp_GetByIdOperationCompleted(ByVal arg As Object)
        If (Not (Me.Rp_GetByIdCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers receive the deserialized report through the typed arguments built from
            ' invokeArgs.Results.
            RaiseEvent Rp_GetByIdCompleted(Me, New Rp_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/RpList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function RpList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
        ' The Guid is written in its standard string form inside the wrapper element.
        Dim results() As Object = Me.Invoke("RpList_GetByCoGUID", New Object() {ao_CoGUID})
        ' The returned DataSet is rebuilt from the schema and rows in the reply, so its table and
        ' column names come from the service, not from this proxy.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Function BeginRpList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The Guid is boxed when placed in the argument array. The list is obtained later with
        ' EndRpList_GetByCoGUID.
        Return Me.BeginInvoke("RpList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
    End Function
    
    Public Function EndRpList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' An empty result arrives as a DataSet with no rows or as Nothing, depending on what the
        ' service writes. Callers should handle both.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub RpList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
        Me.RpList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
    End Sub
    
    Public Overloads Sub RpList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
        If (Me.RpList_GetByCoGUIDOperationCompleted Is Nothing) Then
            ' One delegate per instance, reused across list requests.
            Me.RpList_GetByCoGUIDOperationCompleted = AddressOf Me.OnRpList_GetByCoGUIDOperationCompleted
        End If
        Me.InvokeAsync("RpList_GetByCoGUID", New Object() {ao_CoGUID}, Me.RpList_GetByCoGUIDOperationCompleted, userState)
    End Sub
    
    Private Sub OnRpList_GetByCoGUIDOperationCompleted(ByVal arg As Object)
        If (Not (Me.RpList_GetByCoGUIDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers read the DataSet through the typed arguments once Error is Nothing.
            RaiseEvent RpList_GetByCoGUIDCompleted(Me, New RpList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Rp_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Rp_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
        ' Arguments go out id first, then name. Swapping them in the array would fail
        ' serialization, because the slots have different types.
        Dim results() As Object = Me.Invoke("Rp_Delete", New Object() {ai_Id, as_Name})
        Return CType(results(0),Result)
    End Function
    
    Public Function BeginRp_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Same two arguments in the same order, with the outcome collected through EndRp_Delete.
        Return Me.BeginInvoke("Rp_Delete", New Object() {ai_Id, as_Name}, callback, asyncState)
    End Function
    
    Public Function EndRp_Delete(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    Public Overloads Sub Rp_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String)
        ' Forwards with a Nothing user state.
        Me.Rp_DeleteAsync(ai_Id, as_Name, Nothing)
    End Sub
    
    Public Overloads Sub Rp_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal userState As Object)
        If (Me.Rp_DeleteOperationCompleted Is Nothing) Then
            ' Created once and reused by later delete calls on this instance.
            Me.Rp_DeleteOperationCompleted = AddressOf Me.OnRp_DeleteOperationCompleted
        End If
        Me.InvokeAsync("Rp_Delete", New Object() {ai_Id, as_Name}, Me.Rp_DeleteOperationCompleted, userState)
    End Sub
    
    Private Sub OnRp_DeleteOperationCompleted(ByVal arg As Object)
        If (Not (Me.Rp_DeleteCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' A delete that failed on the server may still complete without Error set if the
            ' service reports it inside the Result value. Subscribers should inspect both.
            RaiseEvent Rp_DeleteCompleted(Me, New Rp_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetListByCustomerNo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Bill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As System.Data.DataSet
        ' Both dates are serialized as xsd:dateTime. The offset written depends on each value's
        ' Kind, so the same clock time with Local and Unspecified kinds can reach the service as
        ' different instants.
        Dim results() As Object = Me.Invoke("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
        ' The billing list comes back as a DataSet whose shape the service defines.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Function BeginBill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Argument order is customer number, then start date, then end date. Because both dates
        ' share a type, swapping them sends a reversed range without any error here.
        Return Me.BeginInvoke("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
    End Function
    
    Public Function EndBill_GetListByCustomerNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub Bill_GetListByCustomerNoAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
        ' Forwards with a Nothing user state.
        Me.Bill_GetListByCustomerNoAsync(ai_CustomerNo, ad_StartDate, ad_EndDate, Nothing)
    End Sub
    
    Public Overloads Sub Bill_GetListByCustomerNoAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
        If (Me.Bill_GetListByCustomerNoOperationCompleted Is Nothing) Then
            ' Lazy, per-instance completion delegate shared by later calls.
            Me.Bill_GetListByCustomerNoOperationCompleted = AddressOf Me.OnBill_GetListByCustomerNoOperationCompleted
        End If
        Me.InvokeAsync("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, Me.Bill_GetListByCustomerNoOperationCompleted, userState)
    End Sub
    
    Private Sub OnBill_GetListByCustomerNoOperationCompleted(ByVal arg As Object)
        If (Not (Me.Bill_GetListByCustomerNoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The DataSet is available to subscribers through the typed arguments.
            RaiseEvent Bill_GetListByCustomerNoCompleted(Me, New Bill_GetListByCustomerNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetAllCustomers", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Bill_GetAllCustomers(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As System.Data.DataSet
        ' The date range is the only filter sent. The reply covers every customer the service
        ' returns for that range.
        Dim results() As Object = Me.Invoke("Bill_GetAllCustomers", New Object() {ad_StartDate, ad_EndDate})
        ' A large range can produce a large DataSet, all deserialized in memory before this cast.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Function BeginBill_GetAllCustomers(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Begin form of the same range query. The DataSet is returned by EndBill_GetAllCustomers.
        Return Me.BeginInvoke("Bill_GetAllCustomers", New Object() {ad_StartDate, ad_EndDate}, callback, asyncState)
    End Function
    
    Public Function EndBill_GetAllCustomers(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub Bill_GetAllCustomersAsync(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
        Me.Bill_GetAllCustomersAsync(ad_StartDate, ad_EndDate, Nothing)
    End Sub
    
    Public Overloads Sub Bill_GetAllCustomersAsync(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
        If (Me.Bill_GetAllCustomersOperationCompleted Is Nothing) Then
            ' Created on first use and reused afterwards.
            Me.Bill_GetAllCustomersOperationCompleted = AddressOf Me.OnBill_GetAllCustomersOperationCompleted
        End If
        Me.InvokeAsync("Bill_GetAllCustomers", New Object() {ad_StartDate, ad_EndDate}, Me.Bill_GetAllCustomersOperationCompleted, userState)
    End Sub
    
    Private Sub OnBill_GetAllCustomersOperationCompleted(ByVal arg As Object)
        If (Not (Me.Bill_GetAllCustomersCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The typed arguments expose the DataSet once the call completes without error.
            RaiseEvent Bill_GetAllCustomersCompleted(Me, New Bill_GetAllCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetCustomerInfo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Bill_GetCustomerInfo(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As cBill
        ' The customer id and date range are sent in that order. The reply element is deserialized
        ' into a new cBill object.
        Dim results() As Object = Me.Invoke("Bill_GetCustomerInfo", New Object() {ai_Customerid, ad_StartDate, ad_EndDate})
        ' If the reply carries no bill element, the cast returns Nothing.
        Return CType(results(0),cBill)
    End Function
    
    Public Function BeginBill_GetCustomerInfo(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Started in the background, with the bill collected through EndBill_GetCustomerInfo.
        Return Me.BeginInvoke("Bill_GetCustomerInfo", New Object() {ai_Customerid, ad_StartDate, ad_EndDate}, callback, asyncState)
    End Function
    
    Public Function EndBill_GetCustomerInfo(ByVal asyncResult As System.IAsyncResult) As cBill
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),cBill)
    End Function
    
    Public Overloads Sub Bill_GetCustomerInfoAsync(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
        Me.Bill_GetCustomerInfoAsync(ai_Customerid, ad_StartDate, ad_EndDate, Nothing)
    End Sub
    
    Public Overloads Sub Bill_GetCustomerInfoAsync(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
        If (Me.Bill_GetCustomerInfoOperationCompleted Is Nothing) Then
            ' Per-instance delegate, created once.
            Me.Bill_GetCustomerInfoOperationCompleted = AddressOf Me.OnBill_GetCustomerInfoOperationCompleted
        End If
        Me.InvokeAsync("Bill_GetCustomerInfo", New Object() {ai_Customerid, ad_StartDate, ad_EndDate}, Me.Bill_GetCustomerInfoOperationCompleted, userState)
    End Sub
    
    Private Sub OnBill_GetCustomerInfoOperationCompleted(ByVal arg As Object)
        If (Not (Me.Bill_GetCustomerInfoCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers get the cBill from the typed arguments built over invokeArgs.Results.
            RaiseEvent Bill_GetCustomerInfoCompleted(Me, New Bill_GetCustomerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_SetEmailFlag", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Bill_SetEmailFlag(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As Result
        ' Sends the same customer and date-range triple as the list query, and the service reports
        ' the outcome as a Result. Nothing is returned about which rows were flagged.
        Dim results() As Object = Me.Invoke("Bill_SetEmailFlag", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
        Return CType(results(0),Result)
    End Function
    
    Public Function BeginBill_SetEmailFlag(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Begin form of the flag update. The outcome comes from EndBill_SetEmailFlag.
        Return Me.BeginInvoke("Bill_SetEmailFlag", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
    End Function
    
    Public Function EndBill_SetEmailFlag(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    Public Overloads Sub Bill_SetEmailFlagAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
        Me.Bill_SetEmailFlagAsync(ai_CustomerNo, ad_StartDate, ad_EndDate, Nothing)
    End Sub
    
    Public Overloads Sub Bill_SetEmailFlagAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
        If (Me.Bill_SetEmailFlagOperationCompleted Is Nothing) Then
            ' Created once and reused by later flag updates on this instance.
            Me.Bill_SetEmailFlagOperationCompleted = AddressOf Me.OnBill_SetEmailFlagOperationCompleted
        End If
        Me.InvokeAsync("Bill_SetEmailFlag", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, Me.Bill_SetEmailFlagOperationCompleted, userState)
    End Sub
    
    Private Sub OnBill_SetEmailFlagOperationCompleted(ByVal arg As Object)
        If (Not (Me.Bill_SetEmailFlagCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Errors arrive through Error on the typed arguments, not as exceptions.
            RaiseEvent Bill_SetEmailFlagCompleted(Me, New Bill_SetEmailFlagCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetItemSummary", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Bill_GetItemSummary(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As System.Data.DataSet
        ' Same three-argument shape as the list query, but the DataSet returned holds the summary
        ' the service computes for that customer and range.
        Dim results() As Object = Me.Invoke("Bill_GetItemSummary", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Function BeginBill_GetItemSummary(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Background form, with the summary DataSet returned by EndBill_GetItemSummary.
        Return Me.BeginInvoke("Bill_GetItemSummary", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
    End Function
    
    Public Function EndBill_GetItemSummary(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub Bill_GetItemSummaryAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
        Me.Bill_GetItemSummaryAsync(ai_CustomerNo, ad_StartDate, ad_EndDate, Nothing)
    End Sub
    
    Public Overloads Sub Bill_GetItemSummaryAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
        If (Me.Bill_GetItemSummaryOperationCompleted Is Nothing) Then
            ' Per-instance delegate, built on the first Async call.
            Me.Bill_GetItemSummaryOperationCompleted = AddressOf Me.OnBill_GetItemSummaryOperationCompleted
        End If
        Me.InvokeAsync("Bill_GetItemSummary", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, Me.Bill_GetItemSummaryOperationCompleted, userState)
    End Sub
    
    Private Sub OnBill_GetItemSummaryOperationCompleted(ByVal arg As Object)
        If (Not (Me.Bill_GetItemSummaryCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers read the summary DataSet from the typed arguments.
            RaiseEvent Bill_GetItemSummaryCompleted(Me, New Bill_GetItemSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_DeleteTrial", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub Bill_DeleteTrial(ByVal ai_CustomerNo As Integer)
        ' No value comes back, so the result array from Invoke is ignored. The call still blocks
        ' and still throws on a fault.
        Me.Invoke("Bill_DeleteTrial", New Object() {ai_CustomerNo})
    End Sub
    
    Public Function BeginBill_DeleteTrial(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The handle must still be passed to EndBill_DeleteTrial, because that is where any
        ' failure surfaces.
        Return Me.BeginInvoke("Bill_DeleteTrial", New Object() {ai_CustomerNo}, callback, asyncState)
    End Function
    
    Public Sub EndBill_DeleteTrial(ByVal asyncResult As System.IAsyncResult)
        ' EndInvoke is called only to wait for completion and rethrow errors. There is no reply
        ' value to read.
        Me.EndInvoke(asyncResult)
    End Sub
    
    Public Overloads Sub Bill_DeleteTrialAsync(ByVal ai_CustomerNo As Integer)
        Me.Bill_DeleteTrialAsync(ai_CustomerNo, Nothing)
    End Sub
    
    Public Overloads Sub Bill_DeleteTrialAsync(ByVal ai_CustomerNo As Integer, ByVal userState As Object)
        If (Me.Bill_DeleteTrialOperationCompleted Is Nothing) Then
            ' Created once and reused by later calls.
            Me.Bill_DeleteTrialOperationCompleted = AddressOf Me.OnBill_DeleteTrialOperationCompleted
        End If
        Me.InvokeAsync("Bill_DeleteTrial", New Object() {ai_CustomerNo}, Me.Bill_DeleteTrialOperationCompleted, userState)
    End Sub
    
    Private Sub OnBill_DeleteTrialOperationCompleted(ByVal arg As Object)
        If (Not (Me.Bill_DeleteTrialCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' With no reply value there is no results array to carry, so plain
            ' AsyncCompletedEventArgs with only error, cancellation and user state is enough.
            RaiseEvent Bill_DeleteTrialCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetCustomerDeleteStatus", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function Bill_GetCustomerDeleteStatus(ByVal ai_CustomerNo As Integer) As Boolean
        ' The customer number is the only argument, and the reply holds a single Boolean.
        Dim results() As Object = Me.Invoke("Bill_GetCustomerDeleteStatus", New Object() {ai_CustomerNo})
        ' CType unboxes the Boolean. If element 0 were Nothing, VB conversion rules would give
        ' False instead of throwing.
        Return CType(results(0),Boolean)
    End Function
    
    Public Function BeginBill_GetCustomerDeleteStatus(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Background form, with the Boolean obtained through EndBill_GetCustomerDeleteStatus.
        Return Me.BeginInvoke("Bill_GetCustomerDeleteStatus", New Object() {ai_CustomerNo}, callback, asyncState)
    End Function
    
    Public Function EndBill_GetCustomerDeleteStatus(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' Same unboxing as the blocking call, applied only after EndInvoke returns without an
        ' error.
        Return CType(results(0),Boolean)
    End Function
    
End Class

End Namespace
