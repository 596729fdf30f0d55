' Sends SOAP requests over HTTP to a web service for PySet and EmSet records: posting a record on
' hold or complete, reading one by id or a list by a Guid, reading or setting status and
' availability, and deleting. Most operations come in four forms: a blocking call through Invoke,
' a Begin/End pair built on IAsyncResult, and two event-based Async overloads whose completion
' handler raises a matching Completed event. Every form names the operation by the same string,
' packs the arguments into a fresh object array in parameter order, and casts the first element of
' the returned array to the result type. Each event-based form builds its completion delegate on
' first use and keeps it in a field.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RenbeTix.PSR
Partial Public Class Service
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_PostHold", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_PostHold(ByVal ao_PySet As cPySet) As Result
        ' Invoke finds the client method by this string, so it must equal the name of the method
        ' carrying the SoapDocumentMethod attribute. Under the Wrapped parameter style the
        ' parameter name ao_PySet becomes the XML element name, so renaming the parameter changes
        ' the request the service receives. The call blocks until the response arrives, and a SOAP
        ' fault from the service is thrown here as an exception.
        Dim results() As Object = Me.Invoke("PySet_PostHold", New Object() {ao_PySet})
        ' The method has one return value and no ByRef parameters, so the results array holds just
        ' that value in element 0. For example, results = {r} returns r cast to Result.
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_PostHold(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Starts the same request without blocking. The callback runs when the response is in, and
        ' asyncState is carried on the returned IAsyncResult.
        Return Me.BeginInvoke("PySet_PostHold", New Object() {ao_PySet}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_PostHold(ByVal asyncResult As System.IAsyncResult) As Result
        ' The IAsyncResult passed here must be the one returned by BeginPySet_PostHold. EndInvoke
        ' waits if the request is still running, and any error from the request is thrown here
        ' rather than from the Begin call.
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_PostHoldAsync(ByVal ao_PySet As cPySet)
        ' Nothing becomes the UserState of the Completed event, so a handler cannot tell apart two
        ' calls made through this overload.
        Me.PySet_PostHoldAsync(ao_PySet, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_PostHoldAsync(ByVal ao_PySet As cPySet, ByVal userState As Object)
        ' The delegate is created only when the field is still Nothing. Later calls reuse the
        ' cached delegate instead of allocating a new one.
        If (Me._postHoldCallback Is Nothing) Then
            Me._postHoldCallback = AddressOf Me.OnPostHoldCompleted2
        End If
        ' InvokeAsync returns at once. When the request ends, whether it succeeds, fails or is
        ' cancelled, InvokeAsync calls the cached delegate with an InvokeCompletedEventArgs that
        ' carries this userState.
        Me.InvokeAsync("PySet_PostHold", New Object() {ao_PySet}, Me._postHoldCallback, userState)
    End Sub
    
    ''' <summary>
    ''' Turns the completion report from InvokeAsync into the public PySet_PostHoldCompleted event.
    ''' </summary>
    Private Sub OnPostHoldCompleted2(ByVal arg As Object)
        ' PySet_PostHoldCompletedEvent is the backing delegate field that VB creates for the
        ' event. Testing it for Nothing skips building the event args when no handler is attached.
        If (Not (Me.PySet_PostHoldCompletedEvent) Is Nothing) Then
            ' The Object parameter is cast back to InvokeCompletedEventArgs, the type that
            ' InvokeAsync hands to its callback.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are passed on unchanged. A handler must
            ' check Error and Cancelled before it relies on the returned value.
            RaiseEvent PySet_PostHoldCompleted(Me, New PySet_PostHoldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_PostComplete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_PostComplete(ByVal ao_PySet As cPySet) As Result
        ' The request has the same shape as PySet_PostHold, with the same parameter and the same
        ' result type. Only the operation name and the SOAPAction differ, so the string here must
        ' not be copied from the hold call.
        Dim results() As Object = Me.Invoke("PySet_PostComplete", New Object() {ao_PySet})
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_PostComplete(ByVal ao_PySet As cPySet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Begin and End must be paired by operation: the IAsyncResult returned here may be given
        ' only to EndPySet_PostComplete.
        Return Me.BeginInvoke("PySet_PostComplete", New Object() {ao_PySet}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_PostComplete(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' The value is cast from element 0. If a fault occurred, EndInvoke has already thrown
        ' before this line runs.
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_PostCompleteAsync(ByVal ao_PySet As cPySet)
        Me.PySet_PostCompleteAsync(ao_PySet, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_PostCompleteAsync(ByVal ao_PySet As cPySet, ByVal userState As Object)
        ' _postCompleteCallback is a separate field from _postHoldCallback. Because of this,
        ' completions of this operation go only to OnPostCompleteCompleted and raise only
        ' PySet_PostCompleteCompleted.
        If (Me._postCompleteCallback Is Nothing) Then
            Me._postCompleteCallback = AddressOf Me.OnPostCompleteCompleted
        End If
        Me.InvokeAsync("PySet_PostComplete", New Object() {ao_PySet}, Me._postCompleteCallback, userState)
    End Sub
    
    Private Sub OnPostCompleteCompleted(ByVal arg As Object)
        ' If no handler is attached, the completion is dropped silently, and the result of the
        ' asynchronous call is not kept anywhere.
        If (Not (Me.PySet_PostCompleteCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_PostCompleteCompleted(Me, New PySet_PostCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_GetById(ByVal ai_Id As Integer) As cPySet
        ' The integer id is sent as an element named ai_Id. The reply element is deserialized into
        ' a cPySet.
        Dim results() As Object = Me.Invoke("PySet_GetById", New Object() {ai_Id})
        ' cPySet is a class, so a Nothing in results(0) casts to Nothing. Callers should therefore
        ' test the returned value before using it.
        Return CType(results(0),cPySet)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PySet_GetById", New Object() {ai_Id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_GetById(ByVal asyncResult As System.IAsyncResult) As cPySet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),cPySet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_GetByIdAsync(ByVal ai_Id As Integer)
        Me.PySet_GetByIdAsync(ai_Id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
        ' The cache field here is _getByIdCallback2. It must stay paired with OnGetByIdCompleted,
        ' or completions of this call would raise another operation's event.
        If (Me._getByIdCallback2 Is Nothing) Then
            Me._getByIdCallback2 = AddressOf Me.OnGetByIdCompleted
        End If
        Me.InvokeAsync("PySet_GetById", New Object() {ai_Id}, Me._getByIdCallback2, userState)
    End Sub
    
    Private Sub OnGetByIdCompleted(ByVal arg As Object)
        If (Not (Me.PySet_GetByIdCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_GetByIdCompleted(Me, New PySet_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_ProcessById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String) As cPySet
        ' The array order must follow the parameter order of this method, ai_Id and then
        ' as_CoName. If the entries were swapped, each value would be serialized against the other
        ' parameter's element and type.
        Dim results() As Object = Me.Invoke("PySet_ProcessById", New Object() {ai_Id, as_CoName})
        Return CType(results(0),cPySet)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_ProcessById(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The same two arguments, in the same order, are packed for the non-blocking form.
        Return Me.BeginInvoke("PySet_ProcessById", New Object() {ai_Id, as_CoName}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_ProcessById(ByVal asyncResult As System.IAsyncResult) As cPySet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),cPySet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String)
        ' Forwards with Nothing as userState and keeps the argument order unchanged.
        Me.PySet_ProcessByIdAsync(ai_Id, as_CoName, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_ProcessByIdAsync(ByVal ai_Id As Integer, ByVal as_CoName As String, ByVal userState As Object)
        If (Me._processByIdCallback Is Nothing) Then
            Me._processByIdCallback = AddressOf Me.OnProcessByIdCompleted
        End If
        ' A new array is built for each call, so concurrent calls do not share an argument array.
        Me.InvokeAsync("PySet_ProcessById", New Object() {ai_Id, as_CoName}, Me._processByIdCallback, userState)
    End Sub
    
    Private Sub OnProcessByIdCompleted(ByVal arg As Object)
        If (Not (Me.PySet_ProcessByIdCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_ProcessByIdCompleted(Me, New PySet_ProcessByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySetList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As DataSet
        ' The Guid is serialized as its standard string form. The reply is a DataSet, which
        ' travels with its schema and rows, and the whole object is cast from element 0.
        Dim results() As Object = Me.Invoke("PySetList_GetByCoGUID", New Object() {ao_CoGUID})
        Return CType(results(0),DataSet)
    End Function
    
    '''<remarks/>
    Public Function BeginPySetList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PySetList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySetList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As DataSet
        Dim results() As Object = Me.EndInvoke(asyncResult)
        ' The DataSet returned here comes from deserializing this response, so each End call
        ' yields its own object.
        Return CType(results(0),DataSet)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
        Me.PySetList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySetList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
        ' This operation's completions are routed through _getByCoGuidCallback to
        ' OnGetByCoGuidCompleted.
        If (Me._getByCoGuidCallback Is Nothing) Then
            Me._getByCoGuidCallback = AddressOf Me.OnGetByCoGuidCompleted
        End If
        Me.InvokeAsync("PySetList_GetByCoGUID", New Object() {ao_CoGUID}, Me._getByCoGuidCallback, userState)
    End Sub
    
    Private Sub OnGetByCoGuidCompleted(ByVal arg As Object)
        ' The PySetList_ prefix carries into the event name, so handlers attach to
        ' PySetList_GetByCoGUIDCompleted, not to a PySet_ event.
        If (Not (Me.PySetList_GetByCoGUIDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySetList_GetByCoGUIDCompleted(Me, New PySetList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_SetStatusAndAvailability", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability) As Result
        ' The status and the availability are sent together with the id in a single request rather
        ' than in two calls. The Result that comes back covers that one request.
        Dim results() As Object = Me.Invoke("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability})
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_SetStatusAndAvailability(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_SetStatusAndAvailability(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability)
        ' All three values are forwarded in order, with Nothing as userState.
        Me.PySet_SetStatusAndAvailabilityAsync(ai_Id, ae_Status, ae_Availability, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_SetStatusAndAvailabilityAsync(ByVal ai_Id As Integer, ByVal ae_Status As Status, ByVal ae_Availability As Availability, ByVal userState As Object)
        If (Me._pySetSetStatusAndAvailabilityCallback Is Nothing) Then
            Me._pySetSetStatusAndAvailabilityCallback = AddressOf Me.OnSetStatusAndAvailabilityCompleted
        End If
        ' The id and both values are captured in the array when the call starts, so the caller may
        ' change its own variables afterwards.
        Me.InvokeAsync("PySet_SetStatusAndAvailability", New Object() {ai_Id, ae_Status, ae_Availability}, Me._pySetSetStatusAndAvailabilityCallback, userState)
    End Sub
    
    Private Sub OnSetStatusAndAvailabilityCompleted(ByVal arg As Object)
        If (Not (Me.PySet_SetStatusAndAvailabilityCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_SetStatusAndAvailabilityCompleted(Me, New PySet_SetStatusAndAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_GetAvailability", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_GetAvailability(ByVal ai_Id As Integer) As Availability
        ' This result type is the same Availability type that PySet_SetStatusAndAvailability
        ' takes, so a value read here can be passed back there.
        Dim results() As Object = Me.Invoke("PySet_GetAvailability", New Object() {ai_Id})
        Return CType(results(0),Availability)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_GetAvailability(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PySet_GetAvailability", New Object() {ai_Id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_GetAvailability(ByVal asyncResult As System.IAsyncResult) As Availability
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Availability)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_GetAvailabilityAsync(ByVal ai_Id As Integer)
        Me.PySet_GetAvailabilityAsync(ai_Id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_GetAvailabilityAsync(ByVal ai_Id As Integer, ByVal userState As Object)
        If (Me._getAvailabilityCallback Is Nothing) Then
            ' The handler for this operation is wired into _getAvailabilityCallback only once, on
            ' the first asynchronous call.
            Me._getAvailabilityCallback = AddressOf Me.OnGetAvailabilityCompleted
        End If
        Me.InvokeAsync("PySet_GetAvailability", New Object() {ai_Id}, Me._getAvailabilityCallback, userState)
    End Sub
    
    Private Sub OnGetAvailabilityCompleted(ByVal arg As Object)
        If (Not (Me.PySet_GetAvailabilityCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_GetAvailabilityCompleted(Me, New PySet_GetAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_GetStatus", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_GetStatus(ByVal ai_Id As Integer) As Status
        ' The same shape as PySet_GetAvailability, but the reply is cast to Status, the other type
        ' taken by PySet_SetStatusAndAvailability.
        Dim results() As Object = Me.Invoke("PySet_GetStatus", New Object() {ai_Id})
        Return CType(results(0),Status)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_GetStatus(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PySet_GetStatus", New Object() {ai_Id}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_GetStatus(ByVal asyncResult As System.IAsyncResult) As Status
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Status)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_GetStatusAsync(ByVal ai_Id As Integer)
        Me.PySet_GetStatusAsync(ai_Id, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_GetStatusAsync(ByVal ai_Id As Integer, ByVal userState As Object)
        If (Me._getStatusCallback Is Nothing) Then
            ' _getStatusCallback keeps the status completions apart from the availability
            ' completions, even though both send only an id.
            Me._getStatusCallback = AddressOf Me.OnGetStatusCompleted
        End If
        Me.InvokeAsync("PySet_GetStatus", New Object() {ai_Id}, Me._getStatusCallback, userState)
    End Sub
    
    Private Sub OnGetStatusCompleted(ByVal arg As Object)
        If (Not (Me.PySet_GetStatusCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_GetStatusCompleted(Me, New PySet_GetStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_Delete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String) As Result
        ' as_Name and as_CoName are sent with the id as three separate elements in this order. The
        ' outcome comes back as a Result, while a SOAP fault is still thrown as an exception.
        Dim results() As Object = Me.Invoke("PySet_Delete", New Object() {ai_Id, as_Name, as_CoName})
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_Delete(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("PySet_Delete", New Object() {ai_Id, as_Name, as_CoName}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_Delete(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String)
        ' All three arguments pass through unchanged, with Nothing as userState.
        Me.PySet_DeleteAsync(ai_Id, as_Name, as_CoName, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_DeleteAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal as_CoName As String, ByVal userState As Object)
        If (Me._deleteCallback Is Nothing) Then
            Me._deleteCallback = AddressOf Me.OnDeleteCompleted
        End If
        ' The array order here must match the blocking call, or the serializer would place the
        ' values under the wrong elements.
        Me.InvokeAsync("PySet_Delete", New Object() {ai_Id, as_Name, as_CoName}, Me._deleteCallback, userState)
    End Sub
    
    Private Sub OnDeleteCompleted(ByVal arg As Object)
        If (Not (Me.PySet_DeleteCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_DeleteCompleted(Me, New PySet_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/PySet_Enums", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PySet_Enums() As Availability
        ' New Object(-1) {} is an empty array, because a VB array bound is the upper index and -1
        ' gives zero elements. This matches an operation that takes no parameters.
        Dim results() As Object = Me.Invoke("PySet_Enums", New Object(-1) {})
        Return CType(results(0),Availability)
    End Function
    
    '''<remarks/>
    Public Function BeginPySet_Enums(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The non-blocking form also sends the empty argument array, so the wrapper element of the
        ' request has no children.
        Return Me.BeginInvoke("PySet_Enums", New Object(-1) {}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndPySet_Enums(ByVal asyncResult As System.IAsyncResult) As Availability
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Availability)
    End Function
    
    '''<remarks/>
    Public Overloads Sub PySet_EnumsAsync()
        ' The only argument, Nothing, goes to the userState overload.
        Me.PySet_EnumsAsync(Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub PySet_EnumsAsync(ByVal userState As Object)
        If (Me._enumsCallback Is Nothing) Then
            Me._enumsCallback = AddressOf Me.OnEnumsCompleted
        End If
        ' The same empty array is passed here, and the completion is routed through
        ' _enumsCallback.
        Me.InvokeAsync("PySet_Enums", New Object(-1) {}, Me._enumsCallback, userState)
    End Sub
    
    Private Sub OnEnumsCompleted(ByVal arg As Object)
        If (Not (Me.PySet_EnumsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent PySet_EnumsCompleted(Me, New PySet_EnumsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_PostComplete", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function EmSet_PostComplete(ByVal ao_EmSet As cEmSet) As Result
        ' EmSet operations follow the PySet pattern but send a cEmSet under the ao_EmSet element
        ' and return a Result.
        Dim results() As Object = Me.Invoke("EmSet_PostComplete", New Object() {ao_EmSet})
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Function BeginEmSet_PostComplete(ByVal ao_EmSet As cEmSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("EmSet_PostComplete", New Object() {ao_EmSet}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndEmSet_PostComplete(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Overloads Sub EmSet_PostCompleteAsync(ByVal ao_EmSet As cEmSet)
        Me.EmSet_PostCompleteAsync(ao_EmSet, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub EmSet_PostCompleteAsync(ByVal ao_EmSet As cEmSet, ByVal userState As Object)
        If (Me._emSetPostCompleteCallback Is Nothing) Then
            ' _emSetPostCompleteCallback is separate from _postCompleteCallback, so EmSet
            ' completions raise EmSet_PostCompleteCompleted and never the PySet event.
            Me._emSetPostCompleteCallback = AddressOf Me.OnEmSetPostCompleteCompleted
        End If
        Me.InvokeAsync("EmSet_PostComplete", New Object() {ao_EmSet}, Me._emSetPostCompleteCallback, userState)
    End Sub
    
    Private Sub OnEmSetPostCompleteCompleted(ByVal arg As Object)
        If (Not (Me.EmSet_PostCompleteCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent EmSet_PostCompleteCompleted(Me, New EmSet_PostCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/EmSet_PostHold", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function EmSet_PostHold(ByVal ao_EmSet As cEmSet) As Result
        ' The operation name here is EmSet_PostHold, not EmSet_PostComplete. Invoke finds the
        ' method by this string, so mixing up the two would send the wrong operation.
        Dim results() As Object = Me.Invoke("EmSet_PostHold", New Object() {ao_EmSet})
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Function BeginEmSet_PostHold(ByVal ao_EmSet As cEmSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' The returned IAsyncResult must go to EndEmSet_PostHold to obtain the Result or the
        ' exception.
        Return Me.BeginInvoke("EmSet_PostHold", New Object() {ao_EmSet}, callback, asyncState)
    End Function
    
    '''<remarks/>
    Public Function EndEmSet_PostHold(ByVal asyncResult As System.IAsyncResult) As Result
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Result)
    End Function
    
    '''<remarks/>
    Public Overloads Sub EmSet_PostHoldAsync(ByVal ao_EmSet As cEmSet)
        ' Passes Nothing as userState, so the completion cannot be told apart from other calls
        ' made through this overload.
        Me.EmSet_PostHoldAsync(ao_EmSet, Nothing)
    End Sub
    
End Class

End Namespace
