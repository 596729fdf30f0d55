' Client proxy members that call a remote SOAP web service for EmSet records and reports, and
' offer each operation in three calling styles over the SoapHttpClientProtocol base. The
' attributed synchronous method calls Invoke and blocks. The Begin/End pair uses the IAsyncResult
' pattern through BeginInvoke and EndInvoke. The Async overloads use the event pattern through
' InvokeAsync, which calls a private completion method that raises the matching Completed event.
' For every style the base class finds the SOAP metadata by the operation name string, so that
' string must equal the name of the attributed synchronous method. Each operation caches its own
' completion delegate in a field the first time it is used.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RenbeTix.PSR
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Event-pattern start of EmSet_PostHold: the cEmSet is sent as the single SOAP parameter,
        ''' and the outcome arrives later through OnPostHoldCompleted, not as a return value.
        ''' userState comes back unchanged in the completion arguments, so a caller can use it to
        ''' match a result to the request that produced it.
        ''' </summary>
        Public Overloads Sub EmSet_PostHoldAsync(ByVal ao_EmSet As cEmSet, ByVal userState As Object)
            ' The completion delegate is created once and cached in the field, so repeated calls
            ' reuse the same delegate instead of building a new one each time.
            If (Me._emSetPostHoldCallback Is Nothing) Then
                Me._emSetPostHoldCallback = AddressOf Me.OnPostHoldCompleted
            End If
            ' InvokeAsync resolves "EmSet_PostHold" to the proxy method of that name for its SOAP
            ' metadata, serializes the argument array in that method's parameter order, and
            ' returns at once. The callback is posted through the synchronization context that was
            ' current at this call.
            Me.InvokeAsync("EmSet_PostHold", New Object() {ao_EmSet}, Me._emSetPostHoldCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for EmSet_PostHold. The base class passes an
        ''' InvokeCompletedEventArgs typed as Object, which is why it is cast before use.
        ''' </summary>
        Private Sub OnPostHoldCompleted(ByVal arg As Object)
            ' EmSet_PostHoldCompletedEvent is the backing delegate that VB generates for the
            ' EmSet_PostHoldCompleted event. It is Nothing when no handler is attached, and in
            ' that case nothing is raised and the outcome, including any error, is not reported
            ' anywhere.
            If (Not (Me.EmSet_PostHoldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the deserialized return values, Error holds the exception if the
                ' call failed, and Cancelled tells whether CancelAsync stopped the call. All four
                ' values are forwarded so the handler can check Error before reading a result.
                RaiseEvent EmSet_PostHoldCompleted(Me, New EmSet_PostHoldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' SOAP binding for EmSet_GetById. The first argument is the SOAPAction header value, and
        ''' the namespaces qualify the request and response elements. Literal with Wrapped means the
        ''' parameters become child elements of one element named after the operation. These values
        ''' must match what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSet_GetById", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_GetById(ByVal ai_Id As Integer) As cEmSet
            ' Invoke blocks until the response arrives and throws on a SOAP fault or a transport
            ' failure. The returned array holds the return value at index 0.
            Dim results() As Object = Me.Invoke("EmSet_GetById", New Object() {ai_Id})
            ' The XmlSerializer has already built this value from the response according to the
            ' method's declared return type, so the cast gets cEmSet back out of the Object array.
            Return CType(results(0),cEmSet)
        End Function
        
        ''' <summary>
        ''' Starts EmSet_GetById without blocking. The returned IAsyncResult must be handed to
        ''' EndEmSet_GetById to get the record, and callback, if given, is invoked when the call
        ''' completes.
        ''' </summary>
        Public Function BeginEmSet_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndEmSet_GetById(ByVal asyncResult As System.IAsyncResult) As cEmSet
            ' EndInvoke waits if the call has not finished yet. A fault raised during the request
            ' is rethrown here, not in BeginEmSet_GetById.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cEmSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so calls made this way cannot be
        ''' told apart by their state in the completed event.
        ''' </summary>
        Public Overloads Sub EmSet_GetByIdAsync(ByVal ai_Id As Integer)
            Me.EmSet_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub EmSet_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._emSetGetByIdCallback Is Nothing) Then
                Me._emSetGetByIdCallback = AddressOf Me.OnGetByIdCompleted2
            End If
            ' The same cached delegate serves every pending EmSet_GetById call. Only the userState
            ' passed here tells those calls apart when they complete.
            Me.InvokeAsync("EmSet_GetById", New Object() {ai_Id}, Me._emSetGetByIdCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EmSet_GetByIdCompleted. When Error is Nothing and Cancelled is False, the cEmSet
        ''' sits at index 0 of the Results carried by the event arguments.
        ''' </summary>
        Private Sub OnGetByIdCompleted2(ByVal arg As Object)
            If (Not (Me.EmSet_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_GetByIdCompleted(Me, New EmSet_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same SOAP binding scheme as EmSet_GetById, with its own SOAPAction. Here the wrapper
        ''' element carries two children, the id and as_CoName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSet_ProcessById", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String) As cEmSet
            ' Invoke pairs array entries with this method's declared parameters by position, so
            ' ai_Id must come first and as_CoName second.
            Dim results() As Object = Me.Invoke("EmSet_ProcessById", New Object() {ai_Id, as_CoName})
            Return CType(results(0),cEmSet)
        End Function
        
        ''' <summary>
        ''' Begin form of EmSet_ProcessById. Its argument array mirrors the synchronous call's, so
        ''' both produce the same request body.
        ''' </summary>
        Public Function BeginEmSet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_ProcessById", New Object() {ai_Id, as_CoName}, callback, asyncState)
        End Function
        
        Public Function EndEmSet_ProcessById(ByVal asyncResult As System.IAsyncResult) As cEmSet
            ' Must receive the IAsyncResult returned by BeginEmSet_ProcessById. The returned
            ' cEmSet is at index 0 of the results.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cEmSet)
        End Function
        
        Public Overloads Sub EmSet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String)
            Me.EmSet_ProcessByIdAsync(ai_Id, as_CoName, Nothing)
        End Sub
        
        Public Overloads Sub EmSet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal userState As Object)
            If (Me._emSetProcessByIdCallback Is Nothing) Then
                ' OnProcessByIdCompleted2 is bound on the first call and then kept for every later
                ' one.
                Me._emSetProcessByIdCallback = AddressOf Me.OnProcessByIdCompleted2
            End If
            Me.InvokeAsync("EmSet_ProcessById", New Object() {ai_Id, as_CoName}, Me._emSetProcessByIdCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion of EmSet_ProcessById to EmSet_ProcessByIdCompleted handlers, and
        ''' does nothing when none are attached.
        ''' </summary>
        Private Sub OnProcessByIdCompleted2(ByVal arg As Object)
            If (Not (Me.EmSet_ProcessByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_ProcessByIdCompleted(Me, New EmSet_ProcessByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' List query keyed by a System.Guid. The response is read back as a System.Data.DataSet,
        ''' which travels as an embedded schema plus data rather than as typed objects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSetList_GetByCoGUID", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            ' Guid is a value type, so this argument is always present in the request and Nothing
            ' cannot be sent for it.
            Dim results() As Object = Me.Invoke("EmSetList_GetByCoGUID", New Object() {ao_CoGUID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginEmSetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSetList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Blocks until the list request finishes if called early, then returns the DataSet from
        ''' index 0 of the results.
        ''' </summary>
        Public Function EndEmSetList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub EmSetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.EmSetList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        Public Overloads Sub EmSetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            If (Me._emSetListGetByCoGuidCallback Is Nothing) Then
                Me._emSetListGetByCoGuidCallback = AddressOf Me.OnGetByCoGuidCompleted2
            End If
            ' Starts the list query without blocking. Completion lands in OnGetByCoGuidCompleted2
            ' on the context captured by InvokeAsync.
            Me.InvokeAsync("EmSetList_GetByCoGUID", New Object() {ao_CoGUID}, Me._emSetListGetByCoGuidCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EmSetList_GetByCoGUIDCompleted. The DataSet is inside Results when the call
        ''' succeeded.
        ''' </summary>
        Private Sub OnGetByCoGuidCompleted2(ByVal arg As Object)
            If (Not (Me.EmSetList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSetList_GetByCoGUIDCompleted(Me, New EmSetList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Update operation that sends the id, a Status and an Availability and returns the
        ''' server's answer as a Result. The two typed values are serialized according to their own
        ''' type definitions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSet_SetStatusAndAvailability", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Result
            ' The order id, status, availability must match this method's parameter order, because
            ' Invoke maps array entries to parameters by position.
            Dim results() As Object = Me.Invoke("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginEmSet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes a call begun with BeginEmSet_SetStatusAndAvailability and returns its Result. A
        ''' server fault surfaces here as an exception.
        ''' </summary>
        Public Function EndEmSet_SetStatusAndAvailability(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub EmSet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability)
            Me.EmSet_SetStatusAndAvailabilityAsync(ai_Id, ae_Status, ae_Availability, Nothing)
        End Sub
        
        Public Overloads Sub EmSet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal userState As Object)
            If (Me._emSetSetStatusAndAvailabilityCallback Is Nothing) Then
                Me._emSetSetStatusAndAvailabilityCallback = AddressOf Me.OnSetStatusAndAvailabilityCompleted2
            End If
            ' All three values are always sent together in a single request.
            Me.InvokeAsync("EmSet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, Me._emSetSetStatusAndAvailabilityCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EmSet_SetStatusAndAvailabilityCompleted when a handler is attached. The Result is
        ''' reached through Results in the event arguments.
        ''' </summary>
        Private Sub OnSetStatusAndAvailabilityCompleted2(ByVal arg As Object)
            If (Not (Me.EmSet_SetStatusAndAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_SetStatusAndAvailabilityCompleted(Me, New EmSet_SetStatusAndAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Reads only the availability of one EmSet by id. The response element is deserialized as
        ''' Availability.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSet_GetAvailability", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_GetAvailability(ByVal ai_Id As Integer) As Availability
            Dim results() As Object = Me.Invoke("EmSet_GetAvailability", New Object() {ai_Id})
            ' Index 0 holds the deserialized value. CType throws InvalidCastException if that
            ' value cannot be converted to Availability.
            Return CType(results(0),Availability)
        End Function
        
        ''' <summary>
        ''' Returns immediately. Callers can use callback, poll IsCompleted or wait on
        ''' AsyncWaitHandle before calling EndEmSet_GetAvailability.
        ''' </summary>
        Public Function BeginEmSet_GetAvailability(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_GetAvailability", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndEmSet_GetAvailability(ByVal asyncResult As System.IAsyncResult) As Availability
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Availability)
        End Function
        
        Public Overloads Sub EmSet_GetAvailabilityAsync(ByVal ai_Id As Integer)
            Me.EmSet_GetAvailabilityAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub EmSet_GetAvailabilityAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._emSetGetAvailabilityCallback Is Nothing) Then
                Me._emSetGetAvailabilityCallback = AddressOf Me.OnGetAvailabilityCompleted2
            End If
            ' Each operation has its own cached delegate and its own Completed event, so handlers
            ' for availability never receive status results or the reverse.
            Me.InvokeAsync("EmSet_GetAvailability", New Object() {ai_Id}, Me._emSetGetAvailabilityCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EmSet_GetAvailabilityCompleted with the availability held in Results.
        ''' </summary>
        Private Sub OnGetAvailabilityCompleted2(ByVal arg As Object)
            If (Not (Me.EmSet_GetAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_GetAvailabilityCompleted(Me, New EmSet_GetAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Counterpart of EmSet_GetAvailability that returns the Status for an id. The two are
        ''' separate round trips, so reading both can reflect different moments on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSet_GetStatus", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_GetStatus(ByVal ai_Id As Integer) As Status
            Dim results() As Object = Me.Invoke("EmSet_GetStatus", New Object() {ai_Id})
            Return CType(results(0),Status)
        End Function
        
        Public Function BeginEmSet_GetStatus(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_GetStatus", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for the call to finish if needed, then converts index 0 of the results to Status.
        ''' </summary>
        Public Function EndEmSet_GetStatus(ByVal asyncResult As System.IAsyncResult) As Status
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Status)
        End Function
        
        Public Overloads Sub EmSet_GetStatusAsync(ByVal ai_Id As Integer)
            Me.EmSet_GetStatusAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub EmSet_GetStatusAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._emSetGetStatusCallback Is Nothing) Then
                Me._emSetGetStatusCallback = AddressOf Me.OnGetStatusCompleted2
            End If
            ' The id is the only argument, and the cached OnGetStatusCompleted2 delegate receives
            ' the outcome.
            Me.InvokeAsync("EmSet_GetStatus", New Object() {ai_Id}, Me._emSetGetStatusCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EmSet_GetStatusCompleted for attached handlers. With none attached, the outcome
        ''' is discarded.
        ''' </summary>
        Private Sub OnGetStatusCompleted2(ByVal arg As Object)
            If (Not (Me.EmSet_GetStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_GetStatusCompleted(Me, New EmSet_GetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Delete request that carries the id plus as_Name and as_EmployeeName, and reports the
        ''' outcome as a Result. A SOAP fault still throws from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/EmSet_Delete", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String) As Result
            ' The elements are written in the order id, as_Name, as_EmployeeName. Swapping the two
            ' strings here would still compile but would send each value under the other's
            ' element.
            Dim results() As Object = Me.Invoke("EmSet_Delete", New Object() {ai_Id, as_Name, as_EmployeeName})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginEmSet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("EmSet_Delete", New Object() {ai_Id, as_Name, as_EmployeeName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the delete's Result once the call started by BeginEmSet_Delete has finished.
        ''' </summary>
        Public Function EndEmSet_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub EmSet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String)
            Me.EmSet_DeleteAsync(ai_Id, as_Name, as_EmployeeName, Nothing)
        End Sub
        
        Public Overloads Sub EmSet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_EmployeeName As String, ByVal userState As Object)
            ' The delete completion delegate is created once with OnDeleteCompleted2 and reused
            ' for every EmSet_DeleteAsync call.
            If (Me._deleteCallback2 Is Nothing) Then
                Me._deleteCallback2 = AddressOf Me.OnDeleteCompleted2
            End If
            Me.InvokeAsync("EmSet_Delete", New Object() {ai_Id, as_Name, as_EmployeeName}, Me._deleteCallback2, userState)
        End Sub
        
        ''' <summary>
        ''' Raises EmSet_DeleteCompleted. Handlers should check Error and Cancelled before reading
        ''' the Result.
        ''' </summary>
        Private Sub OnDeleteCompleted2(ByVal arg As Object)
            If (Not (Me.EmSet_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EmSet_DeleteCompleted(Me, New EmSet_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Saves a cReport. The XmlSerializer writes the whole object into the request, and the
        ''' server's Result is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/Rp_Save", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rp_Save(ByVal ao_Report As cReport) As Result
            Dim results() As Object = Me.Invoke("Rp_Save", New Object() {ao_Report})
            ' Rp_Save declares no ByRef parameters, so only index 0 of the results is read.
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginRp_Save(ByVal ao_Report As cReport, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Rp_Save", New Object() {ao_Report}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a call started by BeginRp_Save and returns the server's Result for the save.
        ''' </summary>
        Public Function EndRp_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Rp_SaveAsync(ByVal ao_Report As cReport)
            Me.Rp_SaveAsync(ao_Report, Nothing)
        End Sub
        
        Public Overloads Sub Rp_SaveAsync(ByVal ao_Report As cReport, ByVal userState As Object)
            If (Me._rpSaveCallback Is Nothing) Then
                Me._rpSaveCallback = AddressOf Me.OnSaveCompleted
            End If
            ' The report is the sole argument. The call returns before the save is done, and the
            ' result arrives through OnSaveCompleted.
            Me.InvokeAsync("Rp_Save", New Object() {ao_Report}, Me._rpSaveCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Rp_SaveCompleted with the four completion values when a handler is attached.
        ''' </summary>
        Private Sub OnSaveCompleted(ByVal arg As Object)
            If (Not (Me.Rp_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Rp_SaveCompleted(Me, New Rp_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one cReport by integer id. It is the report counterpart of EmSet_GetById.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/Rp_GetById", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rp_GetById(ByVal ai_Id As Integer) As cReport
            Dim results() As Object = Me.Invoke("Rp_GetById", New Object() {ai_Id})
            ' Index 0 of the results is converted to cReport.
            Return CType(results(0),cReport)
        End Function
        
        Public Function BeginRp_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Rp_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Waits for the lookup started by BeginRp_GetById, then converts index 0 to cReport.
        ''' </summary>
        Public Function EndRp_GetById(ByVal asyncResult As System.IAsyncResult) As cReport
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cReport)
        End Function
        
        Public Overloads Sub Rp_GetByIdAsync(ByVal ai_Id As Integer)
            Me.Rp_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Rp_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me._rpGetByIdCallback Is Nothing) Then
                ' OnRpGetByIdCompleted is separate from OnGetByIdCompleted2, so report lookups and
                ' EmSet lookups raise different events.
                Me._rpGetByIdCallback = AddressOf Me.OnRpGetByIdCompleted
            End If
            Me.InvokeAsync("Rp_GetById", New Object() {ai_Id}, Me._rpGetByIdCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Rp_GetByIdCompleted, with the cReport in Results when the call succeeded.
        ''' </summary>
        Private Sub OnRpGetByIdCompleted(ByVal arg As Object)
            If (Not (Me.Rp_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Rp_GetByIdCompleted(Me, New Rp_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists reports for a Guid and returns a DataSet, the same way EmSetList_GetByCoGUID does
        ''' for EmSet records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/RpList_GetByCoGUID", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RpList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("RpList_GetByCoGUID", New Object() {ao_CoGUID})
            ' The list comes back as the DataSet at index 0.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginRpList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RpList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        Public Function EndRpList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the DataSet after the call started by BeginRpList_GetByCoGUID completes, and
            ' rethrows any fault from that call.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub RpList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.RpList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        Public Overloads Sub RpList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            If (Me._rpGetByCoGuidCallback Is Nothing) Then
                Me._rpGetByCoGuidCallback = AddressOf Me.OnRpGetByCoGuidCompleted
            End If
            ' The Guid is the only argument, and the cached OnRpGetByCoGuidCompleted delegate
            ' receives the outcome.
            Me.InvokeAsync("RpList_GetByCoGUID", New Object() {ao_CoGUID}, Me._rpGetByCoGuidCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RpList_GetByCoGUIDCompleted with the DataSet in Results when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnRpGetByCoGuidCompleted(ByVal arg As Object)
            If (Not (Me.RpList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RpList_GetByCoGUIDCompleted(Me, New RpList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletes a report by id and as_Name, two values instead of the three that EmSet_Delete
        ''' takes. The outcome is a Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.example/Rp_Delete", RequestNamespace:="http://www.renbetix.example/", ResponseNamespace:="http://www.renbetix.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rp_Delete(ByVal ai_Id As Integer, ByVal as_Name As String) As Result
            ' Invoke maps id then as_Name to this method's parameters by position.
            Dim results() As Object = Me.Invoke("Rp_Delete", New Object() {ai_Id, as_Name})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginRp_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Rp_Delete", New Object() {ai_Id, as_Name}, callback, asyncState)
        End Function
        
        Public Function EndRp_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the Result of the delete started by BeginRp_Delete, or throws the fault that
            ' call raised.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Rp_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String)
            Me.Rp_DeleteAsync(ai_Id, as_Name, Nothing)
        End Sub
        
        Public Overloads Sub Rp_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal userState As Object)
            If (Me._rpDeleteCallback Is Nothing) Then
                Me._rpDeleteCallback = AddressOf Me.OnRpDeleteCompleted
            End If
            ' Starts the report delete without blocking. The cached OnRpDeleteCompleted delegate
            ' handles every pending call, and they are told apart by userState.
            Me.InvokeAsync("Rp_Delete", New Object() {ai_Id, as_Name}, Me._rpDeleteCallback, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Rp_DeleteCompleted with the forwarded completion values. With no handler
        ''' attached, the outcome is not reported.
        ''' </summary>
        Private Sub OnRpDeleteCompleted(ByVal arg As Object)
            If (Not (Me.Rp_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Rp_DeleteCompleted(Me, New Rp_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
