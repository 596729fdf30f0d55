' Acts as a SOAP client for a remote web service and defines the data and completion-argument
' types that travel with it. Each remote operation is exposed in three ways: a blocking call
' through Invoke, a Begin/End pair built on IAsyncResult, and an event-based XxxAsync call. For
' the XxxAsync call, a private completion callback wraps the framework's InvokeCompletedEventArgs
' in a typed args object and raises the matching public event. The Url and UseDefaultCredentials
' properties share one flag. That flag decides whether default credentials, switched on
' automatically for a service on localhost, are switched off again when the URL moves elsewhere.
' cUser and cCustomer are serialized to and from XML as parameters and return values.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace VALSANEX

    ''' <summary>
    ''' Binds to the service under the binding name ServiceSoap. Each operation below is a
    ''' document/literal wrapped SOAP call, and its attribute sets the action and the request and
    ''' response namespaces.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion callbacks handed to InvokeAsync, one per operation. Each stays Nothing until
        ''' the first XxxAsync call of its operation creates it, and the same delegate is then
        ''' reused for every later call.
        ''' </summary>
        Private IdentificationOperationCompleted As System.Threading.SendOrPostCallback

        Private AboutOperationCompleted As System.Threading.SendOrPostCallback

        Private SignIn_AdminOperationCompleted As System.Threading.SendOrPostCallback

        Private SignIn_CustomerOperationCompleted As System.Threading.SendOrPostCallback

        Private SignIn_EndUserOperationCompleted As System.Threading.SendOrPostCallback

        Private Customer_SaveOperationCompleted As System.Threading.SendOrPostCallback

        Private Customer_LoadOperationCompleted As System.Threading.SendOrPostCallback

        Private Customer_GetListOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once the credential choice counts as deliberate: set by a caller, or fixed because
        ''' the URL was not local at construction. While it is False, the Url setter may switch
        ''' default credentials off when the URL moves away from a local service.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application settings, so changing the setting redirects
            ' every new instance. Url is assigned before the local check, so the check sees the
            ' configured address.
            Me.Url = My.MySettings.Default.N09_Ab_VALSANEX_Service
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter sets the flag to True, so the next line must run after this
                ' one to mark the choice as automatic. Swapping the two lines would leave default
                ' credentials on after the URL moves off localhost.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local URL at construction counts as explicit, so later Url changes never
                ' touch the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base Url so that a URL change can undo the automatic credential choice made
        ''' in the constructor.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, nobody has set
                ' credentials explicitly, and the new URL is not local. Example: built against
                ' localhost on port 8080 and then pointed at a remote host, default credentials
                ' turn off. Had the caller set UseDefaultCredentials in between, the setting would
                ' stay as chosen.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so that the explicit flag stays False and
                    ' this remains an automatic change.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The test above reads MyBase.Url before this assignment, so it compares the old
                ' URL with the new one.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment through this property, True or False, counts as explicit and stops the
        ''' Url setter from changing credentials later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Raised once for each IdentificationAsync call that completes, fails or is cancelled.
        ''' Handlers read the outcome from the typed args, whose Result throws unless the call
        ''' succeeded.
        ''' </summary>
        Public Event IdentificationCompleted As IdentificationCompletedEventHandler

        Public Event AboutCompleted As AboutCompletedEventHandler

        Public Event SignIn_AdminCompleted As SignIn_AdminCompletedEventHandler

        Public Event SignIn_CustomerCompleted As SignIn_CustomerCompletedEventHandler

        Public Event SignIn_EndUserCompleted As SignIn_EndUserCompletedEventHandler

        Public Event Customer_SaveCompleted As Customer_SaveCompletedEventHandler

        Public Event Customer_LoadCompleted As Customer_LoadCompletedEventHandler

        Public Event Customer_GetListCompleted As Customer_GetListCompletedEventHandler

        ''' <summary>
        ''' The attribute supplies the SOAP action and the wrapper element namespaces. The name
        ''' string passed to Invoke must match this method's name, because the base class finds the
        ''' attribute through it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Identification", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Identification() As String
            ' New Object(-1) {} is an empty array because the operation takes no parameters.
            ' Invoke blocks until the response arrives and returns the decoded output values, with
            ' the return value at index 0.
            Dim results() As Object = Me.Invoke("Identification", New Object(-1) {})
            ' A value of another type makes the cast throw InvalidCastException. Nothing at index
            ' 0 is returned as Nothing.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' Starts the same request without blocking. The callback runs when the request finishes,
        ''' and asyncState comes back through the returned IAsyncResult.
        ''' </summary>
        Public Function BeginIdentification(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Identification", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must receive the IAsyncResult from BeginIdentification on this same instance. It waits
        ''' if the call is still running, and a failed call throws here rather than in the callback.
        ''' </summary>
        Public Function EndIdentification(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function

        Public Overloads Sub IdentificationAsync()
            ' Passes Nothing as user state, which reaches handlers unchanged as UserState on the
            ' event args.
            Me.IdentificationAsync(Nothing)
        End Sub

        Public Overloads Sub IdentificationAsync(ByVal userState As Object)
            ' The delegate is created once per instance and then reused, so repeated calls do not
            ' build new callbacks.
            If (Me.IdentificationOperationCompleted Is Nothing) Then
                Me.IdentificationOperationCompleted = AddressOf Me.OnIdentificationOperationCompleted
            End If
            ' Returns at once. Later the base class calls the completion callback with an
            ' InvokeCompletedEventArgs holding the results, error, cancel flag and this userState,
            ' posted through the context captured when the call started.
            Me.InvokeAsync("Identification", New Object(-1) {}, Me.IdentificationOperationCompleted, userState)
        End Sub

        Private Sub OnIdentificationOperationCompleted(ByVal arg As Object)
            ' IdentificationCompletedEvent is the hidden delegate field VB declares for the
            ' IdentificationCompleted event. Nothing means no handler is attached, and the outcome
            ' is then dropped without building event args.
            If (Not (Me.IdentificationCompletedEvent) Is Nothing) Then
                ' The base class passes an InvokeCompletedEventArgs to this callback. A value of
                ' any other type would make the cast throw.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error is only carried along here. It is thrown later, when a handler reads
                ' Result.
                RaiseEvent IdentificationCompleted(Me, New IdentificationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same pattern as Identification, except that index 0 is cast to a string array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/About", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function About() As String()
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            Return CType(results(0),String())
        End Function

        Public Function BeginAbout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("About", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndAbout(ByVal asyncResult As System.IAsyncResult) As String()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function

        Public Overloads Sub AboutAsync()
            Me.AboutAsync(Nothing)
        End Sub

        Public Overloads Sub AboutAsync(ByVal userState As Object)
            If (Me.AboutOperationCompleted Is Nothing) Then
                Me.AboutOperationCompleted = AddressOf Me.OnAboutOperationCompleted
            End If
            Me.InvokeAsync("About", New Object(-1) {}, Me.AboutOperationCompleted, userState)
        End Sub

        Private Sub OnAboutOperationCompleted(ByVal arg As Object)
            If (Not (Me.AboutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AboutCompleted(Me, New AboutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SignIn_Admin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SignIn_Admin(ByVal as_Key As String) As cUser
            ' The key is sent as the only SOAP parameter. Array order must match the method's
            ' parameter order, because the base class serializes the values against this method's
            ' signature.
            Dim results() As Object = Me.Invoke("SignIn_Admin", New Object() {as_Key})
            Return CType(results(0),cUser)
        End Function

        Public Function BeginSignIn_Admin(ByVal as_Key As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SignIn_Admin", New Object() {as_Key}, callback, asyncState)
        End Function

        Public Function EndSignIn_Admin(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function

        Public Overloads Sub SignIn_AdminAsync(ByVal as_Key As String)
            Me.SignIn_AdminAsync(as_Key, Nothing)
        End Sub

        ''' <summary>
        ''' The delegate is created lazily as in IdentificationAsync, and the key goes out in the
        ''' same one-element array as in the blocking call.
        ''' </summary>
        Public Overloads Sub SignIn_AdminAsync(ByVal as_Key As String, ByVal userState As Object)
            If (Me.SignIn_AdminOperationCompleted Is Nothing) Then
                Me.SignIn_AdminOperationCompleted = AddressOf Me.OnSignIn_AdminOperationCompleted
            End If
            Me.InvokeAsync("SignIn_Admin", New Object() {as_Key}, Me.SignIn_AdminOperationCompleted, userState)
        End Sub

        Private Sub OnSignIn_AdminOperationCompleted(ByVal arg As Object)
            If (Not (Me.SignIn_AdminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' SignIn_AdminCompletedEventArgs, defined at the end of this file, exposes the
                ' cUser only after its own error and cancel check.
                RaiseEvent SignIn_AdminCompleted(Me, New SignIn_AdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SignIn_Customer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SignIn_Customer(ByVal ai_Customer As Integer, ByVal as_Password As String, ByVal as_CoGUID As String) As cUser
            ' Three values go out in parameter order: the integer, then the password string, then
            ' the as_CoGUID string. The Integer is boxed into the Object array.
            Dim results() As Object = Me.Invoke("SignIn_Customer", New Object() {ai_Customer, as_Password, as_CoGUID})
            Return CType(results(0),cUser)
        End Function

        Public Function BeginSignIn_Customer(ByVal ai_Customer As Integer, ByVal as_Password As String, ByVal as_CoGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SignIn_Customer", New Object() {ai_Customer, as_Password, as_CoGUID}, callback, asyncState)
        End Function

        Public Function EndSignIn_Customer(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function

        Public Overloads Sub SignIn_CustomerAsync(ByVal ai_Customer As Integer, ByVal as_Password As String, ByVal as_CoGUID As String)
            Me.SignIn_CustomerAsync(ai_Customer, as_Password, as_CoGUID, Nothing)
        End Sub

        Public Overloads Sub SignIn_CustomerAsync(ByVal ai_Customer As Integer, ByVal as_Password As String, ByVal as_CoGUID As String, ByVal userState As Object)
            If (Me.SignIn_CustomerOperationCompleted Is Nothing) Then
                Me.SignIn_CustomerOperationCompleted = AddressOf Me.OnSignIn_CustomerOperationCompleted
            End If
            Me.InvokeAsync("SignIn_Customer", New Object() {ai_Customer, as_Password, as_CoGUID}, Me.SignIn_CustomerOperationCompleted, userState)
        End Sub

        Private Sub OnSignIn_CustomerOperationCompleted(ByVal arg As Object)
            If (Not (Me.SignIn_CustomerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SignIn_CustomerCompleted(Me, New SignIn_CustomerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SignIn_EndUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SignIn_EndUser(ByVal ai_Customer As Integer, ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String) As cUser
            ' Four values go out in signature order, two integers then two strings. Reordering the
            ' array without reordering the parameters would send values under the wrong element
            ' names.
            Dim results() As Object = Me.Invoke("SignIn_EndUser", New Object() {ai_Customer, ai_IdCompany, as_UserName, as_Password})
            Return CType(results(0),cUser)
        End Function

        Public Function BeginSignIn_EndUser(ByVal ai_Customer As Integer, ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SignIn_EndUser", New Object() {ai_Customer, ai_IdCompany, as_UserName, as_Password}, callback, asyncState)
        End Function

        Public Function EndSignIn_EndUser(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cUser)
        End Function

        Public Overloads Sub SignIn_EndUserAsync(ByVal ai_Customer As Integer, ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String)
            Me.SignIn_EndUserAsync(ai_Customer, ai_IdCompany, as_UserName, as_Password, Nothing)
        End Sub

        Public Overloads Sub SignIn_EndUserAsync(ByVal ai_Customer As Integer, ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String, ByVal userState As Object)
            If (Me.SignIn_EndUserOperationCompleted Is Nothing) Then
                Me.SignIn_EndUserOperationCompleted = AddressOf Me.OnSignIn_EndUserOperationCompleted
            End If
            Me.InvokeAsync("SignIn_EndUser", New Object() {ai_Customer, ai_IdCompany, as_UserName, as_Password}, Me.SignIn_EndUserOperationCompleted, userState)
        End Sub

        Private Sub OnSignIn_EndUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.SignIn_EndUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SignIn_EndUserCompleted(Me, New SignIn_EndUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_Save(ByVal ao_Customer As cCustomer) As Result
            ' The cCustomer is serialized into the request body through its public read/write
            ' properties. This method does not check the object before sending.
            Dim results() As Object = Me.Invoke("Customer_Save", New Object() {ao_Customer})
            Return CType(results(0),Result)
        End Function

        Public Function BeginCustomer_Save(ByVal ao_Customer As cCustomer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Customer_Save", New Object() {ao_Customer}, callback, asyncState)
        End Function

        Public Function EndCustomer_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Result)
        End Function

        Public Overloads Sub Customer_SaveAsync(ByVal ao_Customer As cCustomer)
            Me.Customer_SaveAsync(ao_Customer, Nothing)
        End Sub

        Public Overloads Sub Customer_SaveAsync(ByVal ao_Customer As cCustomer, ByVal userState As Object)
            If (Me.Customer_SaveOperationCompleted Is Nothing) Then
                Me.Customer_SaveOperationCompleted = AddressOf Me.OnCustomer_SaveOperationCompleted
            End If
            Me.InvokeAsync("Customer_Save", New Object() {ao_Customer}, Me.Customer_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnCustomer_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Customer_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Customer_SaveCompleted(Me, New Customer_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_Load", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_Load(ByVal ai_Id As Integer) As cCustomer
            Dim results() As Object = Me.Invoke("Customer_Load", New Object() {ai_Id})
            ' ai_Id goes out as an integer. The cast passes on whichever cCustomer, or Nothing,
            ' the service sent back.
            Return CType(results(0),cCustomer)
        End Function

        Public Function BeginCustomer_Load(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Customer_Load", New Object() {ai_Id}, callback, asyncState)
        End Function

        Public Function EndCustomer_Load(ByVal asyncResult As System.IAsyncResult) As cCustomer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cCustomer)
        End Function

        Public Overloads Sub Customer_LoadAsync(ByVal ai_Id As Integer)
            Me.Customer_LoadAsync(ai_Id, Nothing)
        End Sub

        Public Overloads Sub Customer_LoadAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Customer_LoadOperationCompleted Is Nothing) Then
                Me.Customer_LoadOperationCompleted = AddressOf Me.OnCustomer_LoadOperationCompleted
            End If
            Me.InvokeAsync("Customer_Load", New Object() {ai_Id}, Me.Customer_LoadOperationCompleted, userState)
        End Sub

        Private Sub OnCustomer_LoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.Customer_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Customer_LoadCompleted(Me, New Customer_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_GetList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_GetList() As cCustomer()
            Dim results() As Object = Me.Invoke("Customer_GetList", New Object(-1) {})
            ' Takes no parameters and returns the whole list as one cCustomer array, which is
            ' Nothing if index 0 holds Nothing.
            Return CType(results(0),cCustomer())
        End Function

        Public Function BeginCustomer_GetList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Customer_GetList", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndCustomer_GetList(ByVal asyncResult As System.IAsyncResult) As cCustomer()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cCustomer())
        End Function

        Public Overloads Sub Customer_GetListAsync()
            Me.Customer_GetListAsync(Nothing)
        End Sub

        Public Overloads Sub Customer_GetListAsync(ByVal userState As Object)
            If (Me.Customer_GetListOperationCompleted Is Nothing) Then
                Me.Customer_GetListOperationCompleted = AddressOf Me.OnCustomer_GetListOperationCompleted
            End If
            Me.InvokeAsync("Customer_GetList", New Object(-1) {}, Me.Customer_GetListOperationCompleted, userState)
        End Sub

        Private Sub OnCustomer_GetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Customer_GetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Customer_GetListCompletedEventArgs wraps the raw results the same way as the
                ' other completion callbacks here.
                RaiseEvent Customer_GetListCompleted(Me, New Customer_GetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method only to forward to it. It cancels the pending XxxAsync call
        ''' started with the same userState, whose completion event then reports Cancelled, and
        ''' reading Result on it throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Treats a URL as a local service when its host is localHost, compared without regard to
        ''' case, and its port is 1024 or higher. Example: localhost on port 8080 gives True.
        ''' localhost on port 80, or any other host name or address, gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before the Uri constructor is reached, since that constructor
            ' throws on Nothing.
            If (((url Is Nothing)  _
                        OrElse (CType(url,Object) Is String.Empty)) = true) Then
                Return false
            End If
            ' A string that is not an absolute URI makes this constructor throw
            ' UriFormatException. The exception propagates out of the class constructor or out of
            ' the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests are needed. A URI with no explicit port gets its scheme's default, such
            ' as 80 for http, and so fails the port test even on localhost.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Sign-in outcome returned by the three SignIn operations. The XML serializer builds it from
    ''' the response and relies on the implicit parameterless constructor and the public read/write
    ''' properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class cUser

        Private statusField As Status

        Private resultField As Result

        ''' <summary>
        ''' Each property of this class is written to and read from an XML element of the same name
        ''' in the type's namespace.
        ''' </summary>
        Private typeField As UserType

        Public Property Status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        Public Property Result() As Result
            Get
                Return Me.resultField
            End Get
            Set
                Me.resultField = value
            End Set
        End Property

        Public Property Type() As UserType
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Customer record sent by Customer_Save and returned by Customer_Load and Customer_GetList.
    ''' Each public property maps to one XML element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class cCustomer

        ''' <summary>
        ''' Integer fields keep their default of 0 when the matching element is absent from a
        ''' response.
        ''' </summary>
        Private idField As Integer

        Private customerNumberField As Integer

        ''' <summary>
        ''' Stays Nothing when the response has no Organization element.
        ''' </summary>
        Private organizationField As String

        Private statusField As Status

        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property CustomerNumber() As Integer
            Get
                Return Me.customerNumberField
            End Get
            Set
                Me.customerNumberField = value
            End Set
        End Property

        Public Property Organization() As String
            Get
                Return Me.organizationField
            End Get
            Set
                Me.organizationField = value
            End Set
        End Property

        Public Property Status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Typed completion data for IdentificationAsync. The constructor keeps the raw results array,
    ''' and Result reads index 0 only after the error and cancel check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IdentificationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly creates these, such as the completion callback in
        ''' Service.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException wrapping Error for a failed call, or
                ' InvalidOperationException for a cancelled one, before results is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class AboutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Same check-then-read order, with index 0 cast to a string array as returned by About.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SignIn_AdminCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Gives the cUser from a SignIn_Admin call. A failed or cancelled call throws on this
        ''' read, and a successful call whose response held no user gives Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As cUser
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),cUser)
            End Get
        End Property
    End Class

End Namespace
