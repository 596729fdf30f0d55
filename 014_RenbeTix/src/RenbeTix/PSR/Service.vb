' A client-side SOAP proxy that sends each remote operation as a request and turns the reply into
' a typed value. Each operation can be called in up to four ways: a blocking call through Invoke,
' a Begin/End pair over BeginInvoke and EndInvoke, and an event-based Async call whose reply
' passes through a private On…Completed method that raises a matching …Completed event. Every path
' passes the operation name as a string and the arguments as an object array in parameter order,
' then reads the single return value from index 0 of the results array. The event-based calls keep
' one delegate field per operation, filled on first use, and this is the only state the calls
' share. A Begin call must be paired with the End call of the same operation. Option Strict Off
' allows implicit narrowing and late binding, but each member shown still converts its result with
' an explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RenbeTix.PSR
    
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' These are the completion events for the billing, rate, settings and payment calls. Each
        ''' one carries its own event-args type, in the same event-based pattern as the calls below.
        ''' </summary>
        Public Event RpList_GetByCoGUIDCompleted As RpList_GetByCoGUIDCompletedEventHandler
        
        ''' <summary>
        ''' Where a completion method follows the pattern of OnAboutCompleted below, the handler
        ''' test runs when the reply arrives, not when the call starts. A handler attached after an
        ''' Async call is made but before it completes therefore still receives that result.
        ''' </summary>
        Public Event Rp_DeleteCompleted As Rp_DeleteCompletedEventHandler
        
        Public Event Ck_SaveCompleted As Ck_SaveCompletedEventHandler
        
        Public Event Ck_GetByIdCompleted As Ck_GetByIdCompletedEventHandler
        
        Public Event CkList_GetByCoGUIDCompleted As CkList_GetByCoGUIDCompletedEventHandler
        
        Public Event Ck_DeleteCompleted As Ck_DeleteCompletedEventHandler
        
        Public Event Bill_GetListByCustomerNoCompleted As Bill_GetListByCustomerNoCompletedEventHandler
        
        Public Event Bill_GetAllCustomersCompleted As Bill_GetAllCustomersCompletedEventHandler
        
        Public Event Bill_GetCustomerInfoCompleted As Bill_GetCustomerInfoCompletedEventHandler
        
        Public Event Bill_SetEmailFlagCompleted As Bill_SetEmailFlagCompletedEventHandler
        
        Public Event Bill_GetItemSummaryCompleted As Bill_GetItemSummaryCompletedEventHandler
        
        Public Event Bill_DeleteTrialCompleted As Bill_DeleteTrialCompletedEventHandler
        
        Public Event Bill_GetCustomerDeleteStatusCompleted As Bill_GetCustomerDeleteStatusCompletedEventHandler
        
        ''' <summary>
        ''' VB events are multicast. Every attached handler runs for each completion in the order it
        ''' was attached, and a handler attached twice runs twice.
        ''' </summary>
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
        ''' The action and both namespaces must match the service contract exactly. With Literal and
        ''' Wrapped, each argument travels as a child element named after the Visual Basic
        ''' parameter, so renaming a parameter changes the request the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/About", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function About() As String()
            ' Invoke finds this method's SOAP settings by the name passed, so the string must
            ' equal the function name. New Object(-1) {} is an empty array, which means the
            ' operation sends no arguments.
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            ' The results array holds one element per returned value. With no ByRef parameters
            ' only index 0 is used, and the String() cast yields Nothing when the reply carries no
            ' array.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' BeginAbout returns an IAsyncResult at once. The callback, if given, runs on whatever
        ''' thread completes the request, not through a synchronization context, so unlike
        ''' AboutAsync it does not come back to a UI thread by itself.
        ''' </summary>
        Public Function BeginAbout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' asyncState comes back unchanged as the AsyncState of the returned IAsyncResult,
            ' which is how a callback finds its own context.
            Return Me.BeginInvoke("About", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndAbout(ByVal asyncResult As System.IAsyncResult) As String()
            ' EndInvoke blocks until the call finishes and rethrows any failure here rather than
            ' in the Begin call, a SOAP fault included. It needs the IAsyncResult returned by the
            ' matching Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The Begin/End path reads the result exactly as the blocking call does, so both
            ' return Nothing in the same cases.
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub AboutAsync()
            ' Overloads without userState pass Nothing, so concurrent calls made through them
            ' cannot be told apart in the completed handler.
            Me.AboutAsync(Nothing)
        End Sub
        
        Public Overloads Sub AboutAsync(ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and reused for every
            ' later one.
            If (Me._aboutCallback Is Nothing) Then
                ' AddressOf builds a SendOrPostCallback delegate here. The field is set without a
                ' lock, so two first calls racing may each build one, but both point to the same
                ' method.
                Me._aboutCallback = AddressOf Me.OnAboutCompleted
            End If
            ' InvokeAsync returns at once. The callback is posted through the synchronization
            ' context captured at this point, so a call started on a Windows Forms thread raises
            ' its completed event on that thread.
            Me.InvokeAsync("About", New Object(-1) {}, Me._aboutCallback, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once for each call started by AboutAsync, after the reply or the failure
        ''' arrives, through the callback that InvokeAsync posted.
        ''' </summary>
        Private Sub OnAboutCompleted(ByVal arg As Object)
            ' AboutCompletedEvent is the hidden delegate field behind the AboutCompleted event,
            ' and it is Nothing while no handler is attached. The test reads as Not (… Is
            ' Nothing), because Is binds tighter than Not. With no handler attached, the outcome,
            ' including any error, is dropped without notice.
            If (Not (Me.AboutCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this cast
                ' holds for calls started through AboutAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and the caller's userState are passed on unchanged.
                ' The userState is what lets a handler tell apart several calls in flight.
                RaiseEvent AboutCompleted(Me, New AboutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Every operation below repeats this attribute shape with only the action's final segment
        ''' changed. A new operation needs both the attribute and the Invoke name updated together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/CheckRequiredVersion", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckRequiredVersion(ByVal as_Year As String) As String
            ' The argument array must follow the order of the function's parameters.
            Dim results() As Object = Me.Invoke("CheckRequiredVersion", New Object() {as_Year})
            ' A version reply comes back as plain text, and a Nothing result passes straight
            ' through this cast.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The Begin/End path does not go through OnCheckRequiredVersionCompleted, so
        ''' CheckRequiredVersionCompleted is not raised for it. The outcome reaches the caller only
        ''' through the callback and EndCheckRequiredVersion.
        ''' </summary>
        Public Function BeginCheckRequiredVersion(ByVal as_Year As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckRequiredVersion", New Object() {as_Year}, callback, asyncState)
        End Function
        
        Public Function EndCheckRequiredVersion(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CheckRequiredVersionAsync(ByVal as_Year As String)
            Me.CheckRequiredVersionAsync(as_Year, Nothing)
        End Sub
        
        Public Overloads Sub CheckRequiredVersionAsync(ByVal as_Year As String, ByVal userState As Object)
            ' Each operation has its own delegate field, so completions of different operations
            ' never reach each other's handlers. Calls to the same operation share one delegate
            ' and can be told apart only by userState.
            If (Me._checkRequiredVersionCallback Is Nothing) Then
                Me._checkRequiredVersionCallback = AddressOf Me.OnCheckRequiredVersionCompleted
            End If
            ' A new argument array is built on every call, so a later call cannot change the
            ' arguments of one already in flight.
            Me.InvokeAsync("CheckRequiredVersion", New Object() {as_Year}, Me._checkRequiredVersionCallback, userState)
        End Sub
        
        Private Sub OnCheckRequiredVersionCompleted(ByVal arg As Object)
            If (Not (Me.CheckRequiredVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent calls the handlers one after another before this method returns, so a
                ' slow handler holds up the thread the completion was posted to.
                RaiseEvent CheckRequiredVersionCompleted(Me, New CheckRequiredVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/CheckSession", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckSession() As Boolean
            Dim results() As Object = Me.Invoke("CheckSession", New Object(-1) {})
            ' CType turns a Nothing result into False rather than raising, so a missing value
            ' reads the same as a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The IAsyncResult returned here belongs to CheckSession. EndCheckSession converts
        ''' whatever value it finds to Boolean, so passing it the result of another operation's
        ''' Begin call gives a wrong or failing conversion.
        ''' </summary>
        Public Function BeginCheckSession(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckSession", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndCheckSession(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub CheckSessionAsync()
            Me.CheckSessionAsync(Nothing)
        End Sub
        
        Public Overloads Sub CheckSessionAsync(ByVal userState As Object)
            ' This call keeps its delegate in CheckSessionOperationCompleted rather than a
            ' _…Callback field. The lazy setup is the same.
            If (Me.CheckSessionOperationCompleted Is Nothing) Then
                Me.CheckSessionOperationCompleted = AddressOf Me.OnCheckSessionCompleted
            End If
            ' CheckSession sends no arguments. Whatever the service checks must come from the
            ' request apart from its empty body element.
            Me.InvokeAsync("CheckSession", New Object(-1) {}, Me.CheckSessionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckSessionCompleted(ByVal arg As Object)
            If (Not (Me.CheckSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CheckSessionCompleted(Me, New CheckSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_SignIn", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_SignIn(ByVal as_UserName As String, ByVal as_Password As String) As cUser
            ' The password string goes into the argument array exactly as passed. Nothing in this
            ' method hashes or encodes it.
            Dim results() As Object = Me.Invoke("User_SignIn", New Object() {as_UserName, as_Password})
            ' If the response carries no user, the cast yields Nothing instead of throwing, so
            ' callers must test the result before use.
            Return CType(results(0),cUser)
        End Function
        
        ''' <summary>
        ''' asyncState here is separate from the userState of User_SignInAsync. The Begin path hands
        ''' it back only through the IAsyncResult.
        ''' </summary>
        Public Function BeginUser_SignIn(ByVal as_UserName As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("User_SignIn", New Object() {as_UserName, as_Password}, callback, asyncState)
        End Function
        
        Public Function EndUser_SignIn(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_SignInAsync(ByVal as_UserName As String, ByVal as_Password As String)
            Me.User_SignInAsync(as_UserName, as_Password, Nothing)
        End Sub
        
        ''' <summary>
        ''' When userState is not Nothing, it must differ from that of every call still pending on
        ''' this instance, because InvokeAsync refuses a duplicate. The same value is what
        ''' CancelAsync takes to cancel one call.
        ''' </summary>
        Public Overloads Sub User_SignInAsync(ByVal as_UserName As String, ByVal as_Password As String, ByVal userState As Object)
            If (Me._userSignInCallback Is Nothing) Then
                Me._userSignInCallback = AddressOf Me.OnUserSignInCompleted
            End If
            Me.InvokeAsync("User_SignIn", New Object() {as_UserName, as_Password}, Me._userSignInCallback, userState)
        End Sub
        
        ''' <summary>
        ''' This uses the same guard as OnAboutCompleted. Without a User_SignInCompleted handler,
        ''' the returned user or the error is lost.
        ''' </summary>
        Private Sub OnUserSignInCompleted(ByVal arg As Object)
            If (Not (Me.User_SignInCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_SignInCompleted(Me, New User_SignInCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The admin sign-in takes as_Name ahead of the user name and password, and it returns the
        ''' same cUser type as User_SignIn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_SignIn_Admin", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_SignIn_Admin(ByVal as_Name As String, ByVal as_UserName As String, ByVal as_Password As String) As cUser
            ' For example, User_SignIn_Admin("a", "b", "c") builds {"a", "b", "c"}, so "a" fills
            ' as_Name. Swapping two string arguments at a call site still compiles and sends them
            ' in the wrong elements.
            Dim results() As Object = Me.Invoke("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password})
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
            If (Me._userSignInAdminCallback Is Nothing) Then
                Me._userSignInAdminCallback = AddressOf Me.OnUserSignInAdminCompleted
            End If
            ' The admin call has its own delegate field. Its completions go to
            ' OnUserSignInAdminCompleted even when a plain sign-in is running at the same time.
            Me.InvokeAsync("User_SignIn_Admin", New Object() {as_Name, as_UserName, as_Password}, Me._userSignInAdminCallback, userState)
        End Sub
        
        Private Sub OnUserSignInAdminCompleted(ByVal arg As Object)
            If (Not (Me.User_SignIn_AdminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_SignIn_AdminCompleted(Me, New User_SignIn_AdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Boolean result follows the same rule as CheckSession. If the reply holds no value,
        ''' CType(Nothing, Boolean) gives False, so a False here can mean either a refusal or an
        ''' empty reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_ResetPassword", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            ' Arguments are matched to parameters by position. Reset, suspend and activate all
            ' take two Integers around the name, so swapping ai_Id and ai_CustomerNo still
            ' compiles but sends the wrong values.
            Dim results() As Object = Me.Invoke("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUser_ResetPassword(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Integers are boxed into the array at this point. Because they are ByVal, the
            ' values sent are fixed when Begin is called.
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
            If (Me._userResetPasswordCallback Is Nothing) Then
                Me._userResetPasswordCallback = AddressOf Me.OnUserResetPasswordCompleted
            End If
            ' InvokeAsync can throw here, at the call itself, for example on a duplicate
            ' userState. In that case no completion event follows.
            Me.InvokeAsync("User_ResetPassword", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me._userResetPasswordCallback, userState)
        End Sub
        
        Private Sub OnUserResetPasswordCompleted(ByVal arg As Object)
            If (Not (Me.User_ResetPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_ResetPasswordCompleted(Me, New User_ResetPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' User_Suspend has the same signature as User_ResetPassword, so only the Invoke name
        ''' string and the action tell them apart. Code copied from one to the other must change
        ''' both, or it runs the other operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Suspend", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Suspend(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            ' For example, User_Suspend(7, "n", 42) sends ai_Id as 7, then as_Name as "n", then
            ' ai_CustomerNo as 42 in the wrapped request.
            Dim results() As Object = Me.Invoke("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo})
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
            If (Me._userSuspendCallback Is Nothing) Then
                Me._userSuspendCallback = AddressOf Me.OnUserSuspendCompleted
            End If
            Me.InvokeAsync("User_Suspend", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me._userSuspendCallback, userState)
        End Sub
        
        Private Sub OnUserSuspendCompleted(ByVal arg As Object)
            If (Not (Me.User_SuspendCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent User_SuspendCompleted(Me, New User_SuspendCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This takes the same three arguments in the same order and returns the same Boolean as
        ''' User_Suspend. Only the operation name and action differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.renbetix.com/User_Activate", RequestNamespace:="http://www.renbetix.com/", ResponseNamespace:="http://www.renbetix.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_Activate(ByVal ai_Id As Integer, ByVal as_Name As String, ByVal ai_CustomerNo As Integer) As Boolean
            Dim results() As Object = Me.Invoke("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo})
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
            If (Me._userActivateCallback Is Nothing) Then
                Me._userActivateCallback = AddressOf Me.OnUserActivateCompleted
            End If
            ' As in every Async overload here, the arguments sit in the same positions as in the
            ' blocking call, so both paths send identical requests.
            Me.InvokeAsync("User_Activate", New Object() {ai_Id, as_Name, ai_CustomerNo}, Me._userActivateCallback, userState)
        End Sub
        
    End Class
    
End Namespace
