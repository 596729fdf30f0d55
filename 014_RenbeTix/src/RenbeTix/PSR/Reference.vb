' Acts as a SOAP-over-HTTP client for a remote service by inheriting SoapHttpClientProtocol under
' the ServiceSoap binding, and holds a set of SendOrPostCallback fields and Completed events for
' the remote operations. The constructor points the client at a fixed endpoint on the local
' machine and decides whether the process's default network credentials apply. The shadowed Url
' and UseDefaultCredentials properties share the _credentialsOverridden flag, so a later move away
' from a local address can undo that default without overwriting a credential choice a caller
' made. The constructor must assign UseDefaultCredentials before resetting the flag, because that
' property's setter marks the flag as set. Option Strict Off permits late binding and implicit
' narrowing conversions anywhere in the file.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RenbeTix.PSR
    
    <CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://www.payroll-service.example/")>  _
    Partial Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these fields is typed as SendOrPostCallback, the delegate shape that
        ''' SynchronizationContext.Post and Send accept, taking one Object state argument; as
        ''' delegate fields they start as Nothing until assigned.
        ''' </summary>
        Private _aboutCallback As System.Threading.SendOrPostCallback
        
        Private _checkRequiredVersionCallback As System.Threading.SendOrPostCallback
        
        Private _checkSessionCallback As System.Threading.SendOrPostCallback
        
        Private _userSignInCallback As System.Threading.SendOrPostCallback
        
        Private _userSignInAdminCallback As System.Threading.SendOrPostCallback
        
        Private _userResetPasswordCallback As System.Threading.SendOrPostCallback
        
        Private _userSuspendCallback As System.Threading.SendOrPostCallback
        
        Private _userActivateCallback As System.Threading.SendOrPostCallback
        
        Private _changePasswordCallback As System.Threading.SendOrPostCallback
        
        Private _getByIdCallback As System.Threading.SendOrPostCallback
        
        Private _getIdByTypeCallback As System.Threading.SendOrPostCallback
        
        Private _getByCustomerNoCallback As System.Threading.SendOrPostCallback
        
        Private _listGetByParentCallback As System.Threading.SendOrPostCallback
        
        Private _listGetByCoGUIDCallback As System.Threading.SendOrPostCallback
        
        Private _clientListGetByCustomerNoCallback As System.Threading.SendOrPostCallback
        
        Private _listGetByTypeCallback As System.Threading.SendOrPostCallback
        
        Private _listGetTrialCustomersCallback As System.Threading.SendOrPostCallback
        
        Private _getCST5CustomerDataCallback As System.Threading.SendOrPostCallback
        
        Private _addCallback As System.Threading.SendOrPostCallback
        
        Private _userModifyCallback As System.Threading.SendOrPostCallback
        
        Private _userDeleteCallback As System.Threading.SendOrPostCallback
        
        Private _userDeleteCustomerCallback As System.Threading.SendOrPostCallback
        
        Private _userGetRateCallback As System.Threading.SendOrPostCallback
        
        Private _userGetIdRateCallback As System.Threading.SendOrPostCallback
        
        Private _userSetIdRateCallback As System.Threading.SendOrPostCallback
        
        Private _userGetCustomerEmailCallback As System.Threading.SendOrPostCallback
        
        Private _userGetClientListByCoGuidCallback As System.Threading.SendOrPostCallback
        
        Private _getLogCallback As System.Threading.SendOrPostCallback
        
        Private _exposeLogEnumsCallback As System.Threading.SendOrPostCallback
        
        Private _pySetPostNewCallback As System.Threading.SendOrPostCallback
        
        Private _postHoldCallback As System.Threading.SendOrPostCallback
        
        Private _postCompleteCallback As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' _getByIdCallback2 is a field separate from _getByIdCallback, so the two callbacks can be
        ''' held side by side without one replacing the other.
        ''' </summary>
        Private _getByIdCallback2 As System.Threading.SendOrPostCallback
        
        Private _processByIdCallback As System.Threading.SendOrPostCallback
        
        Private _getByCoGuidCallback As System.Threading.SendOrPostCallback
        
        Private _pySetSetStatusAndAvailabilityCallback As System.Threading.SendOrPostCallback
        
        Private _getAvailabilityCallback As System.Threading.SendOrPostCallback
        
        Private _getStatusCallback As System.Threading.SendOrPostCallback
        
        Private _deleteCallback As System.Threading.SendOrPostCallback
        
        Private _enumsCallback As System.Threading.SendOrPostCallback
        
        Private _emSetPostCompleteCallback As System.Threading.SendOrPostCallback
        
        Private _emSetPostHoldCallback As System.Threading.SendOrPostCallback
        
        Private _emSetGetByIdCallback As System.Threading.SendOrPostCallback
        
        Private _emSetProcessByIdCallback As System.Threading.SendOrPostCallback
        
        Private _emSetListGetByCoGuidCallback As System.Threading.SendOrPostCallback
        
        Private _emSetSetStatusAndAvailabilityCallback As System.Threading.SendOrPostCallback
        
        Private _emSetGetAvailabilityCallback As System.Threading.SendOrPostCallback
        
        Private _emSetGetStatusCallback As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' _deleteCallback2 is likewise kept apart from _deleteCallback, so assigning one never
        ''' changes the other.
        ''' </summary>
        Private _deleteCallback2 As System.Threading.SendOrPostCallback
        
        Private _rpSaveCallback As System.Threading.SendOrPostCallback
        
        Private _rpGetByIdCallback As System.Threading.SendOrPostCallback
        
        Private _rpGetByCoGuidCallback As System.Threading.SendOrPostCallback
        
        Private _rpDeleteCallback As System.Threading.SendOrPostCallback
        
        Private _ckSaveCallback As System.Threading.SendOrPostCallback
        
        Private _ckGetByIdCallback As System.Threading.SendOrPostCallback
        
        Private _ckListGetByCoGUIDCallback As System.Threading.SendOrPostCallback
        
        Private _ckDeleteCallback As System.Threading.SendOrPostCallback
        
        Private _billGetListByCustomerNoCallback As System.Threading.SendOrPostCallback
        
        Private _billGetAllCustomersCallback As System.Threading.SendOrPostCallback
        
        Private _billGetCustomerInfoCallback As System.Threading.SendOrPostCallback
        
        Private _billSetEmailFlagCallback As System.Threading.SendOrPostCallback
        
        Private _billGetItemSummaryCallback As System.Threading.SendOrPostCallback
        
        Private _billDeleteTrialCallback As System.Threading.SendOrPostCallback
        
        Private _billGetCustomerDeleteStatusCallback As System.Threading.SendOrPostCallback
        
        Private _getRateListCallback As System.Threading.SendOrPostCallback
        
        Private _getRatesByTypeCallback As System.Threading.SendOrPostCallback
        
        Private _getRatesByIdCallback As System.Threading.SendOrPostCallback
        
        Private _addRateCallback As System.Threading.SendOrPostCallback
        
        Private _modifyRateCallback As System.Threading.SendOrPostCallback
        
        Private _deleteRateCallback As System.Threading.SendOrPostCallback
        
        Private _settingGetCallback As System.Threading.SendOrPostCallback
        
        Private _settingSaveCallback As System.Threading.SendOrPostCallback
        
        Private _paymentGetByIdCallback As System.Threading.SendOrPostCallback
        
        Private _paymentSaveCallback As System.Threading.SendOrPostCallback
        
        Private _paymentLogInvoiceEmailCallback As System.Threading.SendOrPostCallback
        
        Private _paymentSaveAcHCallback As System.Threading.SendOrPostCallback
        
        Private _paymentGetInvoiceNumCallback As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether credentials count as explicitly chosen: False only while the
        ''' constructor's own UseDefaultCredentials = True stands, and True once any caller assigns
        ''' UseDefaultCredentials or when the starting address was not judged local.
        ''' </summary>
        Private _credentialsOverridden As Boolean
        
        ''' <summary>
        ''' Sets the endpoint before the local check, so the check tests the address this instance
        ''' will actually use.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter while the flag is still False from
            ' field initialization; at worst that setter writes False to UseDefaultCredentials,
            ' which is already its starting value.
            Me.Url = "http://127.0.0.1:8401/PayrollPlusRemoteClientService/Service.asmx"
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowed setter, which also sets _credentialsOverridden to
                ' True; the next line must follow it and put the flag back to False, marking this
                ' as the class's own default rather than a caller's choice.
                Me.UseDefaultCredentials = true
                Me._credentialsOverridden = false
            Else
                ' A non-local starting address leaves UseDefaultCredentials at its base value and
                ' marks credentials as settled, so the Url setter will not clear them later.
                Me._credentialsOverridden = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url only for references typed as Service; code holding the object
        ''' as SoapHttpClientProtocol or another base type reaches the base property directly and
        ''' skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current address is local, the credentials are
                ' still the constructor's default, and the new address is not local. Example:
                ' after construction with a local address, UseDefaultCredentials is True and the
                ' flag False; setting Url to a remote address clears default credentials, while
                ' setting another local address keeps them. Had the caller assigned
                ' UseDefaultCredentials = True beforehand, the flag would be True and the switch
                ' to a remote address would keep them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me._credentialsOverridden = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through
                    ' Me.UseDefaultCredentials would mark the credentials as caller-chosen, and
                    ' the flag would then record more than explicit caller assignments.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, since the check must compare
                ' against the old base Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed like Url, so only assignments made through a Service-typed reference update the
        ''' flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even one repeating the current value, counts as an explicit
                ' choice and stops the Url setter from clearing the credentials afterwards.
                Me._credentialsOverridden = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is typed by its own handler delegate, so a subscriber attaches a
        ''' method matching that operation's signature and receives only that operation's
        ''' completions.
        ''' </summary>
        Public Event AboutCompleted As AboutCompletedEventHandler
        
        Public Event CheckRequiredVersionCompleted As CheckRequiredVersionCompletedEventHandler
        
        Public Event CheckSessionCompleted As CheckSessionCompletedEventHandler
        
        Public Event User_SignInCompleted As User_SignInCompletedEventHandler
        
        Public Event User_SignIn_AdminCompleted As User_SignIn_AdminCompletedEventHandler
        
        Public Event User_ResetPasswordCompleted As User_ResetPasswordCompletedEventHandler
        
        Public Event User_SuspendCompleted As User_SuspendCompletedEventHandler
        
        Public Event User_ActivateCompleted As User_ActivateCompletedEventHandler
        
        Public Event User_ChangePasswordCompleted As User_ChangePasswordCompletedEventHandler
        
        Public Event User_GetByIdCompleted As User_GetByIdCompletedEventHandler
        
        Public Event User_GetIdByTypeCompleted As User_GetIdByTypeCompletedEventHandler
        
        Public Event User_GetByCustomerNoCompleted As User_GetByCustomerNoCompletedEventHandler
        
        Public Event UserList_GetByParentCompleted As UserList_GetByParentCompletedEventHandler
        
        Public Event UserList_GetByCoGUIDCompleted As UserList_GetByCoGUIDCompletedEventHandler
        
        Public Event UserClientList_GetByCustomerNoCompleted As UserClientList_GetByCustomerNoCompletedEventHandler
        
        Public Event UserList_GetByTypeCompleted As UserList_GetByTypeCompletedEventHandler
        
        Public Event UserList_GetTrialCustomersCompleted As UserList_GetTrialCustomersCompletedEventHandler
        
        Public Event User_GetCST5CustomerDataCompleted As User_GetCST5CustomerDataCompletedEventHandler
        
        Public Event User_AddCompleted As User_AddCompletedEventHandler
        
        Public Event User_ModifyCompleted As User_ModifyCompletedEventHandler
        
        Public Event User_DeleteCompleted As User_DeleteCompletedEventHandler
        
        Public Event User_DeleteCustomerCompleted As User_DeleteCustomerCompletedEventHandler
        
        Public Event User_GetRateCompleted As User_GetRateCompletedEventHandler
        
        Public Event User_GetIdRateCompleted As User_GetIdRateCompletedEventHandler
        
        Public Event User_SetIdRateCompleted As User_SetIdRateCompletedEventHandler
        
        Public Event User_GetCustomerEmailCompleted As User_GetCustomerEmailCompletedEventHandler
        
        Public Event User_GetClientListByCoGUIDCompleted As User_GetClientListByCoGUIDCompletedEventHandler
        
        Public Event GetLogCompleted As GetLogCompletedEventHandler
        
        Public Event ExposeLogEnumsCompleted As ExposeLogEnumsCompletedEventHandler
        
        ''' <summary>
        ''' Events with the PySet_ prefix form their own group; names such as PySet_GetByIdCompleted
        ''' and User_GetByIdCompleted are distinct events with distinct handler types, so
        ''' subscribing to one never receives the other.
        ''' </summary>
        Public Event PySet_PostNewCompleted As PySet_PostNewCompletedEventHandler
        
        Public Event PySet_PostHoldCompleted As PySet_PostHoldCompletedEventHandler
        
        Public Event PySet_PostCompleteCompleted As PySet_PostCompleteCompletedEventHandler
        
        Public Event PySet_GetByIdCompleted As PySet_GetByIdCompletedEventHandler
        
        Public Event PySet_ProcessByIdCompleted As PySet_ProcessByIdCompletedEventHandler
        
        Public Event PySetList_GetByCoGUIDCompleted As PySetList_GetByCoGUIDCompletedEventHandler
        
        Public Event PySet_SetStatusAndAvailabilityCompleted As PySet_SetStatusAndAvailabilityCompletedEventHandler
        
        Public Event PySet_GetAvailabilityCompleted As PySet_GetAvailabilityCompletedEventHandler
        
        Public Event PySet_GetStatusCompleted As PySet_GetStatusCompletedEventHandler
        
        Public Event PySet_DeleteCompleted As PySet_DeleteCompletedEventHandler
        
        Public Event PySet_EnumsCompleted As PySet_EnumsCompletedEventHandler
        
        ''' <summary>
        ''' The EmSet_ events parallel the PySet_ suffixes but remain separate events and handler
        ''' types, so handlers written for one group must be attached again for the other.
        ''' </summary>
        Public Event EmSet_PostCompleteCompleted As EmSet_PostCompleteCompletedEventHandler
        
        Public Event EmSet_PostHoldCompleted As EmSet_PostHoldCompletedEventHandler
        
        Public Event EmSet_GetByIdCompleted As EmSet_GetByIdCompletedEventHandler
        
        Public Event EmSet_ProcessByIdCompleted As EmSet_ProcessByIdCompletedEventHandler
        
        Public Event EmSetList_GetByCoGUIDCompleted As EmSetList_GetByCoGUIDCompletedEventHandler
        
        Public Event EmSet_SetStatusAndAvailabilityCompleted As EmSet_SetStatusAndAvailabilityCompletedEventHandler
        
        Public Event EmSet_GetAvailabilityCompleted As EmSet_GetAvailabilityCompletedEventHandler
        
        Public Event EmSet_GetStatusCompleted As EmSet_GetStatusCompletedEventHandler
        
        Public Event EmSet_DeleteCompleted As EmSet_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' The Rp_ events are two further separate events with their own handler types, declared
        ''' like the rest; subscribers attach to each by name in the same way as the other Completed
        ''' events above.
        ''' </summary>
        Public Event Rp_SaveCompleted As Rp_SaveCompletedEventHandler
        
        Public Event Rp_GetByIdCompleted As Rp_GetByIdCompletedEventHandler
        
    End Class
    
End Namespace
