' Sends SOAP requests for a set of remote user, rate, log and PySet operations and turns each
' reply into a typed .NET value, with the SoapHttpClientProtocol base class doing the transport
' and XML serialization. Most operations come in three call styles: a blocking call, a Begin/End
' pair built on IAsyncResult, and an ...Async method whose outcome arrives through a private
' completion routine. All three pass the operation name and a positional argument array to the
' base class. Each ...Async starter creates a delegate to its completion routine once, stores it
' in a per-operation callback field and reuses it afterwards. That routine reads the matching
' ...Completed handler field and wraps the base class's InvokeCompletedEventArgs in
' operation-specific event args. The handler fields are the only state shared between the start
' and the end of an asynchronous call, so the handler that runs is whichever one is set when the
' reply is delivered.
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
        ''' These fields hold the delegates run when an ...Async call finishes. While a field is
        ''' Nothing, the matching completion routine does nothing, so that call's result, error and
        ''' cancellation flag are all dropped.
        ''' </summary>
        Private _userModifyCompleted As User_ModifyCompletedEventHandler
        
        ''' <summary>
        ''' Read only by CompleteUserDelete when a User_DeleteAsync call finishes. Its handler
        ''' receives User_DeleteCompletedEventArgs built from that call's results array, error and
        ''' cancellation flag.
        ''' </summary>
        Private _userDeleteCompleted As User_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' Read only by CompleteUserDeleteCustomer. User_DeleteCustomer takes the same three
        ''' arguments as User_Delete but is a separate operation with its own handler, so
        ''' subscribing to one does not report completions of the other.
        ''' </summary>
        Private _userDeleteCustomerCompleted As User_DeleteCustomerCompletedEventHandler
        
        ''' <summary>
        ''' Handler for User_GetRateAsync completions. The rate it reports is the Decimal returned
        ''' by the service, carried inside the results array that the event args are built from.
        ''' </summary>
        Private _userGetRateCompleted As User_GetRateCompletedEventHandler
        
        ''' <summary>
        ''' Handler for User_GetIdRateAsync completions. Setting it after a call has started still
        ''' takes effect for that call, because CompleteUserGetIdRate reads the field only when the
        ''' reply is delivered, not when the call begins.
        ''' </summary>
        Private _userGetIdRateCompleted As User_GetIdRateCompletedEventHandler
        
        ''' <summary>
        ''' Handler for User_SetIdRateAsync completions. It is invoked with plain
        ''' AsyncCompletedEventArgs rather than an operation-specific type, since that operation
        ''' returns no value.
        ''' </summary>
        Private _userSetIdRateCompleted As User_SetIdRateCompletedEventHandler
        
        ''' <summary>
        ''' Handler for User_GetCustomerEmailAsync completions. The DataSet built from the reply
        ''' reaches it inside User_GetCustomerEmailCompletedEventArgs.
        ''' </summary>
        Private _userGetCustomerEmailCompleted As User_GetCustomerEmailCompletedEventHandler
        
        ''' <summary>
        ''' Unlike its neighbours, this field's name ends in Handler rather than Completed.
        ''' CompleteUserGetClientListByCoGUID is the routine that reads it, so a rename has to cover
        ''' that routine as well.
        ''' </summary>
        Private _userGetClientListByCoGuidCompletedHandler As User_GetClientListByCoGUIDCompletedEventHandler
        
        ''' <summary>
        ''' Handler for GetLogAsync completions. The log DataSet arrives inside
        ''' GetLogCompletedEventArgs, together with any error raised by the nine-argument request.
        ''' </summary>
        Private _getLogCompleted As GetLogCompletedEventHandler
        
        ''' <summary>
        ''' Handler for ExposeLogEnumsAsync completions. Its event args carry the LogAction value
        ''' read from the reply.
        ''' </summary>
        Private _exposeLogEnumsCompleted As ExposeLogEnumsCompletedEventHandler
        
        ''' <summary>
        ''' Handler for PySet_PostNewAsync completions. Its event args carry the Result object the
        ''' service returned for the posted cPySet.
        ''' </summary>
        Private _pySetPostNewCompleted As PySet_PostNewCompletedEventHandler
        
        ''' <summary>
        ''' The operation name string must match a method of this class that carries a
        ''' SoapDocumentMethodAttribute, because the base class looks up the message layout by that
        ''' name. The argument array must follow that method's parameter order.
        ''' </summary>
        Public Overloads Sub User_ModifyAsync(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser, ByVal userState As Object)
            ' There is no lock here. Two threads racing can each assign a delegate, but both point
            ' at the same method, so whichever one is kept behaves the same.
            If (Me._userModifyCallback Is Nothing) Then
                ' The stored delegate is passed to InvokeAsync, whose callback parameter is a
                ' SendOrPostCallback. That is why CompleteUserModify takes a single Object
                ' parameter. The delegate is built once here and reused for every later
                ' User_ModifyAsync call on this instance.
                Me._userModifyCallback = AddressOf Me.CompleteUserModify
            End If
            ' InvokeAsync returns at once. The callback is later posted through the
            ' SynchronizationContext captured when the call started, so a call made on a Windows
            ' Forms UI thread completes on that thread.
            Me.InvokeAsync("User_Modify", New Object() {ao_OldUser, ao_NewUser}, Me._userModifyCallback, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync hands back. Any other object would
        ''' make the cast below throw InvalidCastException.
        ''' </summary>
        Private Sub CompleteUserModify(ByVal arg As Object)
            ' The outer test skips building the event args when nobody is listening.
            If (Not (Me._userModifyCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler is copied to a local before the second test. If another thread
                ' clears the field between the test and the call, the copy still holds the
                ' handler, so no NullReferenceException follows.
                Dim handler As User_ModifyCompletedEventHandler = Me._userModifyCompleted
                If (Not handler Is Nothing) Then
                    ' Results, Error, Cancelled and UserState are forwarded unchanged. UserState
                    ' is the object the caller passed in, and it is the only way to tell apart
                    ' overlapping calls of the same operation.
                    handler.Invoke(Me, New User_ModifyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal, wrapped: the request is one element named after the operation, in the
        ''' given namespace, with one child element per parameter named after that parameter.
        ''' Renaming a parameter therefore changes what goes on the wire. The first string is sent
        ''' as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Result
            ' Invoke blocks until the reply arrives. A server fault surfaces as a SoapException
            ' and a transport failure as a WebException.
            Dim results() As Object = Me.Invoke("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo})
            ' The return value is the first element of the results array. A reply that does not
            ' deserialize to Result makes this cast throw.
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' The callback given here is not marshaled to the UI thread, unlike the completion of the
        ''' ...Async form.
        ''' </summary>
        Public Function BeginUser_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke returns an IAsyncResult at once. asyncState comes back unchanged as its
            ' AsyncState, and the callback, if it is not Nothing, runs once the call has finished.
            ' The IAsyncResult must later go to EndUser_Delete to obtain the Result.
            Return Me.BeginInvoke("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' asyncResult must be the value returned by the matching Begin call. EndInvoke blocks if
        ''' the call has not finished yet and rethrows any error the call raised.
        ''' </summary>
        Public Function EndUser_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            ' Any SoapException or WebException from the request is thrown from this line, not
            ' from BeginUser_Delete, so error handling for the Begin/End style belongs around the
            ' End call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Result is a reference type, so a return element that deserializes to Nothing passes
            ' through this cast and the caller receives Nothing instead of an exception.
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState, so the completion handler cannot tell apart
        ''' overlapping calls made through it.
        ''' </summary>
        Public Overloads Sub User_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer)
            Me.User_DeleteAsync(ai_Id, as_Name, ai_CustomerNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Follows the same flow as User_ModifyAsync: the callback is created once if needed, then
        ''' the call starts with the three values in declared order. The method returns before the
        ''' call has finished.
        ''' </summary>
        Public Overloads Sub User_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me._userDeleteCallback Is Nothing) Then
                Me._userDeleteCallback = AddressOf Me.CompleteUserDelete
            End If
            ' userState travels untouched through the base class to CompleteUserDelete and is
            ' exposed again as UserState on User_DeleteCompletedEventArgs.
            Me.InvokeAsync("User_Delete", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me._userDeleteCallback, userState)
        End Sub
        
        ''' <summary>
        ''' In the ...Async style, an error from the call reaches the program only through Error on
        ''' the event args built here. It is not thrown on the calling thread or on the completion
        ''' thread.
        ''' </summary>
        Private Sub CompleteUserDelete(ByVal arg As Object)
            If (Not (Me._userDeleteCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_DeleteCompletedEventHandler = Me._userDeleteCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New User_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' The message shape is the same as User_Delete, but the SOAPAction header and the wrapper
        ''' element use the User_DeleteCustomer name, so the server dispatches the request to a
        ''' different operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_DeleteCustomer", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_DeleteCustomer(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Result
            ' The three arguments go out as ai_Id, as_Name and ai_CustomerNo elements. None of
            ' them is checked here before the request is sent.
            Dim results() As Object = Me.Invoke("User_DeleteCustomer", New Object() {ai_Id, as_Name, ai_CustomerNo})
            Return CType(results(0),Result)
        End Function
        
        ''' <summary>
        ''' Callers must keep the returned IAsyncResult, because it is the only handle
        ''' EndUser_DeleteCustomer accepts to collect this call's Result or its error.
        ''' </summary>
        Public Function BeginUser_DeleteCustomer(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_DeleteCustomer", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Like EndUser_Delete, this blocks until the call completes if it has not already, and the
        ''' cast on the first results element throws if the reply is not a Result.
        ''' </summary>
        Public Function EndUser_DeleteCustomer(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub User_DeleteCustomerAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer)
            ' Forwards to the four-argument overload with a userState of Nothing, so a handler
            ' sees Nothing as UserState for calls started here.
            Me.User_DeleteCustomerAsync(ai_Id, as_Name, ai_CustomerNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' A fresh argument array is built on each call. The integers are copied into it and
        ''' strings cannot be changed in place, so later changes to the caller's variables do not
        ''' alter a request already started.
        ''' </summary>
        Public Overloads Sub User_DeleteCustomerAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me._userDeleteCustomerCallback Is Nothing) Then
                Me._userDeleteCustomerCallback = AddressOf Me.CompleteUserDeleteCustomer
            End If
            Me.InvokeAsync("User_DeleteCustomer", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me._userDeleteCustomerCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Both Nothing tests read the field, but the handler that runs is the one held by the
        ''' local copy. A handler removed after the copy was taken still receives this completion.
        ''' </summary>
        Private Sub CompleteUserDeleteCustomer(ByVal arg As Object)
            If (Not (Me._userDeleteCustomerCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_DeleteCustomerCompletedEventHandler = Me._userDeleteCustomerCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New User_DeleteCustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' The declared return type is Decimal, so the reply's return element has to deserialize to
        ''' a decimal. The service's value is passed on without rounding or scaling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType) As Decimal
            ' ae_ItemType is an enum, and under XmlSerializer's default handling it is written on
            ' the wire as its member name, not its numeric value.
            Dim results() As Object = Me.Invoke("User_GetRate", New Object() {ai_CustomerNo, ae_ItemType})
            ' CType converts the boxed element to Decimal. If the element came back as Nothing,
            ' Visual Basic conversion yields 0 instead of throwing.
            Return CType(results(0),Decimal)
        End Function
        
        ''' <summary>
        ''' asyncState is returned unchanged as the IAsyncResult's AsyncState, so a callback can
        ''' recover its own context without going through shared fields.
        ''' </summary>
        Public Function BeginUser_GetRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetRate", New Object() {ai_CustomerNo, ae_ItemType}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetRate(ByVal asyncResult As System.IAsyncResult) As Decimal
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Decimal)
        End Function
        
        Public Overloads Sub User_GetRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType)
            Me.User_GetRateAsync(ai_CustomerNo, ae_ItemType, Nothing)
        End Sub
        
        Public Overloads Sub User_GetRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal userState As Object)
            If (Me._userGetRateCallback Is Nothing) Then
                Me._userGetRateCallback = AddressOf Me.CompleteUserGetRate
            End If
            Me.InvokeAsync("User_GetRate", New Object() {ai_CustomerNo, ae_ItemType}, Me._userGetRateCallback, userState)
        End Sub
        
        ''' <summary>
        ''' The Decimal rate stays inside the Results array passed to the event args. This routine
        ''' does not convert or inspect it.
        ''' </summary>
        Private Sub CompleteUserGetRate(ByVal arg As Object)
            If (Not (Me._userGetRateCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_GetRateCompletedEventHandler = Me._userGetRateCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New User_GetRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same customer number and item type as User_GetRate but returns an Integer
        ''' instead of a Decimal, and is sent under its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetIdRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetIdRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType) As Integer
            Dim results() As Object = Me.Invoke("User_GetIdRate", New Object() {ai_CustomerNo, ae_ItemType})
            ' As in the Decimal case, an element that comes back as Nothing converts to 0 here
            ' instead of throwing.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginUser_GetIdRate(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetIdRate", New Object() {ai_CustomerNo, ae_ItemType}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetIdRate(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub User_GetIdRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType)
            Me.User_GetIdRateAsync(ai_CustomerNo, ae_ItemType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each operation has its own callback field and handler field, so GetIdRate completions
        ''' never reach a User_GetRate handler even when calls of both operations are in flight at
        ''' once.
        ''' </summary>
        Public Overloads Sub User_GetIdRateAsync(ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal userState As Object)
            If (Me._userGetIdRateCallback Is Nothing) Then
                Me._userGetIdRateCallback = AddressOf Me.CompleteUserGetIdRate
            End If
            Me.InvokeAsync("User_GetIdRate", New Object() {ai_CustomerNo, ae_ItemType}, Me._userGetIdRateCallback, userState)
        End Sub
        
        Private Sub CompleteUserGetIdRate(ByVal arg As Object)
            If (Not (Me._userGetIdRateCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_GetIdRateCompletedEventHandler = Me._userGetIdRateCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New User_GetIdRateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' Nothing comes back from this operation. Success shows only as the absence of an
        ''' exception, or of Error in the completion args.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_SetIdRate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub User_SetIdRate(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String)
            ' Parameter names become element names in the request, so the spelling of
            ' as_MontlyRate_Old has to stay as it is unless the service changes with it. The two
            ' monthly rates travel as strings and are not parsed here.
            Me.Invoke("User_SetIdRate", New Object() {ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New})
        End Sub
        
        ''' <summary>
        ''' The seven arguments must stay in the order User_SetIdRate declares. Both rate strings
        ''' are String, so swapping them would compile without complaint and still send them under
        ''' the wrong element names.
        ''' </summary>
        Public Function BeginUser_SetIdRate(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_SetIdRate", New Object() {ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New}, callback, asyncState)
        End Function
        
        Public Sub EndUser_SetIdRate(ByVal asyncResult As System.IAsyncResult)
            ' The results array is discarded. The call is made only to finish the operation and
            ' rethrow any error.
            Me.EndInvoke(asyncResult)
        End Sub
        
        ''' <summary>
        ''' Forwards with userState Nothing. A handler therefore learns only Error and Cancelled for
        ''' calls started through this overload.
        ''' </summary>
        Public Overloads Sub User_SetIdRateAsync(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String)
            Me.User_SetIdRateAsync(ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New, Nothing)
        End Sub
        
        ''' <summary>
        ''' This eight-argument overload is the one that actually starts the request. The
        ''' seven-argument form adds nothing but a Nothing userState.
        ''' </summary>
        Public Overloads Sub User_SetIdRateAsync(ByVal ao_NewUser As cUser, ByVal ab_IsNew As Boolean, ByVal ai_CustomerNo As Integer, ByVal ae_ItemType As ItemType, ByVal ai_IdRate As Integer, ByVal as_MontlyRate_Old As String, ByVal as_MonthlyRate_New As String, ByVal userState As Object)
            If (Me._userSetIdRateCallback Is Nothing) Then
                Me._userSetIdRateCallback = AddressOf Me.CompleteUserSetIdRate
            End If
            Me.InvokeAsync("User_SetIdRate", New Object() {ao_NewUser, ab_IsNew, ai_CustomerNo, ae_ItemType, ai_IdRate, as_MontlyRate_Old, as_MonthlyRate_New}, Me._userSetIdRateCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Because the operation has no result, a handler can tell success only by finding Error to
        ''' be Nothing and Cancelled to be False.
        ''' </summary>
        Private Sub CompleteUserSetIdRate(ByVal arg As Object)
            If (Not (Me._userSetIdRateCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_SetIdRateCompletedEventHandler = Me._userSetIdRateCompleted
                If (Not handler Is Nothing) Then
                    ' Plain AsyncCompletedEventArgs is used because there is no result to carry,
                    ' so invokeArgs.Results is ignored here.
                    handler.Invoke(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' The operation takes no parameters, so the wrapper element of the request is sent with no
        ''' child elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetCustomerEmail", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetCustomerEmail() As System.Data.DataSet
            ' New Object(-1) {} is an empty array: an upper bound of -1 gives zero elements,
            ' matching an operation that takes no parameters.
            Dim results() As Object = Me.Invoke("User_GetCustomerEmail", New Object(-1) {})
            ' The DataSet is rebuilt from the schema and rows carried in the reply. Callers get a
            ' new instance on every call.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUser_GetCustomerEmail(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetCustomerEmail", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' A reply that is not a DataSet throws InvalidCastException here, in the End call, rather
        ''' than in BeginUser_GetCustomerEmail.
        ''' </summary>
        Public Function EndUser_GetCustomerEmail(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub User_GetCustomerEmailAsync()
            Me.User_GetCustomerEmailAsync(Nothing)
        End Sub
        
        Public Overloads Sub User_GetCustomerEmailAsync(ByVal userState As Object)
            If (Me._userGetCustomerEmailCallback Is Nothing) Then
                Me._userGetCustomerEmailCallback = AddressOf Me.CompleteUserGetCustomerEmail
            End If
            Me.InvokeAsync("User_GetCustomerEmail", New Object(-1) {}, Me._userGetCustomerEmailCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Nothing is cached on this instance, so each User_GetCustomerEmailAsync call fetches the
        ''' data again and hands a separate DataSet to the handler.
        ''' </summary>
        Private Sub CompleteUserGetCustomerEmail(ByVal arg As Object)
            If (Not (Me._userGetCustomerEmailCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_GetCustomerEmailCompletedEventHandler = Me._userGetCustomerEmailCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New User_GetCustomerEmailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' The Guid parameter is written as its standard text form inside the ao_CoGUID element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetClientListByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetClientListByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' Guid is a value type, so a value is always sent. Guid.Empty goes out as it is and is
            ' not rejected here.
            Dim results() As Object = Me.Invoke("User_GetClientListByCoGUID", New Object() {ao_CoGUID})
            ' The tables and columns of the returned DataSet are whatever the reply describes.
            ' Nothing here checks them against an expected shape.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUser_GetClientListByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_GetClientListByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetClientListByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub User_GetClientListByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.User_GetClientListByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        Public Overloads Sub User_GetClientListByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            ' The callback field spells Guid in mixed case while the operation uses GUID. Only the
            ' operation name string has to match the attributed method; the field name does not
            ' matter to the base class.
            If (Me._userGetClientListByCoGuidCallback Is Nothing) Then
                Me._userGetClientListByCoGuidCallback = AddressOf Me.CompleteUserGetClientListByCoGUID
            End If
            Me.InvokeAsync("User_GetClientListByCoGUID", New Object() {ao_CoGUID}, Me._userGetClientListByCoGuidCallback, userState)
        End Sub
        
        Private Sub CompleteUserGetClientListByCoGUID(ByVal arg As Object)
            If (Not (Me._userGetClientListByCoGuidCompletedHandler) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As User_GetClientListByCoGUIDCompletedEventHandler = Me._userGetClientListByCoGuidCompletedHandler
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New User_GetClientListByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' Date values go out as xs:dateTime text, and the Kind of each Date affects whether a time
        ''' zone offset is written with it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/GetLog", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLog(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer) As System.Data.DataSet
            ' The nine arguments must stay in the declared order of GetLog, since the base class
            ' pairs them with parameters by position.
            Dim results() As Object = Me.Invoke("GetLog", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' ai_Actions fills a single slot of the argument array, so the nine-slot layout holds
        ''' whether the array is long, empty or Nothing.
        ''' </summary>
        Public Function BeginGetLog(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLog", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions}, callback, asyncState)
        End Function
        
        Public Function EndGetLog(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetLogAsync(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer)
            Me.GetLogAsync(as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns. The DataSet or the error reaches the program only through
        ''' the handler held in _getLogCompleted.
        ''' </summary>
        Public Overloads Sub GetLogAsync(ByVal as_DateCondition As String, ByVal ad_DateFrom As Date, ByVal ad_DateTo As Date, ByVal ab_UserSelected As Boolean, ByVal ai_UserType As Integer, ByVal ai_CustNum As Integer, ByVal as_ClientState As String, ByVal ai_ClientNum As Integer, ByVal ai_Actions() As Integer, ByVal userState As Object)
            If (Me._getLogCallback Is Nothing) Then
                Me._getLogCallback = AddressOf Me.CompleteGetLog
            End If
            Me.InvokeAsync("GetLog", New Object() {as_DateCondition, ad_DateFrom, ad_DateTo, ab_UserSelected, ai_UserType, ai_CustNum, as_ClientState, ai_ClientNum, ai_Actions}, Me._getLogCallback, userState)
        End Sub
        
        Private Sub CompleteGetLog(ByVal arg As Object)
            If (Not (Me._getLogCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As GetLogCompletedEventHandler = Me._getLogCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New GetLogCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' The reply element is read as a LogAction member, matched by name during deserialization,
        ''' so a name the enum does not define fails before the cast below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/ExposeLogEnums", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExposeLogEnums() As LogAction
            Dim results() As Object = Me.Invoke("ExposeLogEnums", New Object(-1) {})
            Return CType(results(0),LogAction)
        End Function
        
        Public Function BeginExposeLogEnums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ExposeLogEnums", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndExposeLogEnums(ByVal asyncResult As System.IAsyncResult) As LogAction
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),LogAction)
        End Function
        
        Public Overloads Sub ExposeLogEnumsAsync()
            Me.ExposeLogEnumsAsync(Nothing)
        End Sub
        
        Public Overloads Sub ExposeLogEnumsAsync(ByVal userState As Object)
            If (Me._exposeLogEnumsCallback Is Nothing) Then
                Me._exposeLogEnumsCallback = AddressOf Me.CompleteExposeLogEnums
            End If
            Me.InvokeAsync("ExposeLogEnums", New Object(-1) {}, Me._exposeLogEnumsCallback, userState)
        End Sub
        
        Private Sub CompleteExposeLogEnums(ByVal arg As Object)
            If (Not (Me._exposeLogEnumsCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As ExposeLogEnumsCompletedEventHandler = Me._exposeLogEnumsCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New ExposeLogEnumsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
        ''' <summary>
        ''' The cPySet object graph is serialized as the ao_PySet element, and its public fields and
        ''' properties decide what goes on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_PostNew", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_PostNew(ByVal ao_PySet As cPySet) As Result
            ' The service's verdict comes back as a Result object. This proxy does not interpret
            ' it, so callers read it themselves to learn whether the post was accepted.
            Dim results() As Object = Me.Invoke("PySet_PostNew", New Object() {ao_PySet})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginPySet_PostNew(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PySet_PostNew", New Object() {ao_PySet}, callback, asyncState)
        End Function
        
        Public Function EndPySet_PostNew(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub PySet_PostNewAsync(ByVal ao_PySet As cPySet)
            Me.PySet_PostNewAsync(ao_PySet, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is what ties each completion back to the cPySet it posted, since the handler
        ''' receives only the Result and not the object that was sent.
        ''' </summary>
        Public Overloads Sub PySet_PostNewAsync(ByVal ao_PySet As cPySet, ByVal userState As Object)
            If (Me._pySetPostNewCallback Is Nothing) Then
                Me._pySetPostNewCallback = AddressOf Me.CompletePySetPostNew
            End If
            Me.InvokeAsync("PySet_PostNew", New Object() {ao_PySet}, Me._pySetPostNewCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Like the other completion routines, this one forwards Results without reading them, so
        ''' nothing here inspects the Result the service returned.
        ''' </summary>
        Private Sub CompletePySetPostNew(ByVal arg As Object)
            If (Not (Me._pySetPostNewCompleted) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                Dim handler As PySet_PostNewCompletedEventHandler = Me._pySetPostNewCompleted
                If (Not handler Is Nothing) Then
                    handler.Invoke(Me, New PySet_PostNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
                End If
            End If
        End Sub
        
    End Class
    
End Namespace
