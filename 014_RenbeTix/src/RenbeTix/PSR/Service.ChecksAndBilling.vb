' Client-side SOAP proxy operations for checks and billing, each offered in three calling styles
' on top of SoapHttpClientProtocol. The blocking style passes the operation name and a positional
' argument array to Invoke, then casts element 0 of the returned array to the declared type. The
' Begin/End pair does the same work through an IAsyncResult. The ...Async overloads call
' InvokeAsync with a per-operation delegate cached in an instance field; on completion that
' delegate wraps the InvokeCompletedEventArgs and raises the matching Completed event, but only
' when a handler is attached. The name string passed in every style must equal the name of the
' attributed blocking method, because the base class takes that operation's SOAP metadata from the
' method with that name.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RenbeTix.PSR
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Sets the SOAPAction header and the request and response namespaces. Literal use with
        ''' Wrapped style means the body is one element named after the operation, holding one child
        ''' element per parameter, named after the parameter (here ao_Check). Renaming a parameter
        ''' therefore changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Ck_Save", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ck_Save(ByVal ao_Check As cCheck) As Result
            ' Invoke serializes the array positionally against this method's parameters and blocks
            ' the calling thread until the response arrives. A SOAP fault surfaces as a
            ' SoapException, and transport failures propagate as thrown exceptions. Element 0 of
            ' the result holds the return value; later elements would carry ByRef parameters, and
            ' there are none here.
            Dim results() As Object = Me.Invoke("Ck_Save", New Object() {ao_Check})
            ' With Option Strict Off, CType leaves a missing (Nothing) response element as
            ' Nothing, so callers should check for Nothing before reading the Result.
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback fires on a background thread and
        ''' is not marshaled back to the caller's context, unlike the event-based Ck_SaveAsync form.
        ''' </summary>
        Public Function BeginCk_Save(ByVal ao_Check As cCheck, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Ck_Save", New Object() {ao_Check}, callback, asyncState)
        End Function
        
        Public Function EndCk_Save(ByVal asyncResult As System.IAsyncResult) As Result
            ' The caller must pass the IAsyncResult returned by BeginCk_Save. EndInvoke blocks if
            ' the call has not finished yet, and it rethrows any fault or transport error, so
            ' skipping it leaves failures unobserved.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the Completed event's UserState is Nothing and
        ''' concurrent calls cannot be told apart through it.
        ''' </summary>
        Public Sub Ck_SaveAsync(ByVal ao_Check As cCheck)
            Me.Ck_SaveAsync(ao_Check, Nothing)
        End Sub
        
        Public Sub Ck_SaveAsync(ByVal ao_Check As cCheck, ByVal userState As Object)
            ' Creates the delegate on first use and stores it in the field, so every later call on
            ' this instance reuses the same delegate instead of allocating a new one.
            If (Me._ckSaveCallback Is Nothing) Then
                Me._ckSaveCallback = AddressOf Me.RaiseCkSaveCompleted
            End If
            ' InvokeAsync returns at once. The base class captures the caller's synchronization
            ' context and posts the callback there, so in a UI application the Completed event
            ' runs on the UI thread. userState travels through unchanged and comes back in the
            ' event args.
            Me.InvokeAsync("Ck_Save", New Object() {ao_Check}, Me._ckSaveCallback, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that the base class builds. Its Results, Error and
        ''' Cancelled members describe how the call ended, and UserState is the object given to
        ''' Ck_SaveAsync.
        ''' </summary>
        Private Sub RaiseCkSaveCompleted(ByVal arg As Object)
            ' Ck_SaveCompletedEvent is the hidden delegate field behind the Ck_SaveCompleted
            ' event. When it is Nothing no handler is attached, and the outcome is dropped,
            ' including any Error.
            If (Not (Me.Ck_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is handed over without unwrapping, together with Error,
                ' Cancelled and UserState, so handlers get both the returned value and any failure
                ' through one object.
                RaiseEvent Ck_SaveCompleted(Me, New Ck_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped literal binding: the body carries a single integer element named ai_Id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Ck_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ck_GetById(ByVal ai_Id As Integer) As cCheck
            Dim results() As Object = Me.Invoke("Ck_GetById", New Object() {ai_Id})
            ' If the response has no check element the cast yields Nothing rather than throwing,
            ' so a lookup of an unknown id has to be handled by the caller.
            Return CType(results(0),cCheck)
        End Function
        
        ''' <summary>
        ''' The callback and asyncState passed here come back through the IAsyncResult; the id
        ''' itself is captured in the argument array when the call starts.
        ''' </summary>
        Public Function BeginCk_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Ck_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must pair with the IAsyncResult from BeginCk_GetById. A result from a different
        ''' operation would make EndInvoke return an array whose element 0 is not a cCheck.
        ''' </summary>
        Public Function EndCk_GetById(ByVal asyncResult As System.IAsyncResult) As cCheck
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cCheck)
        End Function
        
        Public Sub Ck_GetByIdAsync(ByVal ai_Id As Integer)
            Me.Ck_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same lazy-delegate pattern as Ck_SaveAsync, with its own field, so
        ''' completion of this operation raises only Ck_GetByIdCompleted.
        ''' </summary>
        Public Sub Ck_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._ckGetByIdCallback Is Nothing) Then
                Me._ckGetByIdCallback = AddressOf Me.RaiseCkGetByIdCompleted
            End If
            Me.InvokeAsync("Ck_GetById", New Object() {ai_Id}, Me._ckGetByIdCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Ck_GetByIdCompleted only when a handler is attached; otherwise the fetched check
        ''' is discarded.
        ''' </summary>
        Private Sub RaiseCkGetByIdCompleted(ByVal arg As Object)
            If (Not (Me.Ck_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Ck_GetByIdCompleted(Me, New Ck_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Guid parameter is sent as a single element named ao_CoGUID in the request namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/CkList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CkList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("CkList_GetByCoGUID", New Object() {ao_CoGUID})
            ' The response DataSet is deserialized from the XML payload, and its tables and
            ' columns come from whatever schema the server sends. An empty match may arrive as a
            ' DataSet with no rows or as Nothing, so callers should handle both.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginCkList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CkList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        Public Function EndCkList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Sub CkList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.CkList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The per-instance callback field means several overlapping CkList_GetByCoGUIDAsync calls
        ''' share one delegate. Distinct userState values are how handlers tell which company's list
        ''' arrived.
        ''' </summary>
        Public Sub CkList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            If (Me._ckListGetByCoGUIDCallback Is Nothing) Then
                Me._ckListGetByCoGUIDCallback = AddressOf Me.RaiseCkListGetByCoGUIDCompleted
            End If
            Me.InvokeAsync("CkList_GetByCoGUID", New Object() {ao_CoGUID}, Me._ckListGetByCoGUIDCallback, userState)
        End Sub
        
        ''' <summary>
        ''' The cast to InvokeCompletedEventArgs relies on InvokeAsync always passing that type to
        ''' this callback.
        ''' </summary>
        Private Sub RaiseCkListGetByCoGUIDCompleted(ByVal arg As Object)
            If (Not (Me.CkList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CkList_GetByCoGUIDCompleted(Me, New CkList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two parameters are sent as sibling elements, ai_Id first and then as_Name, matching
        ''' their declaration order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Ck_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ck_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
            ' For example, Ck_Delete(42, "x") builds {42, "x"}. The array order has to mirror the
            ' parameter list, because Invoke pairs element i with parameter i; swapping them would
            ' ask the serializer to write "x" as an Integer.
            Dim results() As Object = Me.Invoke("Ck_Delete", New Object() {ai_Id, as_Name})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginCk_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Ck_Delete", New Object() {ai_Id, as_Name}, callback, asyncState)
        End Function
        
        Public Function EndCk_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Forwards both arguments unchanged and passes Nothing as userState.
        ''' </summary>
        Public Sub Ck_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String)
            Me.Ck_DeleteAsync(ai_Id, as_Name, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array is built fresh on each call, so later changes to the caller's
        ''' variables do not affect a request already in flight.
        ''' </summary>
        Public Sub Ck_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal userState As Object)
            If (Me._ckDeleteCallback Is Nothing) Then
                Me._ckDeleteCallback = AddressOf Me.RaiseCkDeleteCompleted
            End If
            Me.InvokeAsync("Ck_Delete", New Object() {ai_Id, as_Name}, Me._ckDeleteCallback, userState)
        End Sub
        
        ''' <summary>
        ''' The event args receive the Result array from the delete, and any failure arrives through
        ''' Error instead of as a thrown exception.
        ''' </summary>
        Private Sub RaiseCkDeleteCompleted(ByVal arg As Object)
            If (Not (Me.Ck_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Ck_DeleteCompleted(Me, New Ck_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three parameters in declaration order: customer number, then the start and end dates,
        ''' each as its own element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetListByCustomerNo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As DataSet
            ' Dates are sent as given, with no check here that the start precedes the end; how the
            ' range is read, inclusive or not, is decided by the server.
            Dim results() As Object = Me.Invoke("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginBill_GetListByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function
        
        Public Function EndBill_GetListByCustomerNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState and otherwise forwards the
        ''' customer number and date range unchanged.
        ''' </summary>
        Public Sub Bill_GetListByCustomerNoAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
            Me.Bill_GetListByCustomerNoAsync(ai_CustomerNo, ad_StartDate, ad_EndDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array must keep the same order as the blocking method, {customer, start,
        ''' end}, because InvokeAsync uses the same attributed metadata.
        ''' </summary>
        Public Sub Bill_GetListByCustomerNoAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
            If (Me._billGetListByCustomerNoCallback Is Nothing) Then
                Me._billGetListByCustomerNoCallback = AddressOf Me.RaiseBillGetListByCustomerNoCompleted
            End If
            Me.InvokeAsync("Bill_GetListByCustomerNo", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, Me._billGetListByCustomerNoCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Bill_GetListByCustomerNoCompleted with the raw Results array, leaving the caller
        ''' to take the DataSet from it.
        ''' </summary>
        Private Sub RaiseBillGetListByCustomerNoCompleted(ByVal arg As Object)
            If (Not (Me.Bill_GetListByCustomerNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bill_GetListByCustomerNoCompleted(Me, New Bill_GetListByCustomerNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two date parameters only; no customer filter goes over the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetAllCustomers", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bill_GetAllCustomers(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As DataSet
            ' With no customer argument, the array is just {start, end}; a wide range returns a
            ' single DataSet holding every customer the server matches.
            Dim results() As Object = Me.Invoke("Bill_GetAllCustomers", New Object() {ad_StartDate, ad_EndDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginBill_GetAllCustomers(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetAllCustomers", New Object() {ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function
        
        Public Function EndBill_GetAllCustomers(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Sub Bill_GetAllCustomersAsync(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
            Me.Bill_GetAllCustomersAsync(ad_StartDate, ad_EndDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the caching pattern: _billGetAllCustomersCallback is assigned once, then reused
        ''' for every call on this proxy instance.
        ''' </summary>
        Public Sub Bill_GetAllCustomersAsync(ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
            If (Me._billGetAllCustomersCallback Is Nothing) Then
                Me._billGetAllCustomersCallback = AddressOf Me.RaiseBillGetAllCustomersCompleted
            End If
            Me.InvokeAsync("Bill_GetAllCustomers", New Object() {ad_StartDate, ad_EndDate}, Me._billGetAllCustomersCallback, userState)
        End Sub
        
        ''' <summary>
        ''' A cancelled call still reaches this method, and Cancelled is set on the args handed to
        ''' handlers.
        ''' </summary>
        Private Sub RaiseBillGetAllCustomersCompleted(ByVal arg As Object)
            If (Not (Me.Bill_GetAllCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bill_GetAllCustomersCompleted(Me, New Bill_GetAllCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameter ai_Customerid, which differs in case from the ai_CustomerNo used by sibling
        ''' operations, becomes the element name on the wire, so its spelling must stay exactly as
        ''' the server expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetCustomerInfo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bill_GetCustomerInfo(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As cBill
            Dim results() As Object = Me.Invoke("Bill_GetCustomerInfo", New Object() {ai_Customerid, ad_StartDate, ad_EndDate})
            ' Returns a single cBill for the customer and date range; a missing element casts to
            ' Nothing.
            Return CType(results(0),cBill)
        End Function
        
        Public Function BeginBill_GetCustomerInfo(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetCustomerInfo", New Object() {ai_Customerid, ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function
        
        Public Function EndBill_GetCustomerInfo(ByVal asyncResult As System.IAsyncResult) As cBill
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cBill)
        End Function
        
        Public Sub Bill_GetCustomerInfoAsync(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
            Me.Bill_GetCustomerInfoAsync(ai_Customerid, ad_StartDate, ad_EndDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' The customer id and both dates are forwarded in the same order as the blocking call.
        ''' </summary>
        Public Sub Bill_GetCustomerInfoAsync(ByVal ai_Customerid As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
            If (Me._billGetCustomerInfoCallback Is Nothing) Then
                Me._billGetCustomerInfoCallback = AddressOf Me.RaiseBillGetCustomerInfoCompleted
            End If
            Me.InvokeAsync("Bill_GetCustomerInfo", New Object() {ai_Customerid, ad_StartDate, ad_EndDate}, Me._billGetCustomerInfoCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Handlers receive the cBill inside the Results array rather than as a typed argument from
        ''' this method.
        ''' </summary>
        Private Sub RaiseBillGetCustomerInfoCompleted(ByVal arg As Object)
            If (Not (Me.Bill_GetCustomerInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bill_GetCustomerInfoCompleted(Me, New Bill_GetCustomerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three-element shape as Bill_GetListByCustomerNo, but it returns a Result instead of
        ''' data, so the call acts on the server for that customer and range.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_SetEmailFlag", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bill_SetEmailFlag(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As Result
            Dim results() As Object = Me.Invoke("Bill_SetEmailFlag", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Because this call changes server state, a Begin without a matching End still performs
        ''' the update; only the outcome goes unread.
        ''' </summary>
        Public Function BeginBill_SetEmailFlag(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_SetEmailFlag", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function
        
        Public Function EndBill_SetEmailFlag(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Sub Bill_SetEmailFlagAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
            Me.Bill_SetEmailFlagAsync(ai_CustomerNo, ad_StartDate, ad_EndDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call sends a new request, and repeating it with the same arguments sends the same
        ''' update again; this proxy does not track earlier calls.
        ''' </summary>
        Public Sub Bill_SetEmailFlagAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
            If (Me._billSetEmailFlagCallback Is Nothing) Then
                Me._billSetEmailFlagCallback = AddressOf Me.RaiseBillSetEmailFlagCompleted
            End If
            Me.InvokeAsync("Bill_SetEmailFlag", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, Me._billSetEmailFlagCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Any Error from the server reaches handlers through the event args; with no handler
        ''' attached, a failed update goes unnoticed.
        ''' </summary>
        Private Sub RaiseBillSetEmailFlagCompleted(ByVal arg As Object)
            If (Not (Me.Bill_SetEmailFlagCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bill_SetEmailFlagCompleted(Me, New Bill_SetEmailFlagCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same customer-and-range parameters as the list and flag operations, returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetItemSummary", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bill_GetItemSummary(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As DataSet
            Dim results() As Object = Me.Invoke("Bill_GetItemSummary", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginBill_GetItemSummary(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetItemSummary", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function
        
        Public Function EndBill_GetItemSummary(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Sub Bill_GetItemSummaryAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
            Me.Bill_GetItemSummaryAsync(ai_CustomerNo, ad_StartDate, ad_EndDate, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the shared InvokeAsync pattern, with its own cached delegate in
        ''' _billGetItemSummaryCallback.
        ''' </summary>
        Public Sub Bill_GetItemSummaryAsync(ByVal ai_CustomerNo As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
            If (Me._billGetItemSummaryCallback Is Nothing) Then
                Me._billGetItemSummaryCallback = AddressOf Me.RaiseBillGetItemSummaryCompleted
            End If
            Me.InvokeAsync("Bill_GetItemSummary", New Object() {ai_CustomerNo, ad_StartDate, ad_EndDate}, Me._billGetItemSummaryCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Bill_GetItemSummaryCompleted only when it has subscribers.
        ''' </summary>
        Private Sub RaiseBillGetItemSummaryCompleted(ByVal arg As Object)
            If (Not (Me.Bill_GetItemSummaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bill_GetItemSummaryCompleted(Me, New Bill_GetItemSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub with no return value. The binding is still request and response, so the call waits
        ''' for the server's reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_DeleteTrial", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Bill_DeleteTrial(ByVal ai_CustomerNo As Integer)
            ' The array Invoke returns is ignored because the operation returns nothing, but a
            ' fault still surfaces as an exception here.
            Me.Invoke("Bill_DeleteTrial", New Object() {ai_CustomerNo})
        End Sub
        
        ''' <summary>
        ''' Begin form of a void operation; the IAsyncResult is the only handle for collecting
        ''' errors later.
        ''' </summary>
        Public Function BeginBill_DeleteTrial(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_DeleteTrial", New Object() {ai_CustomerNo}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Still needs the IAsyncResult from BeginBill_DeleteTrial.
        ''' </summary>
        Public Sub EndBill_DeleteTrial(ByVal asyncResult As System.IAsyncResult)
            ' EndInvoke is called only so it can wait for completion and rethrow any failure;
            ' there is no result to return.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Sub Bill_DeleteTrialAsync(ByVal ai_CustomerNo As Integer)
            Me.Bill_DeleteTrialAsync(ai_CustomerNo, Nothing)
        End Sub
        
        Public Sub Bill_DeleteTrialAsync(ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me._billDeleteTrialCallback Is Nothing) Then
                Me._billDeleteTrialCallback = AddressOf Me.RaiseBillDeleteTrialCompleted
            End If
            Me.InvokeAsync("Bill_DeleteTrial", New Object() {ai_CustomerNo}, Me._billDeleteTrialCallback, userState)
        End Sub
        
        ''' <summary>
        ''' The completion path for the void operation mirrors the others, except that it has no
        ''' results to carry.
        ''' </summary>
        Private Sub RaiseBillDeleteTrialCompleted(ByVal arg As Object)
            If (Not (Me.Bill_DeleteTrialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses the plain AsyncCompletedEventArgs because the operation returns nothing, so
                ' invokeArgs.Results is not passed on and handlers check only Error and Cancelled.
                RaiseEvent Bill_DeleteTrialCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One integer element, ai_CustomerNo, in a wrapped literal request; the response carries a
        ''' single Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Bill_GetCustomerDeleteStatus", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Bill_GetCustomerDeleteStatus(ByVal ai_CustomerNo As Integer) As Boolean
            Dim results() As Object = Me.Invoke("Bill_GetCustomerDeleteStatus", New Object() {ai_CustomerNo})
            ' Under VB conversion rules, CType of a Nothing element to Boolean gives False, so a
            ' missing value reads the same as a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginBill_GetCustomerDeleteStatus(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Bill_GetCustomerDeleteStatus", New Object() {ai_CustomerNo}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pairs with BeginBill_GetCustomerDeleteStatus and unwraps the Boolean the same way as the
        ''' blocking call.
        ''' </summary>
        Public Function EndBill_GetCustomerDeleteStatus(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The same Nothing-to-False conversion applies here as in the blocking form.
            Return CType(results(0),Boolean)
        End Function
        
        Public Sub Bill_GetCustomerDeleteStatusAsync(ByVal ai_CustomerNo As Integer)
            Me.Bill_GetCustomerDeleteStatusAsync(ai_CustomerNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the lazy-delegate pattern, but the cached delegate points to
        ''' OnGetCustomerDeleteStatusCompleted, not to a Raise... method in this file.
        ''' </summary>
        Public Sub Bill_GetCustomerDeleteStatusAsync(ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me._billGetCustomerDeleteStatusCallback Is Nothing) Then
                ' InvokeAsync calls this method with the InvokeCompletedEventArgs when the status
                ' call finishes, so whatever event or handling follows is decided there.
                Me._billGetCustomerDeleteStatusCallback = AddressOf Me.OnGetCustomerDeleteStatusCompleted
            End If
            Me.InvokeAsync("Bill_GetCustomerDeleteStatus", New Object() {ai_CustomerNo}, Me._billGetCustomerDeleteStatusCallback, userState)
        End Sub
        
    End Class
    
End Namespace
