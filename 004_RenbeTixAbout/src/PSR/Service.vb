' A client proxy for a remote SOAP service, built on SoapHttpClientProtocol from
' System.Web.Services, which carries each call over HTTP and serializes arguments and results as
' XML. The class keeps one SendOrPostCallback field per remote operation and declares a completion
' event per operation for callers of asynchronous calls. The constructor points the proxy at a
' fixed loopback endpoint and sets credentials according to IsLocalFileSystemWebService. The
' shadowed Url and UseDefaultCredentials properties share the useDefaultCredentialsSetExplicitly
' flag, so a credential setting made automatically is undone when the URL changes, while one the
' caller made is left alone by the Url setter. Option Strict Off permits late binding and implicit
' narrowing conversions throughout the class.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PSR
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.renbetix.com/")>  _
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field named after an operation with the OperationCompleted suffix has the
        ''' SendOrPostCallback delegate type, the shape a SynchronizationContext calls through Post
        ''' or Send, which lets a completion be run on the caller's context rather than on a worker
        ''' thread; none of these fields is given a value in the code shown here.
        ''' </summary>
        Private AboutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckRequiredVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CheckSessionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The fields with the User_, UserList_ and UserClientList_ prefixes line up one to one, by
        ''' name, with the completion events of the same prefixes declared below.
        ''' </summary>
        Private User_SignInOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_SignIn_AdminOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_ResetPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_SuspendOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_ActivateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_ChangePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetByCustomerNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserList_GetByParentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserList_GetByCoGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserClientList_GetByCustomerNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserList_GetByTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UserList_GetTrialCustomersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetCST5CustomerDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_AddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_ModifyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetRateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private User_GetIdRateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The PySet_ fields pair by name with the PySet_ events below; no field here pairs with
        ''' the PySet_PostNew, PySet_PostHold, PySet_PostComplete, PySet_GetById, PySet_ProcessById
        ''' or PySetList_GetByCoGUID events.
        ''' </summary>
        Private PySet_SetStatusAndAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_GetAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_GetStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PySet_EnumsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The EmSet_ and EmSetList_ fields correspond one to one with the EmSet events declared
        ''' below, in the same order.
        ''' </summary>
        Private EmSet_PostCompleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_PostHoldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_GetByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_ProcessByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSetList_GetByCoGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_SetStatusAndAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_GetAvailabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_GetStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EmSet_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The Rp_ and RpList_ fields follow the same one-field-per-operation pattern and pair with
        ''' the Rp events below.
        ''' </summary>
        Private Rp_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Rp_GetByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RpList_GetByCoGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Rp_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_GetListByCustomerNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_GetAllCustomersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_GetCustomerInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_SetEmailFlagOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_GetItemSummaryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_DeleteTrialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Bill_GetCustomerDeleteStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' From here down to the Payment fields, no completion event with a matching name is
        ''' declared in this class.
        ''' </summary>
        Private GetRateListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRatesByTypeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRatesByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddRateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ModifyRateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteRateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Setting_GetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Setting_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Payment_GetByIdOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Payment_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Payment_LogInvoiceEmailOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Payment_SaveAcHOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Payment_GetInvoiceNumOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Starts False. It is set True when a caller assigns UseDefaultCredentials or when the
        ''' constructor finds the start URL is not local. The Url setter reads it to decide whether
        ''' a credential setting it did not receive from the caller may be reversed.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base SoapHttpClientProtocol constructor must run before any property is touched,
            ' and VB requires this call to be the constructor's first statement.
            MyBase.New
            ' Me.Url goes through the shadowed setter below, not straight to the base. At this
            ' point the flag is still False, so whether that setter clears default credentials
            ' depends only on the base's current URL and this new one.
            Me.Url = "http://127.0.0.1:8401/PayrollPlusRemoteClientService/Service.asmx"
            ' If the check is true, the proxy turns on default credentials but records the choice
            ' as automatic. If it is false, the credentials are left as the base set them and the
            ' choice counts as explicit.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment runs the shadowed setter, which sets the flag to True. The next
                ' line must come after it to put the flag back to False.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With the flag True, later changes to Url never clear UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides, so this logic runs only when the proxy is used through a
        ''' reference typed as Service. A reference typed as SoapHttpClientProtocol reaches the base
        ''' Url directly and skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Worked case: the constructor saw a local URL, turned default credentials on and
                ' left the flag False. A later assignment of a URL for which the check is false
                ' meets all three conditions and turns default credentials off. If the caller had
                ' assigned UseDefaultCredentials at any point, the flag would be True and the
                ' credentials would stay as set.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes through MyBase rather than Me, so the reset does not count as an
                    ' explicit choice and the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is assigned only after the check, because the check has to read the
                ' old value of MyBase.Url before it is replaced.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also Shadows, so the flag is maintained only when callers assign through a Service-typed
        ''' reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base property holds the real value, and this proxy does not cache its own
                ' copy.
                MyBase.UseDefaultCredentials = value
                ' Any assignment counts as explicit, even one that keeps the same value, and from
                ' then on the Url setter will not clear default credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AboutCompleted As AboutCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckRequiredVersionCompleted As CheckRequiredVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event CheckSessionCompleted As CheckSessionCompletedEventHandler
        
        '''<remarks/>
        Public Event User_SignInCompleted As User_SignInCompletedEventHandler
        
        '''<remarks/>
        Public Event User_SignIn_AdminCompleted As User_SignIn_AdminCompletedEventHandler
        
        '''<remarks/>
        Public Event User_ResetPasswordCompleted As User_ResetPasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event User_SuspendCompleted As User_SuspendCompletedEventHandler
        
        '''<remarks/>
        Public Event User_ActivateCompleted As User_ActivateCompletedEventHandler
        
        '''<remarks/>
        Public Event User_ChangePasswordCompleted As User_ChangePasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetByIdCompleted As User_GetByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetByCustomerNoCompleted As User_GetByCustomerNoCompletedEventHandler
        
        '''<remarks/>
        Public Event UserList_GetByParentCompleted As UserList_GetByParentCompletedEventHandler
        
        '''<remarks/>
        Public Event UserList_GetByCoGUIDCompleted As UserList_GetByCoGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event UserClientList_GetByCustomerNoCompleted As UserClientList_GetByCustomerNoCompletedEventHandler
        
        '''<remarks/>
        Public Event UserList_GetByTypeCompleted As UserList_GetByTypeCompletedEventHandler
        
        '''<remarks/>
        Public Event UserList_GetTrialCustomersCompleted As UserList_GetTrialCustomersCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetCST5CustomerDataCompleted As User_GetCST5CustomerDataCompletedEventHandler
        
        '''<remarks/>
        Public Event User_AddCompleted As User_AddCompletedEventHandler
        
        '''<remarks/>
        Public Event User_ModifyCompleted As User_ModifyCompletedEventHandler
        
        '''<remarks/>
        Public Event User_DeleteCompleted As User_DeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetRateCompleted As User_GetRateCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetIdRateCompleted As User_GetIdRateCompletedEventHandler
        
        '''<remarks/>
        Public Event User_SetIdRateCompleted As User_SetIdRateCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetCustomerEmailCompleted As User_GetCustomerEmailCompletedEventHandler
        
        '''<remarks/>
        Public Event User_GetClientListByCoGUIDCompleted As User_GetClientListByCoGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLogCompleted As GetLogCompletedEventHandler
        
        '''<remarks/>
        Public Event ExposeLogEnumsCompleted As ExposeLogEnumsCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_PostNewCompleted As PySet_PostNewCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_PostHoldCompleted As PySet_PostHoldCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_PostCompleteCompleted As PySet_PostCompleteCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_GetByIdCompleted As PySet_GetByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_ProcessByIdCompleted As PySet_ProcessByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event PySetList_GetByCoGUIDCompleted As PySetList_GetByCoGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_SetStatusAndAvailabilityCompleted As PySet_SetStatusAndAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_GetAvailabilityCompleted As PySet_GetAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_GetStatusCompleted As PySet_GetStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_DeleteCompleted As PySet_DeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event PySet_EnumsCompleted As PySet_EnumsCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_PostCompleteCompleted As EmSet_PostCompleteCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_PostHoldCompleted As EmSet_PostHoldCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_GetByIdCompleted As EmSet_GetByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_ProcessByIdCompleted As EmSet_ProcessByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSetList_GetByCoGUIDCompleted As EmSetList_GetByCoGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_SetStatusAndAvailabilityCompleted As EmSet_SetStatusAndAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_GetAvailabilityCompleted As EmSet_GetAvailabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_GetStatusCompleted As EmSet_GetStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event EmSet_DeleteCompleted As EmSet_DeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event Rp_SaveCompleted As Rp_SaveCompletedEventHandler
        
        '''<remarks/>
        Public Event Rp_GetByIdCompleted As Rp_GetByIdCompletedEventHandler
        
        '''<remarks/>
        Public Event RpList_GetByCoGUIDCompleted As RpList_GetByCoGUIDCompletedEventHandler
        
        '''<remarks/>
        Public Event Rp_DeleteCompleted As Rp_DeleteCompletedEventHandler
        
        '''<remarks/>
        Public Event Bill_GetListByCustomerNoCompleted As Bill_GetListByCustomerNoCompletedEventHandler
        
        '''<remarks/>
        Public Event Bill_GetAllCustomersCompleted As Bill_GetAllCustomersCompletedEventHandler
        
    End Class
    
End Namespace
