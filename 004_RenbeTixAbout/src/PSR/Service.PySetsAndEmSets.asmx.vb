' Gives callers a client proxy for remote SOAP operations that read, set, delete, post and process
' two kinds of records keyed by an integer id, plus one list lookup keyed by a Guid. Each
' operation is offered in up to three styles: a blocking call through Invoke, a Begin/End pair
' built on BeginInvoke and EndInvoke, and an event-based call through InvokeAsync whose private
' completion handler raises a matching Completed event. The event style keeps one completion
' delegate field per operation, created on first use and reused after that. Event-style results
' reach the caller only through the Completed event, never as a return value.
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
        
        '''<remarks/>
        Public Overloads Sub PySet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal userState As Object)
            ' The delegate is created once and cached in this field, so later calls of this
            ' operation reuse the same callback instead of allocating a new one each time.
            If (Me.PySet_SetStatusAndAvailabilityOperationCompleted Is Nothing) Then
                Me.PySet_SetStatusAndAvailabilityOperationCompleted = AddressOf Me.OnPySet_SetStatusAndAvailabilityOperationCompleted
            End If
            ' The array order must match the operation's parameters: id, status, availability.
            ' This returns at once. The reply is delivered later to the cached callback, together
            ' with userState, which lets a caller tell apart several requests that are in flight
            ' together.
            Me.InvokeAsync("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, Me.PySet_SetStatusAndAvailabilityOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous request finishes. arg is the InvokeCompletedEventArgs that
        ''' InvokeAsync hands back, carrying results, any error, the cancelled flag and the caller's
        ''' userState.
        ''' </summary>
        Private Sub OnPySet_SetStatusAndAvailabilityOperationCompleted(ByVal arg As Object)
            ' PySet_SetStatusAndAvailabilityCompletedEvent is the backing field VB creates for the
            ' event. When nobody has subscribed it is Nothing, and the reply, including any error
            ' it carries, is dropped without notice.
            If (Not (Me.PySet_SetStatusAndAvailabilityCompletedEvent) Is Nothing) Then
                ' The callback signature only receives Object, so the argument has to be cast back
                ' before its parts can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. How the result
                ' is exposed to subscribers is decided by the typed event args class.
                RaiseEvent PySet_SetStatusAndAvailabilityCompleted(Me, New PySet_SetStatusAndAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_GetAvailability", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_GetAvailability(ByVal ai_Id As Integer) As Availability
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or transport
            ' failure. The string must equal this method's name, because Invoke looks up the SOAP
            ' settings in the attribute above by method name. Renaming one without the other
            ' breaks the call. With the wrapped parameter style, the parameter name ai_Id also
            ' becomes the request element name, so renaming the parameter changes the message the
            ' server receives.
            Dim results() As Object = Me.Invoke("PySet_GetAvailability", New Object() {ai_Id})
            ' Index 0 of the results array holds the deserialized return value. It arrives boxed,
            ' and the cast unboxes it as the Availability enum.
            Return CType(results(0),Availability)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_GetAvailability(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking. callback fires once the reply is in, and
            ' asyncState is carried through unchanged. Keep the returned IAsyncResult:
            ' EndPySet_GetAvailability needs it to fetch the value.
            Return Me.BeginInvoke("PySet_GetAvailability", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_GetAvailability(ByVal asyncResult As System.IAsyncResult) As Availability
            ' EndInvoke waits if the request is still running. Any fault or transport error is
            ' rethrown here, not from the Begin method, so exception handling belongs around this
            ' call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Unpacks the reply the same way as the blocking call, so both styles return identical
            ' values.
            Return CType(results(0),Availability)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_GetAvailabilityAsync(ByVal ai_Id As Integer)
            ' Supplies Nothing as userState. Completion events from this overload cannot be
            ' matched to a particular call by state, which is fine when only one such request runs
            ' at a time.
            Me.PySet_GetAvailabilityAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_GetAvailabilityAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' The handler is wired lazily. Until the first event-style call, this field stays
            ' Nothing.
            If (Me.PySet_GetAvailabilityOperationCompleted Is Nothing) Then
                Me.PySet_GetAvailabilityOperationCompleted = AddressOf Me.OnPySet_GetAvailabilityOperationCompleted
            End If
            ' A single-element array carries the id. The call is dispatched in the background, and
            ' OnPySet_GetAvailabilityOperationCompleted receives the outcome.
            Me.InvokeAsync("PySet_GetAvailability", New Object() {ai_Id}, Me.PySet_GetAvailabilityOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the availability read. It turns the generic completion data into
        ''' the typed args for PySet_GetAvailabilityCompleted.
        ''' </summary>
        Private Sub OnPySet_GetAvailabilityOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the result is discarded, so callers must attach the handler
            ' before starting the call to be sure of seeing it.
            If (Not (Me.PySet_GetAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_GetAvailabilityCompleted(Me, New PySet_GetAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_GetStatus", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_GetStatus(ByVal ai_Id As Integer) As Status
            ' Blocking status read. The operation name string and the element name ai_Id must stay
            ' in step with the service contract, as for every Invoke call here.
            Dim results() As Object = Me.Invoke("PySet_GetStatus", New Object() {ai_Id})
            ' The first result element is unboxed as the Status enum.
            Return CType(results(0),Status)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_GetStatus(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start of the status read. Pair it with EndPySet_GetStatus using the
            ' IAsyncResult returned here.
            Return Me.BeginInvoke("PySet_GetStatus", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_GetStatus(ByVal asyncResult As System.IAsyncResult) As Status
            ' Blocks until done if needed, and surfaces errors from the remote call at this point.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Status)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_GetStatusAsync(ByVal ai_Id As Integer)
            ' Delegates to the two-argument overload with no user state.
            Me.PySet_GetStatusAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_GetStatusAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' Lazy, one-time creation of this operation's completion delegate.
            If (Me.PySet_GetStatusOperationCompleted Is Nothing) Then
                Me.PySet_GetStatusOperationCompleted = AddressOf Me.OnPySet_GetStatusOperationCompleted
            End If
            ' Sends the id. The outcome is later routed to OnPySet_GetStatusOperationCompleted
            ' with userState attached.
            Me.InvokeAsync("PySet_GetStatus", New Object() {ai_Id}, Me.PySet_GetStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnPySet_GetStatusOperationCompleted(ByVal arg As Object)
            ' Skips raising when PySet_GetStatusCompleted has no handlers. Errors and
            ' cancellations go unreported in that case.
            If (Not (Me.PySet_GetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The generic completion data is repackaged into PySet_GetStatusCompletedEventArgs
                ' for subscribers.
                RaiseEvent PySet_GetStatusCompleted(Me, New PySet_GetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String) As Result
            ' Sends the id and the two strings in that order. The proxy applies no checks to them,
            ' so validation is left to the caller or the server. The server's answer is returned
            ' as a Result.
            Dim results() As Object = Me.Invoke("PySet_Delete", New Object() {ai_Id, as_Name, as_CoName})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the delete without blocking. The three inputs go in the same order as in the
            ' blocking call.
            Return Me.BeginInvoke("PySet_Delete", New Object() {ai_Id, as_Name, as_CoName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            ' Completes the delete started by BeginPySet_Delete. Remote faults are thrown here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String)
            ' Shorthand overload that passes Nothing for userState.
            Me.PySet_DeleteAsync(ai_Id, as_Name, as_CoName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String, ByVal userState As Object)
            ' The completion callback is built on first use and cached for later delete calls.
            If (Me.PySet_DeleteOperationCompleted Is Nothing) Then
                Me.PySet_DeleteOperationCompleted = AddressOf Me.OnPySet_DeleteOperationCompleted
            End If
            ' Argument order id, name, co-name must match the blocking version, or the server
            ' would receive the values under the wrong elements.
            Me.InvokeAsync("PySet_Delete", New Object() {ai_Id, as_Name, as_CoName}, Me.PySet_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnPySet_DeleteOperationCompleted(ByVal arg As Object)
            ' Only notifies when PySet_DeleteCompleted has subscribers. Otherwise the delete's
            ' outcome is not seen by the caller.
            If (Not (Me.PySet_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is wrapped in PySet_DeleteCompletedEventArgs before being raised.
                RaiseEvent PySet_DeleteCompleted(Me, New PySet_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_Enums", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PySet_Enums() As Availability
            ' New Object(-1) {} is a zero-length array, because VB array bounds give the highest
            ' index, and -1 leaves no elements. That matches an operation with no parameters. The
            ' reply is still unboxed as an Availability value.
            Dim results() As Object = Me.Invoke("PySet_Enums", New Object(-1) {})
            Return CType(results(0),Availability)
        End Function
        
        '''<remarks/>
        Public Function BeginPySet_Enums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Asynchronous start with the same empty argument array. Only the callback and state
            ' are supplied.
            Return Me.BeginInvoke("PySet_Enums", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPySet_Enums(ByVal asyncResult As System.IAsyncResult) As Availability
            ' Retrieves the Availability result of BeginPySet_Enums, rethrowing any remote error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Availability)
        End Function
        
        '''<remarks/>
        Public Overloads Sub PySet_EnumsAsync()
            ' No-argument overload. It forwards with a Nothing user state.
            Me.PySet_EnumsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PySet_EnumsAsync(ByVal userState As Object)
            ' The same lazy delegate setup as the other event-style calls, here for the
            ' parameterless operation.
            If (Me.PySet_EnumsOperationCompleted Is Nothing) Then
                Me.PySet_EnumsOperationCompleted = AddressOf Me.OnPySet_EnumsOperationCompleted
            End If
            ' Sends an empty argument list. The completion is routed to
            ' OnPySet_EnumsOperationCompleted.
            Me.InvokeAsync("PySet_Enums", New Object(-1) {}, Me.PySet_EnumsOperationCompleted, userState)
        End Sub
        
        Private Sub OnPySet_EnumsOperationCompleted(ByVal arg As Object)
            ' Nothing is raised unless PySet_EnumsCompleted has handlers attached.
            If (Not (Me.PySet_EnumsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PySet_EnumsCompleted(Me, New PySet_EnumsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_PostComplete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_PostComplete(ByVal ao_EmSet As cEmSet) As Result
            ' Passes the whole cEmSet object, which the XML serializer writes into the request
            ' from its public fields and properties. A member not visible to the serializer is not
            ' sent. The service answers with a Result.
            Dim results() As Object = Me.Invoke("EmSet_PostComplete", New Object() {ao_EmSet})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_PostComplete(ByVal ao_EmSet As cEmSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking post of the record. The object is serialized when the request is sent.
            Return Me.BeginInvoke("EmSet_PostComplete", New Object() {ao_EmSet}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_PostComplete(ByVal asyncResult As System.IAsyncResult) As Result
            ' Waits for and unpacks the Result of BeginEmSet_PostComplete, throwing any remote
            ' error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_PostCompleteAsync(ByVal ao_EmSet As cEmSet)
            ' Forwards with Nothing as the user state.
            Me.EmSet_PostCompleteAsync(ao_EmSet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_PostCompleteAsync(ByVal ao_EmSet As cEmSet, ByVal userState As Object)
            ' Caches the completion delegate on the first event-style post.
            If (Me.EmSet_PostCompleteOperationCompleted Is Nothing) Then
                Me.EmSet_PostCompleteOperationCompleted = AddressOf Me.OnEmSet_PostCompleteOperationCompleted
            End If
            ' The record object is the only argument. Completion goes to
            ' OnEmSet_PostCompleteOperationCompleted.
            Me.InvokeAsync("EmSet_PostComplete", New Object() {ao_EmSet}, Me.EmSet_PostCompleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_PostCompleteOperationCompleted(ByVal arg As Object)
            ' If EmSet_PostCompleteCompleted has no subscribers, the post's outcome is discarded.
            If (Not (Me.EmSet_PostCompleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_PostCompleteCompleted(Me, New EmSet_PostCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_PostHold", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_PostHold(ByVal ao_EmSet As cEmSet) As Result
            ' The same shape as EmSet_PostComplete. Only the operation name differs, so the
            ' server, not this proxy, decides how the two posts behave differently.
            Dim results() As Object = Me.Invoke("EmSet_PostHold", New Object() {ao_EmSet})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_PostHold(ByVal ao_EmSet As cEmSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the hold post asynchronously. The object is serialized like in the blocking
            ' call.
            Return Me.BeginInvoke("EmSet_PostHold", New Object() {ao_EmSet}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_PostHold(ByVal asyncResult As System.IAsyncResult) As Result
            ' Ends the hold post and returns its Result. Faults surface here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_PostHoldAsync(ByVal ao_EmSet As cEmSet)
            Me.EmSet_PostHoldAsync(ao_EmSet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_PostHoldAsync(ByVal ao_EmSet As cEmSet, ByVal userState As Object)
            ' Completion delegate for the hold post, created only once.
            If (Me.EmSet_PostHoldOperationCompleted Is Nothing) Then
                Me.EmSet_PostHoldOperationCompleted = AddressOf Me.OnEmSet_PostHoldOperationCompleted
            End If
            ' Dispatches the post. Its outcome comes back through
            ' OnEmSet_PostHoldOperationCompleted.
            Me.InvokeAsync("EmSet_PostHold", New Object() {ao_EmSet}, Me.EmSet_PostHoldOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_PostHoldOperationCompleted(ByVal arg As Object)
            ' A missing handler on EmSet_PostHoldCompleted means the result is silently dropped.
            If (Not (Me.EmSet_PostHoldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_PostHoldCompleted(Me, New EmSet_PostHoldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_GetById(ByVal ai_Id As Integer) As cEmSet
            ' Reads one record by id. The reply XML is deserialized into a cEmSet, which the cast
            ' then exposes with its typed members.
            Dim results() As Object = Me.Invoke("EmSet_GetById", New Object() {ai_Id})
            Return CType(results(0),cEmSet)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the lookup. EndEmSet_GetById must be called with this IAsyncResult to get the
            ' record.
            Return Me.BeginInvoke("EmSet_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_GetById(ByVal asyncResult As System.IAsyncResult) As cEmSet
            ' Returns the deserialized record once the lookup finishes, rethrowing any error
            ' raised while it ran.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cEmSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_GetByIdAsync(ByVal ai_Id As Integer)
            Me.EmSet_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' Lazily wires the record-lookup completion handler.
            If (Me.EmSet_GetByIdOperationCompleted Is Nothing) Then
                Me.EmSet_GetByIdOperationCompleted = AddressOf Me.OnEmSet_GetByIdOperationCompleted
            End If
            ' Sends the id. The record arrives later via EmSet_GetByIdCompleted.
            Me.InvokeAsync("EmSet_GetById", New Object() {ai_Id}, Me.EmSet_GetByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_GetByIdOperationCompleted(ByVal arg As Object)
            ' Raises only when EmSet_GetByIdCompleted has handlers. The fetched record is lost
            ' otherwise.
            If (Not (Me.EmSet_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_GetByIdCompleted(Me, New EmSet_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_ProcessById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String) As cEmSet
            ' Sends the id and a co-name string, and receives a cEmSet back. Whatever processing
            ' happens is done on the server. This proxy only passes the values through.
            Dim results() As Object = Me.Invoke("EmSet_ProcessById", New Object() {ai_Id, as_CoName})
            Return CType(results(0),cEmSet)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Asynchronous start of the processing call, with the same two arguments in the same
            ' order.
            Return Me.BeginInvoke("EmSet_ProcessById", New Object() {ai_Id, as_CoName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_ProcessById(ByVal asyncResult As System.IAsyncResult) As cEmSet
            ' Returns the processed record, blocking if the request has not finished.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cEmSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String)
            Me.EmSet_ProcessByIdAsync(ai_Id, as_CoName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal userState As Object)
            ' One-time creation of this operation's completion callback.
            If (Me.EmSet_ProcessByIdOperationCompleted Is Nothing) Then
                Me.EmSet_ProcessByIdOperationCompleted = AddressOf Me.OnEmSet_ProcessByIdOperationCompleted
            End If
            ' Argument order id then co-name must match the blocking version.
            Me.InvokeAsync("EmSet_ProcessById", New Object() {ai_Id, as_CoName}, Me.EmSet_ProcessByIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_ProcessByIdOperationCompleted(ByVal arg As Object)
            ' Skips the event when EmSet_ProcessByIdCompleted has no subscribers.
            If (Not (Me.EmSet_ProcessByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_ProcessByIdCompleted(Me, New EmSet_ProcessByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSetList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' The Guid is serialized into the request. The reply is cast to a DataSet, so callers
            ' read the list through its tables rather than through typed objects.
            Dim results() As Object = Me.Invoke("EmSetList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the list request without blocking. The DataSet is only available from
            ' EndEmSetList_GetByCoGUID.
            Return Me.BeginInvoke("EmSetList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSetList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            ' Completes the list request and returns the DataSet, throwing any remote error.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.EmSetList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            ' Creates and caches the list-request completion delegate on first use.
            If (Me.EmSetList_GetByCoGUIDOperationCompleted Is Nothing) Then
                Me.EmSetList_GetByCoGUIDOperationCompleted = AddressOf Me.OnEmSetList_GetByCoGUIDOperationCompleted
            End If
            ' Sends the Guid. The DataSet is delivered later through
            ' EmSetList_GetByCoGUIDCompleted.
            Me.InvokeAsync("EmSetList_GetByCoGUID", New Object() {ao_CoGUID}, Me.EmSetList_GetByCoGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSetList_GetByCoGUIDOperationCompleted(ByVal arg As Object)
            ' Without a handler on EmSetList_GetByCoGUIDCompleted, the returned list is discarded.
            If (Not (Me.EmSetList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSetList_GetByCoGUIDCompleted(Me, New EmSetList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_SetStatusAndAvailability", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Result
            ' Takes the same three inputs, in the same order, as the PySet status-and-availability
            ' update, and returns the server's Result.
            Dim results() As Object = Me.Invoke("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability})
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the update asynchronously. The IAsyncResult must go to
            ' EndEmSet_SetStatusAndAvailability.
            Return Me.BeginInvoke("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_SetStatusAndAvailability(ByVal asyncResult As System.IAsyncResult) As Result
            ' Returns the Result of the update and surfaces any remote failure.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability)
            Me.EmSet_SetStatusAndAvailabilityAsync(ai_Id, ae_Status, ae_Availability, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal userState As Object)
            ' Lazily sets up the completion delegate for the update.
            If (Me.EmSet_SetStatusAndAvailabilityOperationCompleted Is Nothing) Then
                Me.EmSet_SetStatusAndAvailabilityOperationCompleted = AddressOf Me.OnEmSet_SetStatusAndAvailabilityOperationCompleted
            End If
            ' id, status and availability are sent in contract order. The outcome is routed to the
            ' private handler below.
            Me.InvokeAsync("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, Me.EmSet_SetStatusAndAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_SetStatusAndAvailabilityOperationCompleted(ByVal arg As Object)
            ' Raises EmSet_SetStatusAndAvailabilityCompleted only if someone is subscribed.
            If (Not (Me.EmSet_SetStatusAndAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_SetStatusAndAvailabilityCompleted(Me, New EmSet_SetStatusAndAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_GetAvailability", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_GetAvailability(ByVal ai_Id As Integer) As Availability
            ' Blocking availability read for this record kind. The answer is unboxed as
            ' Availability.
            Dim results() As Object = Me.Invoke("EmSet_GetAvailability", New Object() {ai_Id})
            Return CType(results(0),Availability)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_GetAvailability(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Non-blocking start. Pair it with EndEmSet_GetAvailability.
            Return Me.BeginInvoke("EmSet_GetAvailability", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_GetAvailability(ByVal asyncResult As System.IAsyncResult) As Availability
            ' Waits for and returns the availability value. Errors surface here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Availability)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_GetAvailabilityAsync(ByVal ai_Id As Integer)
            Me.EmSet_GetAvailabilityAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_GetAvailabilityAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' Caches the completion delegate after the first event-style read.
            If (Me.EmSet_GetAvailabilityOperationCompleted Is Nothing) Then
                Me.EmSet_GetAvailabilityOperationCompleted = AddressOf Me.OnEmSet_GetAvailabilityOperationCompleted
            End If
            ' Sends the id. Completion goes to OnEmSet_GetAvailabilityOperationCompleted.
            Me.InvokeAsync("EmSet_GetAvailability", New Object() {ai_Id}, Me.EmSet_GetAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_GetAvailabilityOperationCompleted(ByVal arg As Object)
            ' The result is dropped if EmSet_GetAvailabilityCompleted has no handlers.
            If (Not (Me.EmSet_GetAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_GetAvailabilityCompleted(Me, New EmSet_GetAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_GetStatus", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_GetStatus(ByVal ai_Id As Integer) As Status
            ' Blocking status read. The first result element is unboxed as Status.
            Dim results() As Object = Me.Invoke("EmSet_GetStatus", New Object() {ai_Id})
            Return CType(results(0),Status)
        End Function
        
        '''<remarks/>
        Public Function BeginEmSet_GetStatus(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begins the status read. EndEmSet_GetStatus collects the value later.
            Return Me.BeginInvoke("EmSet_GetStatus", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEmSet_GetStatus(ByVal asyncResult As System.IAsyncResult) As Status
            ' Completes the read and rethrows any error from the remote call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Status)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EmSet_GetStatusAsync(ByVal ai_Id As Integer)
            Me.EmSet_GetStatusAsync(ai_Id, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EmSet_GetStatusAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' The status-read completion delegate is built only on the first asynchronous call.
            If (Me.EmSet_GetStatusOperationCompleted Is Nothing) Then
                Me.EmSet_GetStatusOperationCompleted = AddressOf Me.OnEmSet_GetStatusOperationCompleted
            End If
            ' Sends the id. The status arrives through EmSet_GetStatusCompleted.
            Me.InvokeAsync("EmSet_GetStatus", New Object() {ai_Id}, Me.EmSet_GetStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmSet_GetStatusOperationCompleted(ByVal arg As Object)
            ' As with every handler here, nothing is raised and the outcome is lost when
            ' EmSet_GetStatusCompleted has no subscribers.
            If (Not (Me.EmSet_GetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the results, error, cancellation flag and user state into
                ' EmSet_GetStatusCompletedEventArgs for subscribers.
                RaiseEvent EmSet_GetStatusCompleted(Me, New EmSet_GetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
