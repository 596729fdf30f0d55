' Client-side SOAP proxy methods for calling a remote web service: an about query, a
' required-version check, session checking, user sign-in and user account changes. Each operation
' puts its arguments into an object array in parameter order and passes the operation name to the
' inherited Invoke, BeginInvoke or InvokeAsync of SoapHttpClientProtocol. It then casts the first
' element of the returned array to the declared type. Blocking calls return directly, Begin/End
' pairs follow the IAsyncResult pattern, and Async overloads create a completion delegate on first
' use and raise a Completed event only when handlers are attached.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PSR
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion events for the billing, rate, setting and payment operations. VB gives each
        ''' event a hidden backing field named with an Event suffix, and that field stays Nothing
        ''' while no handler is attached. The completion handlers in this file test such fields
        ''' before raising their events.
        ''' </summary>
        Public Event Bill_GetCustomerInfoCompleted As Bill_GetCustomerInfoCompletedEventHandler
        
        Public Event Bill_SetEmailFlagCompleted As Bill_SetEmailFlagCompletedEventHandler
        
        Public Event Bill_GetItemSummaryCompleted As Bill_GetItemSummaryCompletedEventHandler
        
        Public Event Bill_DeleteTrialCompleted As Bill_DeleteTrialCompletedEventHandler
        
        Public Event Bill_GetCustomerDeleteStatusCompleted As Bill_GetCustomerDeleteStatusCompletedEventHandler
        
        Public Event GetRateListCompleted As GetRateListCompletedEventHandler
        
        Public Event GetRatesByTypeCompleted As GetRatesByTypeCompletedEventHandler
        
        Public Event GetRatesByIdCompleted As GetRatesByIdCompletedEventHandler
        
        Public Event AddRateCompleted As AddRateCompletedEventHandler
        
        Public Event ModifyRateCompleted As ModifyRateCompletedEventHandler
        
        Public Event DeleteRateCompleted As DeleteRateCompletedEventHandler
        
        Public Event Setting_GetCompleted As Setting_GetCompletedEventHandler
        
        Public Event Setting_SaveCompleted As Setting_SaveCompletedEventHandler
        
        Public Event Payment_GetByIdCompleted As Payment_GetByIdCompletedEventHandler
        
        Public Event Payment_SaveCompleted As Payment_SaveCompletedEventHandler
        
        Public Event Payment_LogInvoiceEmailCompleted As Payment_LogInvoiceEmailCompletedEventHandler
        
        Public Event Payment_SaveAcHCompleted As Payment_SaveAcHCompletedEventHandler
        
        Public Event Payment_GetInvoiceNumCompleted As Payment_GetInvoiceNumCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped binding: the first argument becomes the SOAPAction header. The
        ''' request and response bodies are each wrapped in an element named after the method, in
        ''' the given namespace. Renaming this method or its parameters therefore changes the wire
        ''' format the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/About", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function About() As String()
            ' New Object(-1) {} has upper bound -1, which means zero elements, so the request
            ' carries no parameters. Invoke blocks until the response arrives and throws a
            ' SoapException or WebException when the call fails.
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            ' The return value is the first element of results, and any out parameters would
            ' follow it. A nil response element leaves it Nothing, and CType passes that through
            ' as Nothing rather than as an empty array.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the response arrives,
        ''' and asyncState comes back through the AsyncState property of the returned IAsyncResult.
        ''' </summary>
        Public Function BeginAbout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("About", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndAbout(ByVal asyncResult As System.IAsyncResult) As String()
            ' EndInvoke waits if the call is still running. It rethrows any failure of the request
            ' here rather than in BeginAbout, so each BeginAbout needs a matching EndAbout given
            ' its IAsyncResult.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload with no user state. Completions of overlapping calls made this way cannot be
        ''' told apart by their UserState.
        ''' </summary>
        Public Overloads Sub AboutAsync()
            Me.AboutAsync(Nothing)
        End Sub
        
        Public Overloads Sub AboutAsync(ByVal userState As Object)
            ' The completion delegate is created only once and kept in a field, so later calls
            ' reuse it instead of building a new one.
            If (Me.AboutOperationCompleted Is Nothing) Then
                Me.AboutOperationCompleted = AddressOf Me.OnAboutOperationCompleted
            End If
            ' InvokeAsync returns at once. On completion it calls the delegate through the
            ' synchronization context captured at this point, so a call started on a UI thread
            ' reports back on that thread.
            Me.InvokeAsync("About", New Object(-1) {}, Me.AboutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs built by the base class and repackages it as the
        ''' operation-specific event arguments.
        ''' </summary>
        Private Sub OnAboutOperationCompleted(ByVal arg As Object)
            ' AboutCompletedEvent is the compiler-made backing field of AboutCompleted. When no
            ' handler is attached, the result, including any error, is dropped without notice.
            If (Not (Me.AboutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so a handler
                ' must check Error and Cancelled before relying on the results.
                RaiseEvent AboutCompleted(Me, New AboutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string parameter, sent as a named element inside the wrapper. The name as_Year is
        ''' therefore part of the wire contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/CheckRequiredVersion", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckRequiredVersion(ByVal as_Year As String) As String
            ' No check is made on as_Year before sending. Whatever the server makes of a Nothing
            ' or odd value comes back through the returned string or as an exception from Invoke.
            Dim results() As Object = Me.Invoke("CheckRequiredVersion", New Object() {as_Year})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The argument array is built exactly as in the blocking call, so both forms send an
        ''' identical request.
        ''' </summary>
        Public Function BeginCheckRequiredVersion(ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckRequiredVersion", New Object() {as_Year}, callback, asyncState)
        End Function
        
        Public Function EndCheckRequiredVersion(ByVal asyncResult As System.IAsyncResult) As String
            ' Failures of a call started with BeginCheckRequiredVersion surface here, when
            ' EndInvoke is reached, not when the call was started.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState to the overload below, which does the real work.
        ''' </summary>
        Public Overloads Sub CheckRequiredVersionAsync(ByVal as_Year As String)
            Me.CheckRequiredVersionAsync(as_Year, Nothing)
        End Sub
        
        Public Overloads Sub CheckRequiredVersionAsync(ByVal as_Year As String, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so completions are routed to the
            ' handler for that operation only.
            If (Me.CheckRequiredVersionOperationCompleted Is Nothing) Then
                Me.CheckRequiredVersionOperationCompleted = AddressOf Me.OnCheckRequiredVersionOperationCompleted
            End If
            Me.InvokeAsync("CheckRequiredVersion", New Object() {as_Year}, Me.CheckRequiredVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckRequiredVersionOperationCompleted(ByVal arg As Object)
            ' Skipped when nobody has subscribed to CheckRequiredVersionCompleted, so the result
            ' is then discarded.
            If (Not (Me.CheckRequiredVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckRequiredVersionCompleted(Me, New CheckRequiredVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/CheckSession", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSession() As Boolean
            ' Invoke blocks until the server answers, and an empty array means no parameters are
            ' sent.
            Dim results() As Object = Me.Invoke("CheckSession", New Object(-1) {})
            ' CType of Nothing to Boolean yields False, so a response with no value reads the same
            ' as an explicit False reply.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginCheckSession(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckSession", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Same conversion as the blocking call: a missing value becomes False. Any request failure
        ''' is rethrown here.
        ''' </summary>
        Public Function EndCheckSession(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckSessionAsync()
            Me.CheckSessionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing a distinct userState on each call lets a CheckSessionCompleted handler match
        ''' each result to the call that made it. CancelAsync takes that same object to cancel one
        ''' pending call.
        ''' </summary>
        Public Overloads Sub CheckSessionAsync(ByVal userState As Object)
            If (Me.CheckSessionOperationCompleted Is Nothing) Then
                Me.CheckSessionOperationCompleted = AddressOf Me.OnCheckSessionOperationCompleted
            End If
            Me.InvokeAsync("CheckSession", New Object(-1) {}, Me.CheckSessionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckSessionOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached, so a caller that subscribes
            ' after the call finishes never sees this result.
            If (Not (Me.CheckSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSessionCompleted(Me, New CheckSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' User name then password form the wrapped request, in this order. Both are String, so
        ''' swapping them still compiles but sends them reversed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_SignIn", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_SignIn(ByVal as_UserName As String, ByVal as_Password As String) As cUser
            Dim results() As Object = Me.Invoke("User_SignIn", New Object() {as_UserName, as_Password})
            ' The cUser is deserialized from the response. If the response element is nil, CType
            ' gives Nothing, so callers should test for Nothing before use.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_SignIn(ByVal as_UserName As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_SignIn", New Object() {as_UserName, as_Password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends a BeginUser_SignIn call; the same Nothing check on the returned cUser applies.
        ''' </summary>
        Public Function EndUser_SignIn(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_SignInAsync(ByVal as_UserName As String, ByVal as_Password As String)
            Me.User_SignInAsync(as_UserName, as_Password, Nothing)
        End Sub
        
        Public Overloads Sub User_SignInAsync(ByVal as_UserName As String, ByVal as_Password As String, ByVal userState As Object)
            If (Me.User_SignInOperationCompleted Is Nothing) Then
                Me.User_SignInOperationCompleted = AddressOf Me.OnUser_SignInOperationCompleted
            End If
            ' The credentials array is built at call time, and strings are immutable, so later
            ' changes to the caller's variables do not alter the pending request.
            Me.InvokeAsync("User_SignIn", New Object() {as_UserName, as_Password}, Me.User_SignInOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_SignInOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_SignInCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the sign-in outcome only through the event arguments; Error is
                ' set when the request failed.
                RaiseEvent User_SignInCompleted(Me, New User_SignInCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three strings, name, user name and password, are sent in that order. Because they share
        ''' one type, the compiler cannot catch a misordered call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_SignIn_Admin", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_SignIn_Admin(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String) As cUser
            Dim results() As Object = Me.Invoke("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password})
            ' Nothing when the response element is nil, as with User_SignIn.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_SignIn_Admin(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password}, callback, asyncState)
        End Function
        
        Public Function EndUser_SignIn_Admin(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_SignIn_AdminAsync(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String)
            Me.User_SignIn_AdminAsync(as_Name, as_UserName, as_Password, Nothing)
        End Sub
        
        Public Overloads Sub User_SignIn_AdminAsync(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String, ByVal userState As Object)
            If (Me.User_SignIn_AdminOperationCompleted Is Nothing) Then
                Me.User_SignIn_AdminOperationCompleted = AddressOf Me.OnUser_SignIn_AdminOperationCompleted
            End If
            ' Same lazily created delegate pattern, with a separate field so admin sign-in
            ' completions do not reach the ordinary sign-in handler.
            Me.InvokeAsync("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password}, Me.User_SignIn_AdminOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_SignIn_AdminOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_SignIn_AdminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_SignIn_AdminCompleted(Me, New User_SignIn_AdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The integer id, name and customer number taken here are the same three parameters taken
        ''' by User_Suspend and User_Activate, and all three return a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_ResetPassword", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            ' The integers are boxed into the Object array and serialized as XML integers. A zero
            ' or negative id is sent as given, with no check on this side.
            Dim results() As Object = Me.Invoke("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo})
            ' A nil result converts to False, which cannot be told apart from an explicit False
            ' reply.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUser_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function
        
        Public Function EndUser_ResetPassword(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub User_ResetPasswordAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer)
            Me.User_ResetPasswordAsync(ai_Id, as_Name, ai_CustomerNo, Nothing)
        End Sub
        
        Public Overloads Sub User_ResetPasswordAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me.User_ResetPasswordOperationCompleted Is Nothing) Then
                Me.User_ResetPasswordOperationCompleted = AddressOf Me.OnUser_ResetPasswordOperationCompleted
            End If
            ' Boxed copies of ai_Id and ai_CustomerNo are taken when the array is built, so the
            ' request keeps those values even if the caller changes its variables.
            Me.InvokeAsync("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me.User_ResetPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_ResetPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_ResetPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_ResetPasswordCompleted(Me, New User_ResetPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Suspend", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Suspend(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            Dim results() As Object = Me.Invoke("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo})
            ' As with the other Boolean operations, a missing result becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUser_Suspend(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function
        
        Public Function EndUser_Suspend(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub User_SuspendAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer)
            Me.User_SuspendAsync(ai_Id, as_Name, ai_CustomerNo, Nothing)
        End Sub
        
        Public Overloads Sub User_SuspendAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me.User_SuspendOperationCompleted Is Nothing) Then
                Me.User_SuspendOperationCompleted = AddressOf Me.OnUser_SuspendOperationCompleted
            End If
            ' The same argument array as the blocking User_Suspend, so the synchronous and
            ' asynchronous forms produce the same request.
            Me.InvokeAsync("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me.User_SuspendOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_SuspendOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_SuspendCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_SuspendCompleted(Me, New User_SuspendCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Activate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Activate(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            Dim results() As Object = Me.Invoke("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo})
            ' As with User_Suspend, a missing result becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUser_Activate(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo}, callback, asyncState)
        End Function
        
        Public Function EndUser_Activate(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub User_ActivateAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer)
            Me.User_ActivateAsync(ai_Id, as_Name, ai_CustomerNo, Nothing)
        End Sub
        
        Public Overloads Sub User_ActivateAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal userState As Object)
            If (Me.User_ActivateOperationCompleted Is Nothing) Then
                Me.User_ActivateOperationCompleted = AddressOf Me.OnUser_ActivateOperationCompleted
            End If
            ' Completion is reported through User_ActivateCompleted, and only when a handler is
            ' attached.
            Me.InvokeAsync("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me.User_ActivateOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_ActivateOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_ActivateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_ActivateCompleted(Me, New User_ActivateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five parameters: the id, name and customer number identifying the account, then the old
        ''' and new passwords. Swapping the two password strings compiles but sends them reversed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_ChangePassword", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String) As Boolean
            ' The array must list the arguments in the same order as this method's parameters,
            ' since the serializer pairs each element with the parameter at that position.
            Dim results() As Object = Me.Invoke("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUser_ChangePassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword}, callback, asyncState)
        End Function
        
        Public Function EndUser_ChangePassword(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' False both when the server returns False and when the result element is absent.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub User_ChangePasswordAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String)
            Me.User_ChangePasswordAsync(ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword, Nothing)
        End Sub
        
        Public Overloads Sub User_ChangePasswordAsync(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal as_OldPassword As String, ByVal as_NewPassword As String, ByVal userState As Object)
            If (Me.User_ChangePasswordOperationCompleted Is Nothing) Then
                Me.User_ChangePasswordOperationCompleted = AddressOf Me.OnUser_ChangePasswordOperationCompleted
            End If
            ' Both passwords sit in the argument array until the request is serialized.
            Me.InvokeAsync("User_ChangePassword", New Object() {ai_Id, as_Name, ai_CustomerNo, as_OldPassword, as_NewPassword}, Me.User_ChangePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_ChangePasswordOperationCompleted(ByVal arg As Object)
            ' The handler receives the Boolean outcome inside the event arguments, together with
            ' any error from the request.
            If (Not (Me.User_ChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_ChangePasswordCompleted(Me, New User_ChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_GetById", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_GetById(ByVal ai_Id As Integer) As cUser
            ' Fetches a cUser by integer id.
            Dim results() As Object = Me.Invoke("User_GetById", New Object() {ai_Id})
            ' If the server answers with a nil element, the cast yields Nothing, so callers should
            ' test for Nothing before use.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_GetById(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the fetch without blocking. The cUser is read later by passing the
            ' IAsyncResult to EndInvoke and casting its first result element.
            Return Me.BeginInvoke("User_GetById", New Object() {ai_Id}, callback, asyncState)
        End Function
        
    End Class
    
End Namespace
