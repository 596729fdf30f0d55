' Wraps a remote SOAP web service with three operations (About, Customer_SignIn and Return_Submit)
' and defines the serializable data classes and completion event-argument classes they use. Each
' operation can be called in three ways: synchronously through Invoke, as a Begin/End pair around
' BeginInvoke and EndInvoke, or event-based through an XxxAsync method. The event-based path sends
' completion through a SendOrPostCallback that is created once and reused, into a private handler
' that raises the matching Completed event. The endpoint URL is read from application settings at
' construction. The shadowed Url and UseDefaultCredentials properties share a flag that decides
' whether default credentials, switched on for a localhost endpoint, are cleared when the URL
' later moves elsewhere. Every response arrives as an object array whose first element is cast to
' the operation's return type.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PS94x

    ''' <summary>
    ''' SOAP client proxy: each public operation maps to a service action named in its
    ''' SoapDocumentMethod attribute, with literal use and wrapped parameters, so parameter names
    ''' and order must match the service's contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion delegates for the event-based calls stay Nothing until the first XxxAsync
        ''' call creates them; later calls reuse the same delegate.
        ''' </summary>
        Private AboutOperationCompleted As System.Threading.SendOrPostCallback

        Private Customer_SignInOperationCompleted As System.Threading.SendOrPostCallback

        Private Return_SubmitOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' True once credentials are treated as chosen on purpose, either by the constructor for a
        ''' non-local endpoint or by any write to UseDefaultCredentials; while it is False, the Url
        ''' setter may switch default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New()
            ' This assignment goes through the shadowed Url setter below, so the credential rule
            ' in that setter also runs during construction.
            Me.Url = My.MySettings.Default.N09_Ab_PS94x_Service
            ' A localhost endpoint on port 1024 or above gets default credentials automatically,
            ' and the flag stays False so a later move to a non-local URL can undo this; any other
            ' endpoint marks the credentials as explicit, so later URL changes leave them alone.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built against a localhost URL on port 8080, the proxy has
                ' UseDefaultCredentials True and the flag False; assigning a URL on another host
                ' then clears default credentials. If the caller had set UseDefaultCredentials in
                ' between, the flag is True and nothing is cleared.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag is not set to True, as the
                    ' shadowed setter would do.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller write counts as explicit and stops the Url setter from resetting the
                ' value afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event AboutCompleted As AboutCompletedEventHandler

        Public Event Customer_SignInCompleted As Customer_SignInCompletedEventHandler

        Public Event Return_SubmitCompleted As Return_SubmitCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/About", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function About() As String()
            ' About takes no parameters, so an empty argument array is sent; the operation's
            ' return value is the first element of the response array.
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            Return CType(results(0),String())
        End Function

        Public Function BeginAbout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The IAsyncResult returned here must be passed to EndAbout to collect the string
            ' array.
            Return Me.BeginInvoke("About", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndAbout(ByVal asyncResult As System.IAsyncResult) As String()
            ' Collects the response of the call started by BeginAbout and unpacks it the same way
            ' as the synchronous path.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String())
        End Function

        Public Overloads Sub AboutAsync()
            Me.AboutAsync(Nothing)
        End Sub

        Public Overloads Sub AboutAsync(ByVal userState As Object)
            ' Creates the completion delegate once, so repeated async calls do not allocate a new
            ' one each time.
            If (Me.AboutOperationCompleted Is Nothing) Then
                Me.AboutOperationCompleted = AddressOf Me.OnAboutOperationCompleted
            End If
            ' The userState passed here comes back in the event arguments and is the key that
            ' CancelAsync uses to cancel this call.
            Me.InvokeAsync("About", New Object(-1) {}, Me.AboutOperationCompleted, userState)
        End Sub

        Private Sub OnAboutOperationCompleted(ByVal arg As Object)
            ' Tests the hidden field Visual Basic declares for the AboutCompleted event; with no
            ' subscribers the result is discarded without error.
            If (Not (Me.AboutCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, which carries
                ' the raw results together with the error, cancelled and state values.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AboutCompleted(Me, New AboutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_SignIn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_SignIn(ByVal as_CustomerNumber As String, ByVal as_Password As String) As cCustomer
            ' Customer number and password are sent in this order to match the wrapped request's
            ' parameter order; the reply is deserialized into a cCustomer.
            Dim results() As Object = Me.Invoke("Customer_SignIn", New Object() {as_CustomerNumber, as_Password})
            Return CType(results(0),cCustomer)
        End Function

        Public Function BeginCustomer_SignIn(ByVal as_CustomerNumber As String, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Pair with EndCustomer_SignIn, which casts the first response element to cCustomer.
            Return Me.BeginInvoke("Customer_SignIn", New Object() {as_CustomerNumber, as_Password}, callback, asyncState)
        End Function

        Public Function EndCustomer_SignIn(ByVal asyncResult As System.IAsyncResult) As cCustomer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cCustomer)
        End Function

        Public Overloads Sub Customer_SignInAsync(ByVal as_CustomerNumber As String, ByVal as_Password As String)
            Me.Customer_SignInAsync(as_CustomerNumber, as_Password, Nothing)
        End Sub

        Public Overloads Sub Customer_SignInAsync(ByVal as_CustomerNumber As String, ByVal as_Password As String, ByVal userState As Object)
            ' Lazily creates and caches the sign-in completion delegate, as the About path does.
            If (Me.Customer_SignInOperationCompleted Is Nothing) Then
                Me.Customer_SignInOperationCompleted = AddressOf Me.OnCustomer_SignInOperationCompleted
            End If
            Me.InvokeAsync("Customer_SignIn", New Object() {as_CustomerNumber, as_Password}, Me.Customer_SignInOperationCompleted, userState)
        End Sub

        Private Sub OnCustomer_SignInOperationCompleted(ByVal arg As Object)
            ' Raises Customer_SignInCompleted only when it has handlers; otherwise the outcome,
            ' including any error, is dropped.
            If (Not (Me.Customer_SignInCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Customer_SignInCompleted(Me, New Customer_SignInCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Return_Submit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Submit(ByVal ao_Return As cReturn) As System.Xml.XmlNode
            ' The service's reply is returned as a raw XmlNode, so interpreting its content is
            ' left to the caller.
            Dim results() As Object = Me.Invoke("Return_Submit", New Object() {ao_Return})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Function BeginReturn_Submit(ByVal ao_Return As cReturn, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts Return_Submit without blocking; EndReturn_Submit returns the reply node.
            Return Me.BeginInvoke("Return_Submit", New Object() {ao_Return}, callback, asyncState)
        End Function

        Public Function EndReturn_Submit(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub Return_SubmitAsync(ByVal ao_Return As cReturn)
            Me.Return_SubmitAsync(ao_Return, Nothing)
        End Sub

        Public Overloads Sub Return_SubmitAsync(ByVal ao_Return As cReturn, ByVal userState As Object)
            ' Lazily creates and caches the submit completion delegate.
            If (Me.Return_SubmitOperationCompleted Is Nothing) Then
                Me.Return_SubmitOperationCompleted = AddressOf Me.OnReturn_SubmitOperationCompleted
            End If
            Me.InvokeAsync("Return_Submit", New Object() {ao_Return}, Me.Return_SubmitOperationCompleted, userState)
        End Sub

        Private Sub OnReturn_SubmitOperationCompleted(ByVal arg As Object)
            ' As with the other handlers, the result is wrapped in typed event arguments only when
            ' someone is listening.
            If (Not (Me.Return_SubmitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Return_SubmitCompleted(Me, New Return_SubmitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Forwards to the base class, which cancels pending XxxAsync calls started with this same
        ''' userState object; calls started with Nothing as their state cannot be singled out this
        ''' way.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Returns True only for a URL whose host is localhost, compared without case, and whose
        ''' port is 1024 or above. Example: a localhost http URL on port 8080 gives True; the same
        ''' URL with no port uses 80 and gives False. A Nothing URL returns False, and a string that
        ''' is not an absolute URI makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Customer record returned by Customer_SignIn and filled in by XML deserialization; its
    ''' properties only store values and apply no checks.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class cCustomer

        Private idField As Integer

        Private resultField As Result

        Private statusField As Status

        Private customerNumberField As Integer

        Private organizationField As String

        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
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

        Public Property Status() As Status
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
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
    End Class

    ''' <summary>
    ''' Return record sent as the single argument of Return_Submit; it is serialized member by
    ''' member, and ReturnXML carries an XML fragment inside it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class cReturn

        Private idField As Integer

        Private idCustomerField As Integer

        Private statusField As Status

        Private rateField As Decimal

        Private originatorTypeField As OriginType

        Private originatorPINField As String

        Private originatorEFINField As String

        Private companyGUIDField As System.Guid

        Private companyNameField As String

        Private returnQuarterField As Integer

        Private returnYearField As Integer

        Private returnTypeField As ReturnType

        ''' <summary>
        ''' Holds an arbitrary XmlNode that is serialized as embedded XML within the return element.
        ''' </summary>
        Private returnXMLField As System.Xml.XmlNode

        ''' <summary>
        ''' Sent along with the record to the service; this class does nothing with it besides
        ''' storing it.
        ''' </summary>
        Private doResubmitField As Boolean

        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property IdCustomer() As Integer
            Get
                Return Me.idCustomerField
            End Get
            Set
                Me.idCustomerField = value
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

        Public Property Rate() As Decimal
            Get
                Return Me.rateField
            End Get
            Set
                Me.rateField = value
            End Set
        End Property

        Public Property OriginatorType() As OriginType
            Get
                Return Me.originatorTypeField
            End Get
            Set
                Me.originatorTypeField = value
            End Set
        End Property

        Public Property OriginatorPIN() As String
            Get
                Return Me.originatorPINField
            End Get
            Set
                Me.originatorPINField = value
            End Set
        End Property

        Public Property OriginatorEFIN() As String
            Get
                Return Me.originatorEFINField
            End Get
            Set
                Me.originatorEFINField = value
            End Set
        End Property

        Public Property CompanyGUID() As System.Guid
            Get
                Return Me.companyGUIDField
            End Get
            Set
                Me.companyGUIDField = value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set
                Me.companyNameField = value
            End Set
        End Property

        Public Property ReturnQuarter() As Integer
            Get
                Return Me.returnQuarterField
            End Get
            Set
                Me.returnQuarterField = value
            End Set
        End Property

        Public Property ReturnYear() As Integer
            Get
                Return Me.returnYearField
            End Get
            Set
                Me.returnYearField = value
            End Set
        End Property

        Public Property ReturnType() As ReturnType
            Get
                Return Me.returnTypeField
            End Get
            Set
                Me.returnTypeField = value
            End Set
        End Property

        Public Property ReturnXML() As System.Xml.XmlNode
            Get
                Return Me.returnXMLField
            End Get
            Set
                Me.returnXMLField = value
            End Set
        End Property

        Public Property DoResubmit() As Boolean
            Get
                Return Me.doResubmitField
            End Get
            Set
                Me.doResubmitField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for AboutCompleted; they keep the raw response array and expose it as a
    ''' typed string array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AboutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend constructor: only code in this assembly, namely the completion handler, builds
        ''' these arguments from the InvokeCompletedEventArgs values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String()
            Get
                ' Throws if the call failed or was cancelled, so Result can be read only after a
                ' successful completion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for Customer_SignInCompleted; Result casts the first response element to
    ''' cCustomer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Customer_SignInCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As cCustomer
            Get
                ' Reading Result on a failed or cancelled sign-in throws instead of returning
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),cCustomer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Event arguments for Return_SubmitCompleted; Result exposes the reply as the raw XmlNode.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Return_SubmitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' The same guard as in the other event arguments: an error or cancellation
                ' surfaces as an exception when Result is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class

End Namespace
