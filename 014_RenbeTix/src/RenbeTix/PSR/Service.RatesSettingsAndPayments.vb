' Exposes the server's rate, setting and payment operations as methods on the Service SOAP client
' proxy, built on SoapHttpClientProtocol. Each operation comes in a blocking form, a Begin/End
' pair for the IAsyncResult pattern, and two Async overloads that report through a Completed
' event. Every form hands the base class the operation name and an ordered object array of
' arguments; the reply comes back as an object array whose first element is cast to the declared
' return type. For the Async forms, each operation keeps its own callback field, filled on first
' use with a delegate to its OnXxxCompleted handler, which turns the base class's
' InvokeCompletedEventArgs into typed event args and raises the event only when a handler is
' attached. A Begin call must be finished with the End method of the same operation, passing its
' IAsyncResult, to get the result or the failure.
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
        ''' Completion handler for the customer delete status call. The base class passes the
        ''' InvokeCompletedEventArgs typed as Object, so it is cast back before its results, error,
        ''' cancelled flag and user state are copied into the typed args.
        ''' </summary>
        Private Sub OnGetCustomerDeleteStatusCompleted(ByVal arg As Object)
            ' Visual Basic exposes an event's hidden delegate field as the event name plus
            ' "Event". It is Nothing while no handler is subscribed, so the check skips building
            ' the args, and a reply that no one listens for is dropped without error.
            If (Not (Me.Bill_GetCustomerDeleteStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Bill_GetCustomerDeleteStatusCompleted(Me, New Bill_GetCustomerDeleteStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute sets the SOAPAction and the request and response namespaces. Wrapped with
        ''' Literal means the arguments are serialized as child elements of an element named after
        ''' the operation, so renaming the method or a parameter changes the message the server must
        ''' accept.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetRateList", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRateList() As System.Data.DataSet
            ' New Object(-1) {} is an empty array because the operation takes no arguments. Invoke
            ' blocks until the reply arrives. It throws SoapException when the server returns a
            ' fault and WebException when the transport fails.
            Dim results() As Object = Me.Invoke("GetRateList", New Object(-1) {})
            ' The returned array holds the return value first, followed by any out values. CType
            ' gives Nothing when that element is Nothing and throws InvalidCastException for any
            ' other type.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetRateList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking. The callback runs when the call finishes,
            ' and asyncState comes back to it through IAsyncResult.AsyncState.
            Return Me.BeginInvoke("GetRateList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetRateList(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' EndInvoke waits if the call is still running and rethrows any exception the call
            ' raised. The asyncResult must come from BeginGetRateList, or element 0 will not be
            ' the data set the cast expects.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetRateListAsync()
            ' With a Nothing user state, this call cannot be told apart from others in the
            ' Completed event or picked out for CancelAsync.
            Me.GetRateListAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetRateListAsync(ByVal userState As Object)
            ' The delegate is created on the first async call and kept in the field. Every later
            ' call for this operation reuses the same instance, so each operation owns exactly one
            ' callback field.
            If (Me._getRateListCallback Is Nothing) Then
                Me._getRateListCallback = AddressOf Me.OnGetRateListCompleted
            End If
            ' InvokeAsync returns at once. When the reply arrives, the callback runs through the
            ' synchronization context captured at the start of the call, which is the UI thread in
            ' a Windows Forms application. Any failure is stored in the args rather than thrown
            ' here.
            Me.InvokeAsync("GetRateList", New Object(-1) {}, Me._getRateListCallback, userState)
        End Sub
        
        Private Sub OnGetRateListCompleted(ByVal arg As Object)
            If (Not (Me.GetRateListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same object array that the blocking form receives, and it is
                ' passed whole to the typed args. Error carries a fault or transport failure
                ' instead of throwing it, and Cancelled is set when CancelAsync stopped the call.
                RaiseEvent GetRateListCompleted(Me, New GetRateListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetRatesByType", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRatesByType(ByVal ae_itemtype As ItemType) As System.Data.DataSet
            ' The ItemType value is the only argument. It is serialized by XmlSerializer as the
            ' ItemType definition dictates, and it becomes the single child element of the request
            ' wrapper.
            Dim results() As Object = Me.Invoke("GetRatesByType", New Object() {ae_itemtype})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginGetRatesByType(ByVal ae_itemtype As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array is built the same way as in the blocking form, so the message on
            ' the wire is the same whichever form is used.
            Return Me.BeginInvoke("GetRatesByType", New Object() {ae_itemtype}, callback, asyncState)
        End Function
        
        Public Function EndGetRatesByType(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Rethrows any failure from the call begun by BeginGetRatesByType. The result is a
            ' data set cast from element 0, exactly as in the blocking form.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetRatesByTypeAsync(ByVal ae_itemtype As ItemType)
            ' Forwards with a Nothing user state. The result then arrives only through the
            ' GetRatesByTypeCompleted event.
            Me.GetRatesByTypeAsync(ae_itemtype, Nothing)
        End Sub
        
        Public Overloads Sub GetRatesByTypeAsync(ByVal ae_itemtype As ItemType, ByVal userState As Object)
            If (Me._getRatesByTypeCallback Is Nothing) Then
                Me._getRatesByTypeCallback = AddressOf Me.OnGetRatesByTypeCompleted
            End If
            ' Concurrent calls share the one callback delegate. Only the userState passed here
            ' tells their completions apart in the event.
            Me.InvokeAsync("GetRatesByType", New Object() {ae_itemtype}, Me._getRatesByTypeCallback, userState)
        End Sub
        
        Private Sub OnGetRatesByTypeCompleted(ByVal arg As Object)
            If (Not (Me.GetRatesByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler runs once per completed call. It raises the event even when the call
                ' failed or was cancelled, so subscribers must check Error and Cancelled before
                ' reading the data.
                RaiseEvent GetRatesByTypeCompleted(Me, New GetRatesByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetRatesById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRatesById(ByVal ai_Id As Integer) As cRate
            ' The integer Id is boxed into the argument array. Nothing is checked on the client
            ' side, so zero or a negative Id is sent as is and its meaning is left to the server.
            Dim results() As Object = Me.Invoke("GetRatesById", New Object() {ai_Id})
            ' The reply is deserialized into a new cRate instance. When the server returns no
            ' element, the value is Nothing, and callers must test for that before reading
            ' members.
            Return CType(results(0),cRate)
        End Function
        
        Public Function BeginGetRatesById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same argument array as GetRatesById. The Id is boxed when the array is built, so
            ' later changes to the caller's variable cannot affect the request.
            Return Me.BeginInvoke("GetRatesById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndGetRatesById(ByVal asyncResult As System.IAsyncResult) As cRate
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Casts the deserialized value to cRate. A mismatched asyncResult from another
            ' operation's Begin method makes this cast fail.
            Return CType(results(0),cRate)
        End Function
        
        Public Overloads Sub GetRatesByIdAsync(ByVal ai_Id As Integer)
            Me.GetRatesByIdAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub GetRatesByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._getRatesByIdCallback Is Nothing) Then
                Me._getRatesByIdCallback = AddressOf Me.OnGetRatesByIdCompleted
            End If
            Me.InvokeAsync("GetRatesById", New Object() {ai_Id}, Me._getRatesByIdCallback, userState)
        End Sub
        
        Private Sub OnGetRatesByIdCompleted(ByVal arg As Object)
            If (Not (Me.GetRatesByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRatesByIdCompleted(Me, New GetRatesByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/AddRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddRate(ByVal ao_Rate As cRate) As Result
            ' The cRate object is serialized into the request while Invoke runs. Changes made to
            ' ao_Rate after the call are not sent, and the Result returned is a newly deserialized
            ' object, not a reference shared with the server.
            Dim results() As Object = Me.Invoke("AddRate", New Object() {ao_Rate})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginAddRate(ByVal ao_Rate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Only the reference to ao_Rate is stored in the array at this point. The caller
            ' should leave the object unchanged until the call completes, so the request carries
            ' the intended values.
            Return Me.BeginInvoke("AddRate", New Object() {ao_Rate}, callback, asyncState)
        End Function
        
        Public Function EndAddRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub AddRateAsync(ByVal ao_Rate As cRate)
            Me.AddRateAsync(ao_Rate, Nothing)
        End Sub
        
        Public Overloads Sub AddRateAsync(ByVal ao_Rate As cRate, ByVal userState As Object)
            If (Me._addRateCallback Is Nothing) Then
                Me._addRateCallback = AddressOf Me.OnAddRateCompleted
            End If
            ' Same pattern as the other Async methods. The lazily created _addRateCallback routes
            ' the completion to OnAddRateCompleted, which raises AddRateCompleted.
            Me.InvokeAsync("AddRate", New Object() {ao_Rate}, Me._addRateCallback, userState)
        End Sub
        
        Private Sub OnAddRateCompleted(ByVal arg As Object)
            If (Not (Me.AddRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' AddRateCompletedEventArgs receives the raw Results array. The Result value sits
                ' at index 0, just as in the blocking form.
                RaiseEvent AddRateCompleted(Me, New AddRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/ModifyRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ModifyRate(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate) As Result
            ' The array elements bind by position to the operation's parameters: item type, then
            ' old rate, then new rate. Swapping the two cRate objects would send the values
            ' reversed without any error. Here the item type travels as a String, unlike the
            ' ItemType parameter of GetRatesByType.
            Dim results() As Object = Me.Invoke("ModifyRate", New Object() {as_ItemType, ao_OldRate, ao_NewRate})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginModifyRate(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The three arguments go in the same order as in the blocking form. Any reordering
            ' must be made in every ModifyRate variant together.
            Return Me.BeginInvoke("ModifyRate", New Object() {as_ItemType, ao_OldRate, ao_NewRate}, callback, asyncState)
        End Function
        
        Public Function EndModifyRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub ModifyRateAsync(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate)
            ' Forwards all three values unchanged with a Nothing user state.
            Me.ModifyRateAsync(as_ItemType, ao_OldRate, ao_NewRate, Nothing)
        End Sub
        
        Public Overloads Sub ModifyRateAsync(ByVal as_ItemType As String, ByVal ao_OldRate As cRate, ByVal ao_NewRate As cRate, ByVal userState As Object)
            If (Me._modifyRateCallback Is Nothing) Then
                Me._modifyRateCallback = AddressOf Me.OnModifyRateCompleted
            End If
            ' Both rate objects and the item type string are packed into one array. The completion
            ' is reported through the shared _modifyRateCallback.
            Me.InvokeAsync("ModifyRate", New Object() {as_ItemType, ao_OldRate, ao_NewRate}, Me._modifyRateCallback, userState)
        End Sub
        
        Private Sub OnModifyRateCompleted(ByVal arg As Object)
            If (Not (Me.ModifyRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args are built even when Error is set, so ModifyRateCompleted subscribers
                ' see failures as well as successes.
                RaiseEvent ModifyRateCompleted(Me, New ModifyRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/DeleteRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteRate(ByVal ao_Rate As cRate) As Result
            ' The whole cRate object is sent, not just an identifier. Which of its fields select
            ' the rate to delete is decided on the server.
            Dim results() As Object = Me.Invoke("DeleteRate", New Object() {ao_Rate})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginDeleteRate(ByVal ao_Rate As cRate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the delete without blocking. The outcome is available only from EndDeleteRate
            ' with the returned IAsyncResult.
            Return Me.BeginInvoke("DeleteRate", New Object() {ao_Rate}, callback, asyncState)
        End Function
        
        Public Function EndDeleteRate(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub DeleteRateAsync(ByVal ao_Rate As cRate)
            Me.DeleteRateAsync(ao_Rate, Nothing)
        End Sub
        
        Public Overloads Sub DeleteRateAsync(ByVal ao_Rate As cRate, ByVal userState As Object)
            If (Me._deleteRateCallback Is Nothing) Then
                Me._deleteRateCallback = AddressOf Me.OnDeleteRateCompleted
            End If
            ' Each call is independent and nothing is queued on the client. Two overlapping
            ' deletes both reach the server, and each raises its own DeleteRateCompleted event.
            Me.InvokeAsync("DeleteRate", New Object() {ao_Rate}, Me._deleteRateCallback, userState)
        End Sub
        
        Private Sub OnDeleteRateCompleted(ByVal arg As Object)
            If (Not (Me.DeleteRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteRateCompleted(Me, New DeleteRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Setting_Get", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setting_Get(ByVal as_Key As String, ByVal as_DefaultValue As String) As String
            ' Both the key and the default value are sent to the server. The proxy never
            ' substitutes as_DefaultValue itself; the string returned is whatever comes back in
            ' element 0, and it may be Nothing.
            Dim results() As Object = Me.Invoke("Setting_Get", New Object() {as_Key, as_DefaultValue})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginSetting_Get(ByVal as_Key As String, ByVal as_DefaultValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-element array, key first, then default value, matching the order in the
            ' blocking form.
            Return Me.BeginInvoke("Setting_Get", New Object() {as_Key, as_DefaultValue}, callback, asyncState)
        End Function
        
        Public Function EndSetting_Get(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Setting_GetAsync(ByVal as_Key As String, ByVal as_DefaultValue As String)
            Me.Setting_GetAsync(as_Key, as_DefaultValue, Nothing)
        End Sub
        
        Public Overloads Sub Setting_GetAsync(ByVal as_Key As String, ByVal as_DefaultValue As String, ByVal userState As Object)
            If (Me._settingGetCallback Is Nothing) Then
                Me._settingGetCallback = AddressOf Me.OnSettingGetCompleted
            End If
            ' The key and default value are captured in the array at call time. The string result
            ' is delivered through Setting_GetCompleted.
            Me.InvokeAsync("Setting_Get", New Object() {as_Key, as_DefaultValue}, Me._settingGetCallback, userState)
        End Sub
        
        Private Sub OnSettingGetCompleted(ByVal arg As Object)
            If (Not (Me.Setting_GetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler name OnSettingGetCompleted differs from the event name
                ' Setting_GetCompleted. Only the delegate stored in _settingGetCallback links
                ' them.
                RaiseEvent Setting_GetCompleted(Me, New Setting_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Setting_Save", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Setting_Save(ByVal as_Key As String, ByVal as_NewValue As String) As Result
            ' The key and new value are sent as strings with no client-side checks. The returned
            ' Result object is how the server reports the outcome, because Invoke throws only on
            ' faults and transport errors.
            Dim results() As Object = Me.Invoke("Setting_Save", New Object() {as_Key, as_NewValue})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginSetting_Save(ByVal as_Key As String, ByVal as_NewValue As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array order, key then new value, must match the blocking form for the server to
            ' bind the arguments correctly.
            Return Me.BeginInvoke("Setting_Save", New Object() {as_Key, as_NewValue}, callback, asyncState)
        End Function
        
        Public Function EndSetting_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Setting_SaveAsync(ByVal as_Key As String, ByVal as_NewValue As String)
            Me.Setting_SaveAsync(as_Key, as_NewValue, Nothing)
        End Sub
        
        Public Overloads Sub Setting_SaveAsync(ByVal as_Key As String, ByVal as_NewValue As String, ByVal userState As Object)
            If (Me._settingSaveCallback Is Nothing) Then
                Me._settingSaveCallback = AddressOf Me.OnSettingSaveCompleted
            End If
            ' When several saves are pending at once, their completions can arrive in any order.
            ' The userState passed here identifies which one finished.
            Me.InvokeAsync("Setting_Save", New Object() {as_Key, as_NewValue}, Me._settingSaveCallback, userState)
        End Sub
        
        Private Sub OnSettingSaveCompleted(ByVal arg As Object)
            If (Not (Me.Setting_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Setting_SaveCompleted(Me, New Setting_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_GetById(ByVal ai_Id As Integer) As cPayment
            ' Same shape as GetRatesById. The Id is sent as the single argument, and the reply is
            ' deserialized into a cPayment.
            Dim results() As Object = Me.Invoke("Payment_GetById", New Object() {ai_Id})
            ' The cast yields Nothing when the reply carries no payment object.
            Return CType(results(0),cPayment)
        End Function
        
        Public Function BeginPayment_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Payment_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndPayment_GetById(ByVal asyncResult As System.IAsyncResult) As cPayment
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cPayment)
        End Function
        
        Public Overloads Sub Payment_GetByIdAsync(ByVal ai_Id As Integer)
            Me.Payment_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Payment_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._paymentGetByIdCallback Is Nothing) Then
                Me._paymentGetByIdCallback = AddressOf Me.OnPaymentGetByIdCompleted
            End If
            ' The completion is routed through _paymentGetByIdCallback to
            ' OnPaymentGetByIdCompleted, which raises Payment_GetByIdCompleted.
            Me.InvokeAsync("Payment_GetById", New Object() {ai_Id}, Me._paymentGetByIdCallback, userState)
        End Sub
        
        Private Sub OnPaymentGetByIdCompleted(ByVal arg As Object)
            If (Not (Me.Payment_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Payment_GetByIdCompleted(Me, New Payment_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_Save", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_Save(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment) As Result
            ' Month and year travel as strings, ahead of the payment object, and are neither
            ' parsed nor range-checked here. A value such as "13" is passed to the server
            ' unchanged.
            Dim results() As Object = Me.Invoke("Payment_Save", New Object() {as_Month, as_Year, ao_payment})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginPayment_Save(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same three-element array in the same order: month, year, payment.
            Return Me.BeginInvoke("Payment_Save", New Object() {as_Month, as_Year, ao_payment}, callback, asyncState)
        End Function
        
        Public Function EndPayment_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Payment_SaveAsync(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment)
            Me.Payment_SaveAsync(as_Month, as_Year, ao_payment, Nothing)
        End Sub
        
        Public Overloads Sub Payment_SaveAsync(ByVal as_Month As String, ByVal as_Year As String, ByVal ao_payment As cPayment, ByVal userState As Object)
            If (Me._paymentSaveCallback Is Nothing) Then
                Me._paymentSaveCallback = AddressOf Me.OnPaymentSaveCompleted
            End If
            ' All three arguments are captured in the array before InvokeAsync returns. The Result
            ' arrives through Payment_SaveCompleted.
            Me.InvokeAsync("Payment_Save", New Object() {as_Month, as_Year, ao_payment}, Me._paymentSaveCallback, userState)
        End Sub
        
        Private Sub OnPaymentSaveCompleted(ByVal arg As Object)
            If (Not (Me.Payment_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Payment_SaveCompleted(Me, New Payment_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_LogInvoiceEmail", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_LogInvoiceEmail(ByVal ao_payment As cPayment) As Result
            ' Only the cPayment object is sent. The proxy does no local work besides serializing
            ' it, and the returned Result reports the server's outcome.
            Dim results() As Object = Me.Invoke("Payment_LogInvoiceEmail", New Object() {ao_payment})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginPayment_LogInvoiceEmail(ByVal ao_payment As cPayment, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the logging call without blocking. EndPayment_LogInvoiceEmail must be called
            ' with the returned IAsyncResult to get the Result or the failure.
            Return Me.BeginInvoke("Payment_LogInvoiceEmail", New Object() {ao_payment}, callback, asyncState)
        End Function
        
        Public Function EndPayment_LogInvoiceEmail(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Payment_LogInvoiceEmailAsync(ByVal ao_payment As cPayment)
            Me.Payment_LogInvoiceEmailAsync(ao_payment, Nothing)
        End Sub
        
        Public Overloads Sub Payment_LogInvoiceEmailAsync(ByVal ao_payment As cPayment, ByVal userState As Object)
            If (Me._paymentLogInvoiceEmailCallback Is Nothing) Then
                Me._paymentLogInvoiceEmailCallback = AddressOf Me.OnPaymentLogInvoiceEmailCompleted
            End If
            Me.InvokeAsync("Payment_LogInvoiceEmail", New Object() {ao_payment}, Me._paymentLogInvoiceEmailCallback, userState)
        End Sub
        
        Private Sub OnPaymentLogInvoiceEmailCompleted(ByVal arg As Object)
            If (Not (Me.Payment_LogInvoiceEmailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors from the server reach subscribers through the Error property of the event
                ' args rather than as a thrown exception.
                RaiseEvent Payment_LogInvoiceEmailCompleted(Me, New Payment_LogInvoiceEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/Payment_SaveAcH", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Payment_SaveAcH(ByVal as_ACHdata As String) As Result
            ' The ACH data is one opaque string that the client sends as is, without parsing or
            ' formatting. Any structure inside it is agreed with the server alone.
            Dim results() As Object = Me.Invoke("Payment_SaveAcH", New Object() {as_ACHdata})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginPayment_SaveAcH(ByVal as_ACHdata As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The single-element array matches the blocking form, so both paths produce the same
            ' request.
            Return Me.BeginInvoke("Payment_SaveAcH", New Object() {as_ACHdata}, callback, asyncState)
        End Function
        
        Public Function EndPayment_SaveAcH(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Rethrows any failure from the call started by BeginPayment_SaveAcH before casting
            ' element 0 to Result.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Payment_SaveAcHAsync(ByVal as_ACHdata As String)
            ' Forwards with a Nothing user state, so overlapping calls cannot be told apart when
            ' they complete.
            Me.Payment_SaveAcHAsync(as_ACHdata, Nothing)
        End Sub
        
        Public Overloads Sub Payment_SaveAcHAsync(ByVal as_ACHdata As String, ByVal userState As Object)
            If (Me._paymentSaveAcHCallback Is Nothing) Then
                ' On first use, the delegate is bound to OnPaymentSaveAcHCompleted and stored for
                ' reuse, following the same pattern as every other operation.
                Me._paymentSaveAcHCallback = AddressOf Me.OnPaymentSaveAcHCompleted
            End If
            ' Starts the request without blocking. Its completion is delivered through the stored
            ' _paymentSaveAcHCallback.
            Me.InvokeAsync("Payment_SaveAcH", New Object() {as_ACHdata}, Me._paymentSaveAcHCallback, userState)
        End Sub
        
    End Class
    
End Namespace
