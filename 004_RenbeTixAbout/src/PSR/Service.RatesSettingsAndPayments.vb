' Calls a remote SOAP service to list, fetch, add, modify and delete rates, read and save string
' settings, and fetch, save and log payments, plus a customer delete-status query and an
' invoice-number lookup. Most operations come in three shapes on the SoapHttpClientProtocol base:
' a blocking call that hands its arguments to Invoke and casts the first returned element, a
' Begin/End pair on the IAsyncResult pattern, and an Async call whose private handler re-raises
' the outcome as a typed Completed event. Each Async operation keeps one completion delegate in a
' field, created on first use and reused afterwards.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PSR
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Passes Nothing as userState. The base class tracks outstanding event-based calls by
        ''' their userState. If two overlapping calls on one instance both use Nothing, the second
        ''' fails with InvalidOperationException rather than waiting. Callers that need parallel
        ''' requests must use the overload below with a distinct state object for each.
        ''' </summary>
        Public Overloads Sub Bill_GetCustomerDeleteStatusAsync(ByVal ai_CustomerNo As Integer)
            Me.Bill_GetCustomerDeleteStatusAsync(ai_CustomerNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once. The delete status for ai_CustomerNo is not a
        ''' return value here; it arrives later through the Bill_GetCustomerDeleteStatusCompleted
        ''' event.
        ''' </summary>
        Public Overloads Sub Bill_GetCustomerDeleteStatusAsync(ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            ' The delegate is built only on the first call and stored in the field. Every later
            ' call on this instance reuses that same delegate, so the check costs nothing after
            ' the first request.
            If (Me.Bill_GetCustomerDeleteStatusOperationCompleted Is Nothing) Then
                Me.Bill_GetCustomerDeleteStatusOperationCompleted = AddressOf Me.OnBill_GetCustomerDeleteStatusOperationCompleted
            End If
            ' InvokeAsync captures the current SynchronizationContext, so in a Windows Forms or
            ' WPF caller the completion handler runs back on the calling UI thread. The string
            ' must name the operation, and the array lists the argument values in parameter order,
            ' because they are serialized by position.
            Me.InvokeAsync("Bill_GetCustomerDeleteStatus", New Object() {ai_CustomerNo}, Me.Bill_GetCustomerDeleteStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished request, whether it succeeded, faulted or was cancelled. The base
        ''' class passes an InvokeCompletedEventArgs, which is why the cast below is needed.
        ''' </summary>
        Private Sub OnBill_GetCustomerDeleteStatusOperationCompleted(ByVal arg As Object)
            ' Bill_GetCustomerDeleteStatusCompletedEvent is the hidden delegate field Visual Basic
            ' creates behind the event. When nothing has subscribed, the outcome, including any
            ' error, is dropped without notice.
            If (Not (Me.Bill_GetCustomerDeleteStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' args. A subscriber checks Error and Cancelled first, and can match UserState to
                ' the value it passed when starting the call.
                RaiseEvent Bill_GetCustomerDeleteStatusCompleted(Me, New Bill_GetCustomerDeleteStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetRateList", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRateList() As System.Data.DataSet
            ' New Object(-1) {} is an empty array, since an upper bound of -1 means zero elements,
            ' and tells Invoke the operation takes no arguments. Invoke blocks until the reply
            ' arrives and throws SoapException for a server fault or WebException for a transport
            ' failure. Element 0 of the returned array is the operation's return value.
            Dim results() As Object = Me.Invoke("GetRateList", New Object(-1) {})
            ' This is a plain reference cast. When results(0) is Nothing, the caller receives
            ' Nothing instead of an exception.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetRateList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns an IAsyncResult without waiting. The optional callback fires on a background
            ' thread when the reply is in, and asyncState comes back unchanged through
            ' IAsyncResult.AsyncState.
            Return Me.BeginInvoke("GetRateList", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetRateList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits if the call is still running and rethrows any fault raised during
            ' it. It must receive the IAsyncResult returned by BeginGetRateList on this same
            ' instance.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRateListAsync()
            ' Has the same single-slot limit for a Nothing state as the delete-status overload
            ' above.
            Me.GetRateListAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRateListAsync(ByVal userState As Object)
            If (Me.GetRateListOperationCompleted Is Nothing) Then
                Me.GetRateListOperationCompleted = AddressOf Me.OnGetRateListOperationCompleted
            End If
            ' With no arguments the array is empty. userState travels with the request and comes
            ' back in GetRateListCompletedEventArgs. The same object can be passed to the base
            ' CancelAsync to cancel this particular call.
            Me.InvokeAsync("GetRateList", New Object(-1) {}, Me.GetRateListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRateListOperationCompleted(ByVal arg As Object)
            ' Without subscribers the DataSet that was fetched is simply discarded.
            If (Not (Me.GetRateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' For a call cancelled through CancelAsync, Cancelled is True and Results carries
                ' no usable DataSet.
                RaiseEvent GetRateListCompleted(Me, New GetRateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetRatesByType", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRatesByType(ByVal ae_itemtype As ItemType) As System.Data.DataSet
            ' With the Wrapped parameter style, each argument becomes a child element named after
            ' the Visual Basic parameter. Renaming ae_itemtype would therefore change the request
            ' element the server receives.
            Dim results() As Object = Me.Invoke("GetRatesByType", New Object() {ae_itemtype})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginGetRatesByType(ByVal ae_itemtype As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Builds the same one-element argument array as the blocking call. If a parameter is
            ' ever added, both arrays and the Async array must change together.
            Return Me.BeginInvoke("GetRatesByType", New Object() {ae_itemtype}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetRatesByType(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Each Begin call needs one matching End call. A server fault is only raised at this
            ' point, so skipping End leaves it unobserved.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRatesByTypeAsync(ByVal ae_itemtype As ItemType)
            Me.GetRatesByTypeAsync(ae_itemtype, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRatesByTypeAsync(ByVal ae_itemtype As ItemType, ByVal userState As Object)
            If (Me.GetRatesByTypeOperationCompleted Is Nothing) Then
                Me.GetRatesByTypeOperationCompleted = AddressOf Me.OnGetRatesByTypeOperationCompleted
            End If
            ' The ItemType value is held in the array until the base class serializes it on its
            ' own schedule.
            Me.InvokeAsync("GetRatesByType", New Object() {ae_itemtype}, Me.GetRatesByTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRatesByTypeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRatesByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetRatesByTypeCompletedEventArgs wraps the same four values; only the result
                ' type differs from the rate-list event.
                RaiseEvent GetRatesByTypeCompleted(Me, New GetRatesByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetRatesById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRatesById(ByVal ai_Id As Integer) As cRate
            ' The integer is sent as a plain element value. The reply is deserialized into a new
            ' cRate object, so edits to the returned object stay local until it is passed to
            ' AddRate, ModifyRate or DeleteRate.
            Dim results() As Object = Me.Invoke("GetRatesById", New Object() {ai_Id})
            ' If no rate comes back, results(0) is Nothing and the cast passes it through, so
            ' callers receive Nothing for a missing rate.
            Return CType(results(0),cRate)
        End Function
        
        '''<remarks/>
        Public Function BeginGetRatesById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Passes the identifier in the same one-element array as the blocking call.
            Return Me.BeginInvoke("GetRatesById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetRatesById(ByVal asyncResult As System.IAsyncResult) As cRate
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cRate)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRatesByIdAsync(ByVal ai_Id As Integer)
            Me.GetRatesByIdAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRatesByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.GetRatesByIdOperationCompleted Is Nothing) Then
                Me.GetRatesByIdOperationCompleted = AddressOf Me.OnGetRatesByIdOperationCompleted
            End If
            ' Concurrent lookups of several ids each need their own userState, for example the id
            ' itself boxed as an object.
            Me.InvokeAsync("GetRatesById", New Object() {ai_Id}, Me.GetRatesByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRatesByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRatesByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry a cRate in place of a DataSet; otherwise the event matches
                ' the other Completed events.
                RaiseEvent GetRatesByIdCompleted(Me, New GetRatesByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/AddRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddRate(ByVal ao_Rate As cRate) As Result
            ' The whole cRate is serialized to XML when Invoke runs. Changes made to ao_Rate after
            ' this line do not affect the request.
            Dim results() As Object = Me.Invoke("AddRate", New Object() {ao_Rate})
            ' Invoke only throws for SOAP faults and transport errors. Any outcome the service
            ' reports inside the returned Result has to be inspected by the caller.
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginAddRate(ByVal ao_Rate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The cRate is not serialized until the request is actually sent. Mutating ao_Rate
            ' before End returns can alter what the service receives.
            Return Me.BeginInvoke("AddRate", New Object() {ao_Rate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAddRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddRateAsync(ByVal ao_Rate As cRate)
            Me.AddRateAsync(ao_Rate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddRateAsync(ByVal ao_Rate As cRate, ByVal userState As Object)
            If (Me.AddRateOperationCompleted Is Nothing) Then
                Me.AddRateOperationCompleted = AddressOf Me.OnAddRateOperationCompleted
            End If
            ' userState is not sent to the server; it exists only to identify this call locally
            ' when AddRateCompleted fires.
            Me.InvokeAsync("AddRate", New Object() {ao_Rate}, Me.AddRateOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddRateOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddRateCompleted(Me, New AddRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/ModifyRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ModifyRate(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate) As Result
            ' Three values are sent in this order: the item type as a plain String, unlike the
            ' ItemType parameter of GetRatesByType, then the old rate and the new rate. Swapping
            ' ao_OldRate and ao_NewRate compiles cleanly but sends them to the wrong request
            ' elements.
            Dim results() As Object = Me.Invoke("ModifyRate", New Object() {as_ItemType, ao_OldRate, ao_NewRate})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginModifyRate(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The order in this array must stay identical to the blocking call, since the values
            ' are matched to parameters by position.
            Return Me.BeginInvoke("ModifyRate", New Object() {as_ItemType, ao_OldRate, ao_NewRate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndModifyRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ModifyRateAsync(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate)
            ' Forwards with Nothing as state; the four-argument overload below starts the request.
            Me.ModifyRateAsync(as_ItemType, ao_OldRate, ao_NewRate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ModifyRateAsync(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate, ByVal userState As Object)
            If (Me.ModifyRateOperationCompleted Is Nothing) Then
                Me.ModifyRateOperationCompleted = AddressOf Me.OnModifyRateOperationCompleted
            End If
            ' All three arguments are captured in the array now, so the caller may reuse its
            ' variables right after this returns, though not mutate the cRate objects themselves.
            Me.InvokeAsync("ModifyRate", New Object() {as_ItemType, ao_OldRate, ao_NewRate}, Me.ModifyRateOperationCompleted, userState)
        End Sub
        
        Private Sub OnModifyRateOperationCompleted(ByVal arg As Object)
            If (Not (Me.ModifyRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ModifyRateCompleted only if a handler is attached; otherwise the returned
                ' Result is lost.
                RaiseEvent ModifyRateCompleted(Me, New ModifyRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/DeleteRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteRate(ByVal ao_Rate As cRate) As Result
            ' Takes a full cRate, not just an identifier, so the entire object is serialized into
            ' the delete request.
            Dim results() As Object = Me.Invoke("DeleteRate", New Object() {ao_Rate})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginDeleteRate(ByVal ao_Rate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteRate", New Object() {ao_Rate}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDeleteRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteRateAsync(ByVal ao_Rate As cRate)
            Me.DeleteRateAsync(ao_Rate, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteRateAsync(ByVal ao_Rate As cRate, ByVal userState As Object)
            If (Me.DeleteRateOperationCompleted Is Nothing) Then
                Me.DeleteRateOperationCompleted = AddressOf Me.OnDeleteRateOperationCompleted
            End If
            ' Has the same shared-delegate and userState rules as the other Async calls.
            Me.InvokeAsync("DeleteRate", New Object() {ao_Rate}, Me.DeleteRateOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteRateOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteRateCompleted(Me, New DeleteRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Setting_Get", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setting_Get(ByVal as_Key As String, ByVal as_DefaultValue As String) As String
            ' The key and a fallback value are both sent to the server. Whatever the service
            ' returns comes back unchanged; no default is applied on this side.
            Dim results() As Object = Me.Invoke("Setting_Get", New Object() {as_Key, as_DefaultValue})
            ' A Nothing string from the reply stays Nothing after the cast. A caller cannot assume
            ' as_DefaultValue comes back in place of a missing value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginSetting_Get(ByVal as_Key As String, ByVal as_DefaultValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Setting_Get", New Object() {as_Key, as_DefaultValue}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetting_Get(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Setting_GetAsync(ByVal as_Key As String, ByVal as_DefaultValue As String)
            Me.Setting_GetAsync(as_Key, as_DefaultValue, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Setting_GetAsync(ByVal as_Key As String, ByVal as_DefaultValue As String, ByVal userState As Object)
            If (Me.Setting_GetOperationCompleted Is Nothing) Then
                Me.Setting_GetOperationCompleted = AddressOf Me.OnSetting_GetOperationCompleted
            End If
            ' The two strings are passed in key-then-default order, matching the blocking call.
            Me.InvokeAsync("Setting_Get", New Object() {as_Key, as_DefaultValue}, Me.Setting_GetOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetting_GetOperationCompleted(ByVal arg As Object)
            If (Not (Me.Setting_GetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Setting_GetCompleted(Me, New Setting_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Setting_Save", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setting_Save(ByVal as_Key As String, ByVal as_NewValue As String) As Result
            ' Sends the key and new value as strings. There is no local cache in this class, so a
            ' later Setting_Get makes a fresh round trip and sees whatever the service stored.
            Dim results() As Object = Me.Invoke("Setting_Save", New Object() {as_Key, as_NewValue})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginSetting_Save(ByVal as_Key As String, ByVal as_NewValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Setting_Save", New Object() {as_Key, as_NewValue}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetting_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Setting_SaveAsync(ByVal as_Key As String, ByVal as_NewValue As String)
            Me.Setting_SaveAsync(as_Key, as_NewValue, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Setting_SaveAsync(ByVal as_Key As String, ByVal as_NewValue As String, ByVal userState As Object)
            If (Me.Setting_SaveOperationCompleted Is Nothing) Then
                Me.Setting_SaveOperationCompleted = AddressOf Me.OnSetting_SaveOperationCompleted
            End If
            ' Completion is reported through Setting_SaveCompleted. Until it fires, a Setting_Get
            ' started in parallel may read the old value.
            Me.InvokeAsync("Setting_Save", New Object() {as_Key, as_NewValue}, Me.Setting_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetting_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Setting_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Setting_SaveCompleted(Me, New Setting_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_GetById(ByVal ai_Id As Integer) As cPayment
            ' Returns a newly deserialized cPayment for the id, or Nothing when the reply holds no
            ' payment element.
            Dim results() As Object = Me.Invoke("Payment_GetById", New Object() {ai_Id})
            Return CType(results(0),cPayment)
        End Function
        
        '''<remarks/>
        Public Function BeginPayment_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPayment_GetById(ByVal asyncResult As System.IAsyncResult) As cPayment
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cPayment)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Payment_GetByIdAsync(ByVal ai_Id As Integer)
            ' Forwards with Nothing as state, so only one such call with a Nothing state can be
            ' outstanding per instance.
            Me.Payment_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Payment_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Payment_GetByIdOperationCompleted Is Nothing) Then
                Me.Payment_GetByIdOperationCompleted = AddressOf Me.OnPayment_GetByIdOperationCompleted
            End If
            Me.InvokeAsync("Payment_GetById", New Object() {ai_Id}, Me.Payment_GetByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayment_GetByIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.Payment_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the deserialized cPayment when Error is Nothing and Cancelled is
                ' False.
                RaiseEvent Payment_GetByIdCompleted(Me, New Payment_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_Save", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_Save(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment) As Result
            ' Month and year travel as strings, not numbers or a Date. Their format is whatever
            ' the caller supplies, because this proxy does no validation or conversion.
            Dim results() As Object = Me.Invoke("Payment_Save", New Object() {as_Month, as_Year, ao_payment})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPayment_Save(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_Save", New Object() {as_Month, as_Year, ao_payment}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPayment_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Payment_SaveAsync(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment)
            ' Keeps the month, year, payment order of the blocking call when forwarding.
            Me.Payment_SaveAsync(as_Month, as_Year, ao_payment, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Payment_SaveAsync(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment, ByVal userState As Object)
            If (Me.Payment_SaveOperationCompleted Is Nothing) Then
                Me.Payment_SaveOperationCompleted = AddressOf Me.OnPayment_SaveOperationCompleted
            End If
            ' The array order must match the blocking call; two adjacent String parameters make a
            ' swap easy to miss at compile time.
            Me.InvokeAsync("Payment_Save", New Object() {as_Month, as_Year, ao_payment}, Me.Payment_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayment_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Payment_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Payment_SaveCompleted(Me, New Payment_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_LogInvoiceEmail", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_LogInvoiceEmail(ByVal ao_payment As cPayment) As Result
            ' Makes only the remote call with the serialized payment; this proxy itself records
            ' nothing locally.
            Dim results() As Object = Me.Invoke("Payment_LogInvoiceEmail", New Object() {ao_payment})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPayment_LogInvoiceEmail(ByVal ao_payment As cPayment, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_LogInvoiceEmail", New Object() {ao_payment}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPayment_LogInvoiceEmail(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Payment_LogInvoiceEmailAsync(ByVal ao_payment As cPayment)
            Me.Payment_LogInvoiceEmailAsync(ao_payment, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Payment_LogInvoiceEmailAsync(ByVal ao_payment As cPayment, ByVal userState As Object)
            If (Me.Payment_LogInvoiceEmailOperationCompleted Is Nothing) Then
                Me.Payment_LogInvoiceEmailOperationCompleted = AddressOf Me.OnPayment_LogInvoiceEmailOperationCompleted
            End If
            ' The payment object is serialized when the request is sent, not when it is queued
            ' here.
            Me.InvokeAsync("Payment_LogInvoiceEmail", New Object() {ao_payment}, Me.Payment_LogInvoiceEmailOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayment_LogInvoiceEmailOperationCompleted(ByVal arg As Object)
            If (Not (Me.Payment_LogInvoiceEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Payment_LogInvoiceEmailCompleted(Me, New Payment_LogInvoiceEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_SaveAcH", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_SaveAcH(ByVal as_ACHdata As String) As Result
            ' The data travels as one opaque string inside the SOAP body. The proxy neither parses
            ' nor checks its content.
            Dim results() As Object = Me.Invoke("Payment_SaveAcH", New Object() {as_ACHdata})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPayment_SaveAcH(ByVal as_ACHdata As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_SaveAcH", New Object() {as_ACHdata}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPayment_SaveAcH(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Payment_SaveAcHAsync(ByVal as_ACHdata As String)
            Me.Payment_SaveAcHAsync(as_ACHdata, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Payment_SaveAcHAsync(ByVal as_ACHdata As String, ByVal userState As Object)
            If (Me.Payment_SaveAcHOperationCompleted Is Nothing) Then
                Me.Payment_SaveAcHOperationCompleted = AddressOf Me.OnPayment_SaveAcHOperationCompleted
            End If
            ' As with the other Async calls, the result arrives only through the Completed event,
            ' and only if a handler is attached.
            Me.InvokeAsync("Payment_SaveAcH", New Object() {as_ACHdata}, Me.Payment_SaveAcHOperationCompleted, userState)
        End Sub
        
        Private Sub OnPayment_SaveAcHOperationCompleted(ByVal arg As Object)
            If (Not (Me.Payment_SaveAcHCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Payment_SaveAcHCompleted(Me, New Payment_SaveAcHCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_GetInvoiceNum", RequestNamespace:="http://www.renbetix.com/", ResponseElementName:="Payment_GetInvoicEnumesponse", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_GetInvoiceNum(ByVal ai_custnum As Integer, ByVal ad_date As Date) As <System.Xml.Serialization.XmlElementAttribute("Payment_GetInvoicEnumesult")> Integer
            ' ad_date is serialized as an xs:dateTime, so its time-of-day part and Kind travel
            ' with it. The ResponseElementName and XmlElementAttribute on this method decide which
            ' element names are read from the reply, so they must match what the service sends.
            Dim results() As Object = Me.Invoke("Payment_GetInvoiceNum", New Object() {ai_custnum, ad_date})
            ' If results(0) is Nothing, CType yields 0 rather than throwing, so a missing value
            ' cannot be told apart from an invoice number of zero.
            Return CType(results(0),Integer)
        End Function
        
    End Class
    
End Namespace
