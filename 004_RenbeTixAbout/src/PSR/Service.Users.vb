' Client-side proxy calls for user-related operations of a remote SOAP web service, built on
' SoapHttpClientProtocol, with each operation offered in up to three calling styles. The
' synchronous method carries the SoapDocumentMethod attribute and calls Invoke. Its Begin/End pair
' and its Async overloads reach the same wire operation by passing the same operation name, so the
' base class serializes arguments and reads the reply using that method's metadata. Every style
' packs arguments into an Object array in declared parameter order and returns element 0 of the
' reply array cast to the result type. The Async style creates one completion delegate per
' operation on first use, caches it in a field, and raises the operation's Completed event with
' the result, error, cancellation flag and caller state.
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
        ''' Finishes a call started by the matching Begin method. EndInvoke blocks until the reply
        ''' is in, rethrows any transport failure or SOAP fault here, and expects the IAsyncResult
        ''' that this operation's BeginInvoke handed out.
        ''' </summary>
        Public Function EndUser_GetById(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Element 0 of the reply array is the return value. CType passes a Nothing element
            ' through as a Nothing cUser rather than throwing, so callers should test the result.
            Return CType(results(0),cUser)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the Completed handler sees Nothing in UserState and
        ''' cannot tell this call apart by state from other pending User_GetById calls.
        ''' </summary>
        Public Overloads Sub User_GetByIdAsync(ByVal ai_Id As Integer)
            Me.User_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub User_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' The completion delegate is created on first use and kept in its field, so later
            ' calls reuse the same SendOrPostCallback instead of building a new one each time.
            If (Me.User_GetByIdOperationCompleted Is Nothing) Then
                Me.User_GetByIdOperationCompleted = AddressOf Me.OnUser_GetByIdOperationCompleted
            End If
            ' InvokeAsync returns at once. The base class runs the request in the background and
            ' calls the cached delegate with an InvokeCompletedEventArgs when it ends, passing
            ' userState through unchanged; the same userState is also the key the base class's
            ' CancelAsync uses to find the call.
            Me.InvokeAsync("User_GetById", New Object() {ai_Id}, Me.User_GetByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_GetByIdOperationCompleted(ByVal arg As Object)
            ' In Visual Basic an event's handler list lives in a hidden field named after the
            ' event with an Event suffix. A Nothing field means no handler is attached, and the
            ' completion, including any error, is then dropped without being raised.
            If (Not (Me.User_GetByIdCompletedEvent) Is Nothing) Then
                ' The base class hands the callback a plain Object that is an
                ' InvokeCompletedEventArgs. The cast would throw if this method were wired to
                ' anything else.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied as they stand into the
                ' operation's own args type, so a failure reaches the handler through Error
                ' instead of being thrown on this thread.
                RaiseEvent User_GetByIdCompleted(Me, New User_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declares a document/literal SOAP operation with wrapped parameters. The request body is
        ''' one element named after the operation in the request namespace, with one child per
        ''' parameter, and the reply is unwrapped from the response namespace. The action string is
        ''' sent as the SOAPAction header and has to match what the service declares.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetByCustomerNo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetByCustomerNo(ByVal ai_CustomerNo As Integer) As cUser
            ' Invoke blocks until the reply arrives. It sends ai_CustomerNo as the only child
            ' element and throws a SoapException if the service answers with a fault.
            Dim results() As Object = Me.Invoke("User_GetByCustomerNo", New Object() {ai_CustomerNo})
            ' A Nothing element comes back as a Nothing cUser; any other type in element 0 would
            ' make the cast throw.
            Return CType(results(0),cUser)
        End Function
        
        ''' <summary>
        ''' Starts the same operation without blocking. The base class finds the attributed method
        ''' by the name string. The callback runs when the reply is ready, and asyncState comes back
        ''' as the IAsyncResult's AsyncState.
        ''' </summary>
        Public Function BeginUser_GetByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetByCustomerNo", New Object() {ai_CustomerNo}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Give this only an IAsyncResult from BeginUser_GetByCustomerNo. A result from another
        ''' operation's Begin would be read with that operation's metadata and then fail at the
        ''' cUser cast or earlier.
        ''' </summary>
        Public Function EndUser_GetByCustomerNo(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function
        
        ''' <summary>
        ''' Shorthand that starts the call with a Nothing userState.
        ''' </summary>
        Public Overloads Sub User_GetByCustomerNoAsync(ByVal ai_CustomerNo As Integer)
            Me.User_GetByCustomerNoAsync(ai_CustomerNo, Nothing)
        End Sub
        
        Public Overloads Sub User_GetByCustomerNoAsync(ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            ' Each operation keeps its own delegate field. Sharing one between operations would
            ' route completions to the wrong event.
            If (Me.User_GetByCustomerNoOperationCompleted Is Nothing) Then
                Me.User_GetByCustomerNoOperationCompleted = AddressOf Me.OnUser_GetByCustomerNoOperationCompleted
            End If
            ' The argument array is built fresh for each call. Its order and count must follow the
            ' attributed method's parameter list, because the base class serializes it by
            ' position.
            Me.InvokeAsync("User_GetByCustomerNo", New Object() {ai_CustomerNo}, Me.User_GetByCustomerNoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_GetByCustomerNoOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached; otherwise the reply
            ' is discarded.
            If (Not (Me.User_GetByCustomerNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetByCustomerNoCompleted(Me, New User_GetByCustomerNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as the other operations, but the reply is deserialized as a DataSet, so its
        ''' schema and rows travel together in the SOAP body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetByParent", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetByParent(ByVal ai_IdParent As Integer) As DataSet
            ' A single integer argument. The service decides what an unknown parent id returns;
            ' this method only casts element 0 to DataSet.
            Dim results() As Object = Me.Invoke("UserList_GetByParent", New Object() {ai_IdParent})
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of UserList_GetByParent. Completion is signalled through the callback
        ''' or the returned IAsyncResult, and is then collected with EndUserList_GetByParent.
        ''' </summary>
        Public Function BeginUserList_GetByParent(ByVal ai_IdParent As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserList_GetByParent", New Object() {ai_IdParent}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks if the call has not finished yet. A Nothing element becomes a Nothing DataSet.
        ''' </summary>
        Public Function EndUserList_GetByParent(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub UserList_GetByParentAsync(ByVal ai_IdParent As Integer)
            Me.UserList_GetByParentAsync(ai_IdParent, Nothing)
        End Sub
        
        ''' <summary>
        ''' Cached delegate plus InvokeAsync, in the same order as the other Async overloads. The
        ''' delegate has to exist before InvokeAsync is given it.
        ''' </summary>
        Public Overloads Sub UserList_GetByParentAsync(ByVal ai_IdParent As Integer, ByVal userState As Object)
            If (Me.UserList_GetByParentOperationCompleted Is Nothing) Then
                Me.UserList_GetByParentOperationCompleted = AddressOf Me.OnUserList_GetByParentOperationCompleted
            End If
            Me.InvokeAsync("UserList_GetByParent", New Object() {ai_IdParent}, Me.UserList_GetByParentOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserList_GetByParentOperationCompleted(ByVal arg As Object)
            ' No attached handler means the DataSet result is never seen by anyone.
            If (Not (Me.UserList_GetByParentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetByParentCompleted(Me, New UserList_GetByParentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Guid argument is written by XmlSerializer in its standard string form under the
        ''' element name ao_CoGUID.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As DataSet
            ' Example: UserList_GetByCoGUID(g) builds a one-element array {g}. The structure is
            ' boxed into the Object array and serialized from that box.
            Dim results() As Object = Me.Invoke("UserList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' The Guid is boxed into the argument array at the moment of the call, so later changes to
        ''' the caller's variable do not affect the request.
        ''' </summary>
        Public Function BeginUserList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' EndInvoke rethrows any failure from the background call here, on the thread that
        ''' collects the result.
        ''' </summary>
        Public Function EndUserList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub UserList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.UserList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like the other Async overloads, this returns before any network work is done. Errors
        ''' appear only in the Completed event's args.
        ''' </summary>
        Public Overloads Sub UserList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            If (Me.UserList_GetByCoGUIDOperationCompleted Is Nothing) Then
                Me.UserList_GetByCoGUIDOperationCompleted = AddressOf Me.OnUserList_GetByCoGUIDOperationCompleted
            End If
            Me.InvokeAsync("UserList_GetByCoGUID", New Object() {ao_CoGUID}, Me.UserList_GetByCoGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserList_GetByCoGUIDOperationCompleted(ByVal arg As Object)
            ' The handler check and the raise use the same event, so a handler removed between
            ' them would at worst receive no call.
            If (Not (Me.UserList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetByCoGUIDCompleted(Me, New UserList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' In the wrapped style each child element takes its parameter's name. Here the name is
        ''' ai_CustNum, not ai_CustomerNo as in other operations, and renaming it would change the
        ''' request the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserClientList_GetByCustomerNo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserClientList_GetByCustomerNo(ByVal ai_CustNum As Integer) As DataSet
            ' Sends one integer and expects a DataSet in element 0 of the reply.
            Dim results() As Object = Me.Invoke("UserClientList_GetByCustomerNo", New Object() {ai_CustNum})
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' Begin half of UserClientList_GetByCustomerNo. The name string must be spelled exactly
        ''' like the attributed method, or the base class cannot find its metadata.
        ''' </summary>
        Public Function BeginUserClientList_GetByCustomerNo(ByVal ai_CustNum As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserClientList_GetByCustomerNo", New Object() {ai_CustNum}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the DataSet from element 0 once the background call completes.
        ''' </summary>
        Public Function EndUserClientList_GetByCustomerNo(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub UserClientList_GetByCustomerNoAsync(ByVal ai_CustNum As Integer)
            Me.UserClientList_GetByCustomerNoAsync(ai_CustNum, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds OnUserClientList_GetByCustomerNoOperationCompleted, then queues the request
        ''' with the caller's state.
        ''' </summary>
        Public Overloads Sub UserClientList_GetByCustomerNoAsync(ByVal ai_CustNum As Integer, ByVal userState As Object)
            If (Me.UserClientList_GetByCustomerNoOperationCompleted Is Nothing) Then
                Me.UserClientList_GetByCustomerNoOperationCompleted = AddressOf Me.OnUserClientList_GetByCustomerNoOperationCompleted
            End If
            Me.InvokeAsync("UserClientList_GetByCustomerNo", New Object() {ai_CustNum}, Me.UserClientList_GetByCustomerNoOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserClientList_GetByCustomerNoOperationCompleted(ByVal arg As Object)
            ' Without a handler on UserClientList_GetByCustomerNoCompleted the result is dropped
            ' silently.
            If (Not (Me.UserClientList_GetByCustomerNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserClientList_GetByCustomerNoCompleted(Me, New UserClientList_GetByCustomerNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The UserType value is serialized by XmlSerializer under the element name ae_usertype,
        ''' lower-cased as declared here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetByType", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetByType(ByVal ae_usertype As UserType) As DataSet
            ' The UserType argument is boxed into the array and written according to its own
            ' type's serialization rules.
            Dim results() As Object = Me.Invoke("UserList_GetByType", New Object() {ae_usertype})
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' Non-blocking start. Pair it with EndUserList_GetByType to get the DataSet.
        ''' </summary>
        Public Function BeginUserList_GetByType(ByVal ae_usertype As UserType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UserList_GetByType", New Object() {ae_usertype}, callback, asyncState)
        End Function
        
        Public Function EndUserList_GetByType(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub UserList_GetByTypeAsync(ByVal ae_usertype As UserType)
            Me.UserList_GetByTypeAsync(ae_usertype, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate setup as the other operations, followed by a background invoke
        ''' carrying ae_usertype.
        ''' </summary>
        Public Overloads Sub UserList_GetByTypeAsync(ByVal ae_usertype As UserType, ByVal userState As Object)
            If (Me.UserList_GetByTypeOperationCompleted Is Nothing) Then
                Me.UserList_GetByTypeOperationCompleted = AddressOf Me.OnUserList_GetByTypeOperationCompleted
            End If
            Me.InvokeAsync("UserList_GetByType", New Object() {ae_usertype}, Me.UserList_GetByTypeOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserList_GetByTypeOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when no handler is registered, so nothing reports a failed call
            ' in that case.
            If (Not (Me.UserList_GetByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetByTypeCompleted(Me, New UserList_GetByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A parameterless operation. Under the wrapped style the request body is an empty element
        ''' named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetTrialCustomers", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetTrialCustomers() As DataSet
            ' New Object(-1) {} is an array whose upper bound is -1, that is zero elements,
            ' matching the method's empty parameter list.
            Dim results() As Object = Me.Invoke("UserList_GetTrialCustomers", New Object(-1) {})
            Return CType(results(0),DataSet)
        End Function
        
        Public Function BeginUserList_GetTrialCustomers(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Passes the same zero-length array as the synchronous call, so both styles build
            ' identical requests.
            Return Me.BeginInvoke("UserList_GetTrialCustomers", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads the DataSet out of element 0 after the asynchronous call ends.
        ''' </summary>
        Public Function EndUserList_GetTrialCustomers(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' Chains to the overload below with a Nothing userState.
        ''' </summary>
        Public Overloads Sub UserList_GetTrialCustomersAsync()
            Me.UserList_GetTrialCustomersAsync(Nothing)
        End Sub
        
        Public Overloads Sub UserList_GetTrialCustomersAsync(ByVal userState As Object)
            If (Me.UserList_GetTrialCustomersOperationCompleted Is Nothing) Then
                Me.UserList_GetTrialCustomersOperationCompleted = AddressOf Me.OnUserList_GetTrialCustomersOperationCompleted
            End If
            ' A zero-length argument array again; only the state object and the cached callback
            ' differ from call to call.
            Me.InvokeAsync("UserList_GetTrialCustomers", New Object(-1) {}, Me.UserList_GetTrialCustomersOperationCompleted, userState)
        End Sub
        
        Private Sub OnUserList_GetTrialCustomersOperationCompleted(ByVal arg As Object)
            ' Completion is forwarded only when UserList_GetTrialCustomersCompleted has handlers.
            If (Not (Me.UserList_GetTrialCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetTrialCustomersCompleted(Me, New UserList_GetTrialCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one integer named ai_CustNum on the wire and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetCST5CustomerData", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetCST5CustomerData(ByVal ai_CustNum As Integer) As DataSet
            ' Synchronous round trip; a fault from the service surfaces here as a SoapException.
            Dim results() As Object = Me.Invoke("User_GetCST5CustomerData", New Object() {ai_CustNum})
            Return CType(results(0),DataSet)
        End Function
        
        ''' <summary>
        ''' Begin half of User_GetCST5CustomerData. The IAsyncResult it returns must later be passed
        ''' to EndUser_GetCST5CustomerData.
        ''' </summary>
        Public Function BeginUser_GetCST5CustomerData(ByVal ai_CustNum As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetCST5CustomerData", New Object() {ai_CustNum}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetCST5CustomerData(ByVal asyncResult As System.IAsyncResult) As DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DataSet)
        End Function
        
        Public Overloads Sub User_GetCST5CustomerDataAsync(ByVal ai_CustNum As Integer)
            Me.User_GetCST5CustomerDataAsync(ai_CustNum, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazy delegate creation, then the queued call. userState comes back unchanged in the
        ''' Completed args.
        ''' </summary>
        Public Overloads Sub User_GetCST5CustomerDataAsync(ByVal ai_CustNum As Integer, ByVal userState As Object)
            If (Me.User_GetCST5CustomerDataOperationCompleted Is Nothing) Then
                Me.User_GetCST5CustomerDataOperationCompleted = AddressOf Me.OnUser_GetCST5CustomerDataOperationCompleted
            End If
            Me.InvokeAsync("User_GetCST5CustomerData", New Object() {ai_CustNum}, Me.User_GetCST5CustomerDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_GetCST5CustomerDataOperationCompleted(ByVal arg As Object)
            ' The result is forwarded only to attached handlers; with none, the reply is
            ' discarded.
            If (Not (Me.User_GetCST5CustomerDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetCST5CustomerDataCompleted(Me, New User_GetCST5CustomerDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a whole cUser and returns a Result read from the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Add", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Add(ByVal ao_User As cUser) As Result
            ' XmlSerializer writes the cUser graph, so only its public fields and public
            ' read/write properties reach the service.
            Dim results() As Object = Me.Invoke("User_Add", New Object() {ao_User})
            ' A Nothing reply element comes back as a Nothing Result, so check it before reading
            ' any member.
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Non-blocking start of User_Add. Once this returns, the request has been queued, not
        ''' confirmed.
        ''' </summary>
        Public Function BeginUser_Add(ByVal ao_User As cUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Add", New Object() {ao_User}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The add has been acknowledged only after this returns without throwing and yields the
        ''' Result.
        ''' </summary>
        Public Function EndUser_Add(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub User_AddAsync(ByVal ao_User As cUser)
            Me.User_AddAsync(ao_User, Nothing)
        End Sub
        
        ''' <summary>
        ''' Cached completion delegate plus background invoke. The cUser is serialized on the
        ''' background path, not at this call.
        ''' </summary>
        Public Overloads Sub User_AddAsync(ByVal ao_User As cUser, ByVal userState As Object)
            If (Me.User_AddOperationCompleted Is Nothing) Then
                Me.User_AddOperationCompleted = AddressOf Me.OnUser_AddOperationCompleted
            End If
            Me.InvokeAsync("User_Add", New Object() {ao_User}, Me.User_AddOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_AddOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the Result of the add, and any failure, is never reported.
            If (Not (Me.User_AddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_AddCompleted(Me, New User_AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the old and new cUser together in one request. Swapping the two arguments still
        ''' compiles because they share a type, but each value is then sent under the other's
        ''' element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Modify", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser) As Result
            ' Example: User_Modify(a, b) builds {a, b}, which is written as ao_OldUser = a
            ' followed by ao_NewUser = b.
            Dim results() As Object = Me.Invoke("User_Modify", New Object() {ao_OldUser, ao_NewUser})
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Carries both user objects in the same positional order as the synchronous call.
        ''' </summary>
        Public Function BeginUser_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Modify", New Object() {ao_OldUser, ao_NewUser}, callback, asyncState)
        End Function
        
        Public Function EndUser_Modify(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Shorthand that forwards both users with a Nothing userState.
        ''' </summary>
        Public Overloads Sub User_ModifyAsync(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser)
            Me.User_ModifyAsync(ao_OldUser, ao_NewUser, Nothing)
        End Sub
        
        ''' <summary>
        ''' Order of arguments in the array below must stay old-then-new to match the attributed
        ''' signature.
        ''' </summary>
        Public Overloads Sub User_ModifyAsync(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser, ByVal userState As Object)
            If (Me.User_ModifyOperationCompleted Is Nothing) Then
                Me.User_ModifyOperationCompleted = AddressOf Me.OnUser_ModifyOperationCompleted
            End If
            Me.InvokeAsync("User_Modify", New Object() {ao_OldUser, ao_NewUser}, Me.User_ModifyOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_ModifyOperationCompleted(ByVal arg As Object)
            ' Forwards the Result only when User_ModifyCompleted has subscribers.
            If (Not (Me.User_ModifyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_ModifyCompleted(Me, New User_ModifyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three values of mixed types, an id, a name and a customer number, and receives a
        ''' Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Result
            ' The array order {ai_Id, as_Name, ai_CustomerNo} must follow the parameter list,
            ' because the two integers could be swapped without any compile error.
            Dim results() As Object = Me.Invoke("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo})
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Begin half with the same three positional arguments as the synchronous call.
        ''' </summary>
        Public Function BeginUser_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function
        
        Public Function EndUser_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Delegates to the full overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub User_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer)
            Me.User_DeleteAsync(ai_Id, as_Name, ai_CustomerNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Sets up the cached delegate before queuing the three-argument request.
        ''' </summary>
        Public Overloads Sub User_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me.User_DeleteOperationCompleted Is Nothing) Then
                Me.User_DeleteOperationCompleted = AddressOf Me.OnUser_DeleteOperationCompleted
            End If
            Me.InvokeAsync("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me.User_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_DeleteOperationCompleted(ByVal arg As Object)
            ' Only an attached handler learns whether the delete succeeded or failed.
            If (Not (Me.User_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_DeleteCompleted(Me, New User_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Decimal, so the value in element 0 is unboxed rather than passed through as a
        ''' reference.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType) As Decimal
            Dim results() As Object = Me.Invoke("User_GetRate", New Object() {ai_CustomerNo, ae_ItemType})
            ' CType applies Visual Basic conversion rules here: a Nothing element would yield 0D
            ' instead of throwing, so a zero value and an absent one look the same to the caller.
            Return CType(results(0),Decimal)
        End Function
        
        ''' <summary>
        ''' Sends the customer number and item type in that order, like the synchronous call.
        ''' </summary>
        Public Function BeginUser_GetRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetRate", New Object() {ai_CustomerNo, ae_ItemType}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetRate(ByVal asyncResult As System.IAsyncResult) As Decimal
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Decimal conversion as User_GetRate, applied after the background call has
            ' finished.
            Return CType(results(0),Decimal)
        End Function
        
        Public Overloads Sub User_GetRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType)
            Me.User_GetRateAsync(ai_CustomerNo, ae_ItemType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Cached delegate, then InvokeAsync with the two positional arguments.
        ''' </summary>
        Public Overloads Sub User_GetRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal userState As Object)
            If (Me.User_GetRateOperationCompleted Is Nothing) Then
                Me.User_GetRateOperationCompleted = AddressOf Me.OnUser_GetRateOperationCompleted
            End If
            Me.InvokeAsync("User_GetRate", New Object() {ai_CustomerNo, ae_ItemType}, Me.User_GetRateOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_GetRateOperationCompleted(ByVal arg As Object)
            ' The Decimal result is raised only to registered handlers.
            If (Not (Me.User_GetRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetRateCompleted(Me, New User_GetRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters as User_GetRate, but the reply is read as an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetIdRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetIdRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType) As Integer
            Dim results() As Object = Me.Invoke("User_GetIdRate", New Object() {ai_CustomerNo, ae_ItemType})
            ' CType converts element 0 to Integer, and a Nothing element would become 0, as in
            ' User_GetRate.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Begin half of User_GetIdRate; collect the value with EndUser_GetIdRate.
        ''' </summary>
        Public Function BeginUser_GetIdRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetIdRate", New Object() {ai_CustomerNo, ae_ItemType}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetIdRate(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Blocks until the reply is in, then applies the same Integer conversion as the
            ' synchronous call.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub User_GetIdRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType)
            Me.User_GetIdRateAsync(ai_CustomerNo, ae_ItemType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily binds the completion delegate, then queues the two-argument request with the
        ''' caller's state.
        ''' </summary>
        Public Overloads Sub User_GetIdRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal userState As Object)
            If (Me.User_GetIdRateOperationCompleted Is Nothing) Then
                Me.User_GetIdRateOperationCompleted = AddressOf Me.OnUser_GetIdRateOperationCompleted
            End If
            Me.InvokeAsync("User_GetIdRate", New Object() {ai_CustomerNo, ae_ItemType}, Me.User_GetIdRateOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_GetIdRateOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the Integer result and any error are discarded.
            If (Not (Me.User_GetIdRateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetIdRateCompleted(Me, New User_GetIdRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
