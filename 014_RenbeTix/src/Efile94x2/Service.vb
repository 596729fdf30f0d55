Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Efile94x2

    ''' <summary>
    ''' Client proxy of the 94x e-file web service (version 2) that N09P files Forms 940, 941 and 944
    ''' and PIN registrations through (EfileSession). Only the blocking forms of the operations that
    ''' N09P calls are here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New()
            ' The endpoint comes from the application setting, so changing the setting moves the
            ' client without touching code.
            Me.Url = My.MySettings.Default.N09P_Efile94x2_Service
            ' For a localhost endpoint, default credentials are switched on. The flag is then
            ' reset to False because the shadowed setter has just marked them explicit. Swapping
            ' these two lines would leave them on even after the Url moves to a remote host.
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
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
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
                ' Any assignment, even of the current value, marks credentials as explicit. After
                ' that the Url setter never changes them.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_SignIn", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_SignIn(ByVal as_CustomerNumber As String, ByVal as_Password As String) As cCustomer
            Dim results() As Object = Me.Invoke("Customer_SignIn", New Object() {as_CustomerNumber, as_Password})
            Return CType(results(0),cCustomer)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Return_Submit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Submit(ByVal ao_Return As cReturn) As System.Xml.XmlNode
            ' The reply is raw XML: callers read //Results and //IdReturn from it.
            Dim results() As Object = Me.Invoke("Return_Submit", New Object() {ao_Return})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Return_Submit_PIN", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Return_Submit_PIN(ByVal ao_Return As cReturn) As System.Xml.XmlNode
            ' A PIN registration travels as a cReturn of ReturnType PINRegistration.
            Dim results() As Object = Me.Invoke("Return_Submit_PIN", New Object() {ao_Return})
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL, or String.Empty itself, returns False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw, so the constructor and
            ' the Url setter can both throw here.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Sign-in result carried over SOAP. Property names and types define the XML elements, so
    ''' renaming them breaks the exchange with the service.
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

        ''' <summary>
        ''' The customer number is an Integer here, although sign-in sends it as a String.
        ''' </summary>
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
    ''' Return payload sent to Return_Submit. As with cCustomer, property names and types are part
    ''' of the wire format.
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

        Private returnXMLField As System.Xml.XmlNode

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

        ''' <summary>
        ''' The quarter is a plain Integer with no range check on this side.
        ''' </summary>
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

        ''' <summary>
        ''' The return document is embedded as XML inside the SOAP request instead of being sent as
        ''' text.
        ''' </summary>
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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum ReturnType
        
        ''' <summary>
        ''' Zero is the default, so an unset return kind reads as None.
        ''' </summary>
        None
        
        Return940
        
        Return941
        
        Return944
        
        PINRegistration
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum Status
        
        None
        
        Active
        
        Suspended
        
        Archived
        
        Ready
        
        Processed
        
        Transmitted
        
        Transmitted_Emailed
        
        Acknowledged_OK
        
        Achnowledged_OK_Emailed
        
        Acknowledged_Failed
        
        Achnowledged_Failed_Emailed
        
        Billed
        
        Hold
        
        Terminated
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum Result
        None

        OK

        BadSignIn

        Added

        Modified

        Failed
    End Enum

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum OriginType
        None

        ReportingAgent

        BusinessTaxpayer
    End Enum
End Namespace
