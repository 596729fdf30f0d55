' Exposes the user operations of a remote SOAP web service as methods of this client proxy. Each
' operation comes in three call styles over the SoapHttpClientProtocol base: a blocking call
' through Invoke, a Begin/End pair through BeginInvoke and EndInvoke, and an event-based Async
' call through InvokeAsync. An Async call completes in a private On...Completed handler, which
' raises a public ...Completed event. Every style passes the operation name as a string and the
' arguments as an Object array in parameter order, then reads the reply from element 0 of the
' returned array. Each Async method caches its completion delegate in a field and reuses it for
' every later call.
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
        ''' Receives the completion of an InvokeAsync call for User_Activate. The base class posts
        ''' it through the synchronization context captured when the call began, so in a Windows
        ''' Forms or ASP.NET context the event is raised on that context rather than on a network
        ''' thread.
        ''' </summary>
        Private Sub OnUserActivateCompleted(ByVal arg As Object)
            ' User_ActivateCompletedEvent is the hidden delegate field Visual Basic creates for
            ' the User_ActivateCompleted event. It is Nothing while no handler is attached, so the
            ' typed args are built only when someone is listening.
            If (Not (Me.User_ActivateCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this handler an InvokeCompletedEventArgs boxed as Object. The
                ' CType throws InvalidCastException if the handler is ever wired to a source that
                ' passes anything else.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any transport failure or SOAP fault from the call. A failed
                ' asynchronous call is therefore reported through this event rather than thrown to
                ' the code that started it. Cancelled is True when the call was aborted with
                ' CancelAsync.
                RaiseEvent User_ActivateCompleted(Me, New User_ActivateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped document/literal binding: the request body is one element named after the
        ''' operation, with one child per parameter named exactly like the Visual Basic parameter.
        ''' Renaming a parameter here changes the XML on the wire, and the server would then stop
        ''' matching it. The first attribute argument is the SOAPAction header value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_ChangePassword", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function User_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String) As Boolean
            ' Invoke finds this method by the name string to read its SOAP attribute, so the
            ' string must match the method name exactly. It then serializes the five arguments in
            ' this order and blocks until the reply arrives. A server fault surfaces here as a
            ' SoapException.
            Dim results() As Object = Invoke("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword})
            ' results(0) is the deserialized return value. If it is Nothing, CType converts it to
            ' False rather than failing, so a missing value reads the same as a refusal.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends the same request without blocking and returns at once. When the reply arrives,
        ''' callback runs, possibly on a worker thread. asyncState comes back unchanged as
        ''' IAsyncResult.AsyncState.
        ''' </summary>
        Public Function BeginUser_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BeginUser_ChangePassword. EndInvoke waits if
        ''' the call is still running, and any fault or transport error is thrown here, not in the
        ''' Begin method.
        ''' </summary>
        Public Function EndUser_ChangePassword(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event cannot tell concurrent calls made
        ''' through this overload apart.
        ''' </summary>
        Public Overloads Sub User_ChangePasswordAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String)
            Me.User_ChangePasswordAsync(ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back unchanged in the completed event args, so a handler can match a
        ''' reply to its call. The same object can also be given to CancelAsync to abort this
        ''' particular call.
        ''' </summary>
        Public Overloads Sub User_ChangePasswordAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String, ByVal userState As Object)
            ' The delegate is created on first use and kept in _changePasswordCallback, so every
            ' later call reuses one instance instead of allocating a new delegate.
            If (Me._changePasswordCallback Is Nothing) Then
                Me._changePasswordCallback = AddressOf Me.OnUserChangePasswordCompleted
            End If
            ' InvokeAsync returns before the reply arrives. The result, fault or cancellation
            ' later reaches OnUserChangePasswordCompleted through the cached delegate.
            Me.InvokeAsync("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword}, Me._changePasswordCallback, userState)
        End Sub
        
        Private Sub OnUserChangePasswordCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to User_ChangePasswordCompleted; the
            ' reply is then discarded.
            If (Not (Me.User_ChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' On success, Results holds the Boolean reply at index 0, and the typed args read
                ' it from there.
                RaiseEvent User_ChangePasswordCompleted(Me, New User_ChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped document/literal binding, so the single argument travels as a child element
        ''' named ai_Id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetById(ByVal ai_Id As Integer) As cUser
            ' A one-element array carries ai_Id. The Integer is boxed into the Object array before
            ' serialization.
            Dim results() As Object = Invoke("User_GetById", New Object() {ai_Id})
            ' XmlSerializer builds the cUser from the reply. When the server returns no object,
            ' results(0) is Nothing and so is the returned value, so callers must test for Nothing
            ' before use.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Shares the operation name string with User_GetById, so both use that method's SOAP
            ' attribute.
            Return BeginInvoke("User_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetById(ByVal asyncResult As System.IAsyncResult) As cUser
            ' Must be paired with the IAsyncResult from BeginUser_GetById. Pairing it with a
            ' result from a different operation makes the cast of results(0) fail or return the
            ' wrong data.
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_GetByIdAsync(ByVal ai_Id As Integer)
            Me.User_GetByIdAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub User_GetByIdAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            ' Lazily caches the completion delegate in _getByIdCallback, in the same way as the
            ' other Async methods.
            If (Me._getByIdCallback Is Nothing) Then
                Me._getByIdCallback = AddressOf Me.OnUserGetByIdCompleted
            End If
            Me.InvokeAsync("User_GetById", New Object() {ai_Id}, Me._getByIdCallback, userState)
        End Sub
        
        Private Sub OnUserGetByIdCompleted(ByVal arg As Object)
            If (Not (Me.User_GetByIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw Results array, so the cUser is taken from index 0
                ' only when a handler reads it.
                RaiseEvent User_GetByIdCompleted(Me, New User_GetByIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' XmlSerializer writes a UserType value as its enum member name (or its XmlEnum value),
        ''' not as a number, so client and server must agree on the names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetIdByType", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetIdByType(ByVal ae_UserType As UserType) As Integer
            Dim results() As Object = Invoke("User_GetIdByType", New Object() {ae_UserType})
            ' A Nothing result becomes 0 through CType, so an empty reply looks like an id of 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginUser_GetIdByType(ByVal ae_UserType As UserType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("User_GetIdByType", New Object() {ae_UserType}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetIdByType(ByVal asyncResult As System.IAsyncResult) As Integer
            ' Faults raised during the call are thrown from EndInvoke at this point.
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub User_GetIdByTypeAsync(ByVal ae_UserType As UserType)
            Me.User_GetIdByTypeAsync(ae_UserType, Nothing)
        End Sub
        
        Public Overloads Sub User_GetIdByTypeAsync(ByVal ae_UserType As UserType, ByVal userState As Object)
            ' The cached delegate in _getIdByTypeCallback is shared by every User_GetIdByTypeAsync
            ' call on this instance.
            If (Me._getIdByTypeCallback Is Nothing) Then
                Me._getIdByTypeCallback = AddressOf Me.OnUserGetIdByTypeCompleted
            End If
            Me.InvokeAsync("User_GetIdByType", New Object() {ae_UserType}, Me._getIdByTypeCallback, userState)
        End Sub
        
        Private Sub OnUserGetIdByTypeCompleted(ByVal arg As Object)
            If (Not (Me.User_GetIdByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' On success, the Integer id reaches handlers through index 0 of Results.
                RaiseEvent User_GetIdByTypeCompleted(Me, New User_GetIdByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up a user by customer number rather than by id. The parameter name ai_CustomerNo
        ''' becomes the request element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetByCustomerNo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetByCustomerNo(ByVal ai_CustomerNo As Integer) As cUser
            Dim results() As Object = Invoke("User_GetByCustomerNo", New Object() {ai_CustomerNo})
            ' Returns Nothing when the reply holds no cUser, in the same way as User_GetById.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_GetByCustomerNo(ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The operation name string must match User_GetByCustomerNo exactly, because the base
            ' class looks up the SOAP metadata by that name.
            Return BeginInvoke("User_GetByCustomerNo", New Object() {ai_CustomerNo}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetByCustomerNo(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_GetByCustomerNoAsync(ByVal ai_CustomerNo As Integer)
            Me.User_GetByCustomerNoAsync(ai_CustomerNo, Nothing)
        End Sub
        
        Public Overloads Sub User_GetByCustomerNoAsync(ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            ' First use stores the delegate in _getByCustomerNoCallback; later calls skip the
            ' assignment.
            If (Me._getByCustomerNoCallback Is Nothing) Then
                Me._getByCustomerNoCallback = AddressOf Me.OnUserGetByCustomerNoCompleted
            End If
            Me.InvokeAsync("User_GetByCustomerNo", New Object() {ai_CustomerNo}, Me._getByCustomerNoCallback, userState)
        End Sub
        
        Private Sub OnUserGetByCustomerNoCompleted(ByVal arg As Object)
            If (Not (Me.User_GetByCustomerNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetByCustomerNoCompleted(Me, New User_GetByCustomerNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is a DataSet that travels as XML with its own schema. The tables and columns a
        ''' caller finds are decided by the server, not by anything in this client.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetByParent", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetByParent(ByVal ai_IdParent As Integer) As System.Data.DataSet
            ' The parent id is sent as a single ai_IdParent element.
            Dim results() As Object = Invoke("UserList_GetByParent", New Object() {ai_IdParent})
            ' An empty reply gives Nothing, not an empty DataSet, so callers must check before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUserList_GetByParent(ByVal ai_IdParent As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("UserList_GetByParent", New Object() {ai_IdParent}, callback, asyncState)
        End Function
        
        Public Function EndUserList_GetByParent(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UserList_GetByParentAsync(ByVal ai_IdParent As Integer)
            Me.UserList_GetByParentAsync(ai_IdParent, Nothing)
        End Sub
        
        Public Overloads Sub UserList_GetByParentAsync(ByVal ai_IdParent As Integer, ByVal userState As Object)
            ' Caches the delegate in _listGetByParentCallback on first use.
            If (Me._listGetByParentCallback Is Nothing) Then
                Me._listGetByParentCallback = AddressOf Me.OnUserListGetByParentCompleted
            End If
            Me.InvokeAsync("UserList_GetByParent", New Object() {ai_IdParent}, Me._listGetByParentCallback, userState)
        End Sub
        
        Private Sub OnUserListGetByParentCompleted(ByVal arg As Object)
            If (Not (Me.UserList_GetByParentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetByParentCompleted(Me, New UserList_GetByParentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Guid is serialized as its standard string form inside the ao_CoGUID element. Guid is a
        ''' value type, so it can never be Nothing here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetByCoGUID", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetByCoGUID(ByVal ao_CoGUID As System.Guid) As System.Data.DataSet
            Dim results() As Object = Invoke("UserList_GetByCoGUID", New Object() {ao_CoGUID})
            ' The cast succeeds only when the server returned a DataSet or nothing. Any other
            ' result type throws InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUserList_GetByCoGUID(ByVal ao_CoGUID As System.Guid, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("UserList_GetByCoGUID", New Object() {ao_CoGUID}, callback, asyncState)
        End Function
        
        Public Function EndUserList_GetByCoGUID(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UserList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid)
            Me.UserList_GetByCoGUIDAsync(ao_CoGUID, Nothing)
        End Sub
        
        Public Overloads Sub UserList_GetByCoGUIDAsync(ByVal ao_CoGUID As System.Guid, ByVal userState As Object)
            ' Caches the delegate in _listGetByCoGUIDCallback on first use.
            If (Me._listGetByCoGUIDCallback Is Nothing) Then
                Me._listGetByCoGUIDCallback = AddressOf Me.OnUserListGetByCoGUIDCompleted
            End If
            Me.InvokeAsync("UserList_GetByCoGUID", New Object() {ao_CoGUID}, Me._listGetByCoGUIDCallback, userState)
        End Sub
        
        Private Sub OnUserListGetByCoGUIDCompleted(ByVal arg As Object)
            If (Not (Me.UserList_GetByCoGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetByCoGUIDCompleted(Me, New UserList_GetByCoGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation names its parameter ai_CustNum, while User_GetByCustomerNo uses
        ''' ai_CustomerNo. Each name is the element the server expects, so the two must not be
        ''' unified.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserClientList_GetByCustomerNo", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserClientList_GetByCustomerNo(ByVal ai_CustNum As Integer) As System.Data.DataSet
            ' Packs the customer number into a one-element array under the operation name string.
            Dim results() As Object = Invoke("UserClientList_GetByCustomerNo", New Object() {ai_CustNum})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUserClientList_GetByCustomerNo(ByVal ai_CustNum As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("UserClientList_GetByCustomerNo", New Object() {ai_CustNum}, callback, asyncState)
        End Function
        
        Public Function EndUserClientList_GetByCustomerNo(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UserClientList_GetByCustomerNoAsync(ByVal ai_CustNum As Integer)
            Me.UserClientList_GetByCustomerNoAsync(ai_CustNum, Nothing)
        End Sub
        
        Public Overloads Sub UserClientList_GetByCustomerNoAsync(ByVal ai_CustNum As Integer, ByVal userState As Object)
            ' Caches the delegate in _clientListGetByCustomerNoCallback on first use.
            If (Me._clientListGetByCustomerNoCallback Is Nothing) Then
                Me._clientListGetByCustomerNoCallback = AddressOf Me.OnUserClientListGetByCustomerNoCompleted
            End If
            Me.InvokeAsync("UserClientList_GetByCustomerNo", New Object() {ai_CustNum}, Me._clientListGetByCustomerNoCallback, userState)
        End Sub
        
        Private Sub OnUserClientListGetByCustomerNoCompleted(ByVal arg As Object)
            If (Not (Me.UserClientList_GetByCustomerNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args get the DataSet from index 0 of Results.
                RaiseEvent UserClientList_GetByCustomerNoCompleted(Me, New UserClientList_GetByCustomerNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The lower-case ae_usertype parameter name is the element name on the wire. Changing its
        ''' case changes the XML, because element names are case-sensitive.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetByType", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetByType(ByVal ae_usertype As UserType) As System.Data.DataSet
            ' The UserType value is written by enum name, as in User_GetIdByType.
            Dim results() As Object = Invoke("UserList_GetByType", New Object() {ae_usertype})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUserList_GetByType(ByVal ae_usertype As UserType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("UserList_GetByType", New Object() {ae_usertype}, callback, asyncState)
        End Function
        
        Public Function EndUserList_GetByType(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UserList_GetByTypeAsync(ByVal ae_usertype As UserType)
            Me.UserList_GetByTypeAsync(ae_usertype, Nothing)
        End Sub
        
        Public Overloads Sub UserList_GetByTypeAsync(ByVal ae_usertype As UserType, ByVal userState As Object)
            ' Caches the delegate in _listGetByTypeCallback on first use.
            If (Me._listGetByTypeCallback Is Nothing) Then
                Me._listGetByTypeCallback = AddressOf Me.OnUserListGetByTypeCompleted
            End If
            Me.InvokeAsync("UserList_GetByType", New Object() {ae_usertype}, Me._listGetByTypeCallback, userState)
        End Sub
        
        Private Sub OnUserListGetByTypeCompleted(ByVal arg As Object)
            If (Not (Me.UserList_GetByTypeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetByTypeCompleted(Me, New UserList_GetByTypeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no arguments, so the wrapper element it sends is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/UserList_GetTrialCustomers", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UserList_GetTrialCustomers() As System.Data.DataSet
            ' New Object(-1) {} is an empty array (upper bound -1). Passing Nothing instead would
            ' not describe a call with zero parameters.
            Dim results() As Object = Invoke("UserList_GetTrialCustomers", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUserList_GetTrialCustomers(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Also sends an empty argument array, so every call style produces the same empty
            ' request.
            Return BeginInvoke("UserList_GetTrialCustomers", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndUserList_GetTrialCustomers(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub UserList_GetTrialCustomersAsync()
            Me.UserList_GetTrialCustomersAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Even with no operation arguments, userState still tells concurrent calls apart in the
        ''' completed event.
        ''' </summary>
        Public Overloads Sub UserList_GetTrialCustomersAsync(ByVal userState As Object)
            If (Me._listGetTrialCustomersCallback Is Nothing) Then
                Me._listGetTrialCustomersCallback = AddressOf Me.OnUserListGetTrialCustomersCompleted
            End If
            ' Uses the same empty argument array as the blocking and Begin forms.
            Me.InvokeAsync("UserList_GetTrialCustomers", New Object(-1) {}, Me._listGetTrialCustomersCallback, userState)
        End Sub
        
        Private Sub OnUserListGetTrialCustomersCompleted(ByVal arg As Object)
            If (Not (Me.UserList_GetTrialCustomersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UserList_GetTrialCustomersCompleted(Me, New UserList_GetTrialCustomersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes ai_CustNum, which, like UserClientList_GetByCustomerNo, is the element name the
        ''' server reads.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetCST5CustomerData", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetCST5CustomerData(ByVal ai_CustNum As Integer) As System.Data.DataSet
            Dim results() As Object = Invoke("User_GetCST5CustomerData", New Object() {ai_CustNum})
            ' Returns the DataSet from results(0), or Nothing if the reply held none.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Function BeginUser_GetCST5CustomerData(ByVal ai_CustNum As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return BeginInvoke("User_GetCST5CustomerData", New Object() {ai_CustNum}, callback, asyncState)
        End Function
        
        Public Function EndUser_GetCST5CustomerData(ByVal asyncResult As System.IAsyncResult) As System.Data.DataSet
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub User_GetCST5CustomerDataAsync(ByVal ai_CustNum As Integer)
            Me.User_GetCST5CustomerDataAsync(ai_CustNum, Nothing)
        End Sub
        
        Public Overloads Sub User_GetCST5CustomerDataAsync(ByVal ai_CustNum As Integer, ByVal userState As Object)
            ' Caches the delegate in _getCST5CustomerDataCallback on first use.
            If (Me._getCST5CustomerDataCallback Is Nothing) Then
                Me._getCST5CustomerDataCallback = AddressOf Me.OnUserGetCST5CustomerDataCompleted
            End If
            Me.InvokeAsync("User_GetCST5CustomerData", New Object() {ai_CustNum}, Me._getCST5CustomerDataCallback, userState)
        End Sub
        
        Private Sub OnUserGetCST5CustomerDataCompleted(ByVal arg As Object)
            If (Not (Me.User_GetCST5CustomerDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_GetCST5CustomerDataCompleted(Me, New User_GetCST5CustomerDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole cUser is serialized by XmlSerializer, and only its public read/write members
        ''' reach the server. Members the serializer cannot handle throw when the request is built.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Add", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Add(ByVal ao_User As cUser) As Result
            ' A Nothing ao_User is still placed in the array, and what the server receives then
            ' depends on how the serializer writes a missing object.
            Dim results() As Object = Invoke("User_Add", New Object() {ao_User})
            ' The server's verdict comes back as a Result, deserialized from index 0 of the reply.
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginUser_Add(ByVal ao_User As cUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Serialization of ao_User happens when the request is written, so changing the object
            ' after this call returns may affect what is sent.
            Return BeginInvoke("User_Add", New Object() {ao_User}, callback, asyncState)
        End Function
        
        Public Function EndUser_Add(ByVal asyncResult As System.IAsyncResult) As Result
            ' Any error while adding the user is thrown here, when the asynchronous call is ended.
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub User_AddAsync(ByVal ao_User As cUser)
            Me.User_AddAsync(ao_User, Nothing)
        End Sub
        
        Public Overloads Sub User_AddAsync(ByVal ao_User As cUser, ByVal userState As Object)
            ' Caches the delegate in _addCallback on first use.
            If (Me._addCallback Is Nothing) Then
                Me._addCallback = AddressOf Me.OnUserAddCompleted
            End If
            Me.InvokeAsync("User_Add", New Object() {ao_User}, Me._addCallback, userState)
        End Sub
        
        Private Sub OnUserAddCompleted(ByVal arg As Object)
            If (Not (Me.User_AddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_AddCompleted(Me, New User_AddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both the old and the new user are sent, each as its own element. ao_OldUser comes first
        ''' and ao_NewUser second.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Modify", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser) As Result
            ' The array order must follow the parameter order. Swapping the two entries would send
            ' the new values under the ao_OldUser element and the old values under ao_NewUser.
            Dim results() As Object = Invoke("User_Modify", New Object() {ao_OldUser, ao_NewUser})
            Return CType(results(0),Result)
        End Function
        
        Public Function BeginUser_Modify(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same two-argument array order as User_Modify.
            Return BeginInvoke("User_Modify", New Object() {ao_OldUser, ao_NewUser}, callback, asyncState)
        End Function
        
        Public Function EndUser_Modify(ByVal asyncResult As System.IAsyncResult) As Result
            ' The Result for the modification is read from index 0 once the call has finished.
            Dim results() As Object = EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub User_ModifyAsync(ByVal ao_OldUser As cUser, ByVal ao_NewUser As cUser)
            ' Passes Nothing as userState and continues with the overload that takes userState, so
            ' completion follows the same event route as the other Async methods.
            Me.User_ModifyAsync(ao_OldUser, ao_NewUser, Nothing)
        End Sub
        
    End Class
    
End Namespace
