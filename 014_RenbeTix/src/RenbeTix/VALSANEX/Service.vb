' Sends requests to a SOAP service and turns each reply into a typed value, through one client
' class derived from SoapHttpClientProtocol. Every operation names itself by the same string in
' its blocking, Begin/End and event-based forms. It packs its arguments into an Object array in
' signature order and reads its return value from the first element of the Object array that comes
' back. An event-based call goes from InvokeAsync to a cached SendOrPostCallback field, then to a
' private completion method that wraps the InvokeCompletedEventArgs into typed arguments and
' raises the public Completed event. The address and the credential choice are shared by all
' operations: the constructor loads the address from settings, and the shadowing Url and
' UseDefaultCredentials properties, with a private flag, decide whether moving from a local
' development address to a remote one switches default credentials off.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel

Namespace RenbeTix.VALSANEX
    
    ''' <summary>
    ''' Client for the ServiceSoap binding. Each service operation appears in five forms: a blocking
    ''' call, a Begin method, an End method, an Async overload without state, and an Async overload
    ''' with state. One instance holds one address and one set of credentials. Event-based calls
    ''' report back through the events declared on this instance. DesignerCategory "code" keeps the
    ''' designer from opening the class as a component surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached callback per operation. It is created on the first event-based call and
        ''' reused afterwards, so repeated calls do not build a new delegate each time. Only the
        ''' matching Async method writes each of these fields.
        ''' </summary>
        Private AboutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' GetVersionAsync fills this with a delegate to OnGetVersionOperationCompleted. It stays
        ''' Nothing in a program that uses only GetVersion or its Begin/End pair.
        ''' </summary>
        Private GetVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnExposeOperationCompleted once ExposeAsync has run. One delegate serves every
        ''' Expose call, so completions are told apart only by their userState.
        ''' </summary>
        Private ExposeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Nothing in this class clears this field, so after the first event-based admin log-in it
        ''' lives as long as the instance.
        ''' </summary>
        Private User_LogInAdminOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for User_LogInPayrollAsync. The blocking and Begin forms of the
        ''' payroll log-in never read it.
        ''' </summary>
        Private User_LogInPayrollOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for the company variant of the payroll log-in, whose completion carries
        ''' an Integer rather than a cUser.
        ''' </summary>
        Private User_LogInPayroll_CompanyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set on the first User_LogInEndUserAsync call. Its target receives the untyped
        ''' InvokeCompletedEventArgs and turns it into User_LogInEndUserCompletedEventArgs.
        ''' </summary>
        Private User_LogInEndUserOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' One delegate, reused by every User_VerifyPasswordAsync call on this instance, including
        ''' calls that overlap in time.
        ''' </summary>
        Private User_VerifyPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used by User_LogOutAsync. Its target raises the completion with arguments that carry no
        ''' result, because log-out returns no value.
        ''' </summary>
        Private User_LogOutOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for User_CheckSessionAsync, whose completion carries the Boolean session answer.
        ''' </summary>
        Private User_CheckSessionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Customer_SaveAsync writes this once. Later calls find it set and skip the AddressOf.
        ''' </summary>
        Private Customer_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for Customer_LoadAsync. The loaded cCustomer reaches handlers through the
        ''' event, never through this field.
        ''' </summary>
        Private Customer_LoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by Customer_GetListAsync and bound to OnCustomer_GetListOperationCompleted on this
        ''' instance.
        ''' </summary>
        Private Customer_GetListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_GetIdAsync, whose completion carries the Integer id.
        ''' </summary>
        Private Company_GetIdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_LoadAsync. It stays Nothing until that method first runs.
        ''' </summary>
        Private Company_LoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_SaveAsync. Its target forwards the Result reply to
        ''' Company_SaveCompleted.
        ''' </summary>
        Private Company_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_GetSkinAsync, shared by all skin requests in flight on this instance.
        ''' </summary>
        Private Company_GetSkinOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_SaveClockOptionAsync. The Boolean answer travels through the event,
        ''' not through this field.
        ''' </summary>
        Private Company_SaveClockOptionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_SaveSettingAsync, created when the first settings array is sent by the
        ''' event-based form.
        ''' </summary>
        Private Company_SaveSettingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Company_GetSettingAsync, bound to OnCompany_GetSettingOperationCompleted.
        ''' </summary>
        Private Company_GetSettingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_GetEmployeeListAsync. Every list request reuses this one delegate.
        ''' </summary>
        Private Employee_GetEmployeeListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_GetRecipientListAsync. It is separate from the employee-list field
        ''' even though both replies are cListItem arrays.
        ''' </summary>
        Private Employee_GetRecipientListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_GetStatusBoardListAsync.
        ''' </summary>
        Private Employee_GetStatusBoardListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_LoadFromGUIDAsync, the text-keyed employee load.
        ''' </summary>
        Private Employee_LoadFromGUIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_LoadFromIDAsync, the number-keyed employee load. Its completion path
        ''' is separate from the text-keyed one.
        ''' </summary>
        Private Employee_LoadFromIDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_SaveAsync, whose completion carries a Result.
        ''' </summary>
        Private Employee_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_GetNameAsync, whose completion carries a String.
        ''' </summary>
        Private Employee_GetNameOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_GetMustChangePasswordAsync, whose completion carries a Boolean.
        ''' </summary>
        Private Employee_GetMustChangePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_SetPasswordAsync.
        ''' </summary>
        Private Employee_SetPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_UserNameIsInUseAsync.
        ''' </summary>
        Private Employee_UserNameIsInUseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Employee_ResetHasMessagePendingAsync.
        ''' </summary>
        Private Employee_ResetHasMessagePendingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The field name keeps the single-e spelling of the load operation, matching the Async and
        ''' callback names that use it.
        ''' </summary>
        Private EmployeState_LoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for EmployeeState_SaveAsync. The spelling matches the save operation, not the load
        ''' field above.
        ''' </summary>
        Private EmployeeState_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Punch_SaveAsync, whose completion carries the Integer returned by the save.
        ''' </summary>
        Private Punch_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Punch_GetAsync.
        ''' </summary>
        Private Punch_GetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Punch_GetTimeSheetAsync, the three-argument timesheet request.
        ''' </summary>
        Private Punch_GetTimeSheetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for MessageBody_SaveAsync.
        ''' </summary>
        Private MessageBody_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Message_SaveAsync. It is separate from the body-save field, so the two
        ''' completions raise different events.
        ''' </summary>
        Private Message_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Message_GetAsync.
        ''' </summary>
        Private Message_GetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Message_GetListByIdEmployeeAsync.
        ''' </summary>
        Private Message_GetListByIdEmployeeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Message_AcknowledgeAsync.
        ''' </summary>
        Private Message_AcknowledgeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Message_DeleteAsync, the two-id delete.
        ''' </summary>
        Private Message_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Group_GetAsync.
        ''' </summary>
        Private Group_GetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Group_SaveAsync, whose completion carries an Integer.
        ''' </summary>
        Private Group_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Group_GetListAsync.
        ''' </summary>
        Private Group_GetListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Group_DeleteAsync.
        ''' </summary>
        Private Group_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Report_SignOnSummaryAsync, the one report call that returns rows instead of a
        ''' Boolean.
        ''' </summary>
        Private Report_SignOnSummaryOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Report_PasswordListAsync.
        ''' </summary>
        Private Report_PasswordListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Report_StatusAsync.
        ''' </summary>
        Private Report_StatusOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Report_MessagesAsync, the name-then-id report call.
        ''' </summary>
        Private Report_MessagesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Report_DeleteAsync.
        ''' </summary>
        Private Report_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Rules_GetAddressRuleListAsync.
        ''' </summary>
        Private Rules_GetAddressRuleListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Rules_AddressRule_LoadAsync.
        ''' </summary>
        Private Rules_AddressRule_LoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Rules_AddressRule_SaveAsync.
        ''' </summary>
        Private Rules_AddressRule_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Rules_AddressRule_DeleteAsync.
        ''' </summary>
        Private Rules_AddressRule_DeleteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Role_LoadAsync.
        ''' </summary>
        Private Role_LoadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Role_SaveAsync.
        ''' </summary>
        Private Role_SaveOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Roles_GetRoleListAsync. The field name keeps the plural prefix of the
        ''' operation.
        ''' </summary>
        Private Roles_GetRoleListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Schedule_GetDayAsync.
        ''' </summary>
        Private Schedule_GetDayOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Schedule_SaveDayAsync.
        ''' </summary>
        Private Schedule_SaveDayOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cache for Schedule_Get42DaysAsync, the last of the per-operation callback fields.
        ''' </summary>
        Private Schedule_Get42DaysOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has decided about credentials, or when the starting address was not
        ''' local. While it is False, the Url setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The address comes from application settings, so the endpoint can change without a
        ''' rebuild. The Url assignment runs through the shadowing setter while the flag is still
        ''' False.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the protocol object exists before the shadowing
            ' Url setter below reads MyBase.Url.
            MyBase.New
            ' While the base still holds no address, the shadowing setter's first test is False
            ' and the setter only stores the value. The new address is not parsed there, but the
            ' local test on the next line parses it, so an address that is not absolute makes the
            ' constructor throw.
            Me.Url = Global.My.MySettings.Default.N09P_VALSANEX_Service
            ' A local development address gets the current Windows identity. This is the setting
            ' the Url setter undoes when the address later moves to a remote host.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This line must come after the one above. The shadowing UseDefaultCredentials
                ' setter has just set the flag to True, and resetting it here marks the
                ' credentials as automatic, so a later move to a remote address can switch them
                ' off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a remote starting address, the credentials stay as the base class set them.
                ' The choice is marked fixed, so no later Url change alters it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property instead of overriding it. Code that holds this object
        ''' through a SoapHttpClientProtocol reference sets the base Url directly and skips the
        ''' credential check in this setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading from MyBase means this getter and a base-typed reference always report
                ' the same address. Only setting differs between the two.
                Return MyBase.Url
            End Get
            Set
                ' The old address is read from MyBase.Url before the assignment below, so the test
                ' sees the change from old to new. Default credentials are switched off only when
                ' all three conditions hold: the old address was local, the caller never set
                ' UseDefaultCredentials, and the new address is remote. Example: moving from
                ' localhost on 8080 to a remote host drops the Windows identity the constructor
                ' turned on. Moving back to localhost does not turn it on again.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes through MyBase so the explicit-set flag stays False. Going
                    ' through Me.UseDefaultCredentials would mark the choice as the caller's and
                    ' block every later automatic change.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes last. If it ran before the check above, the test would
                ' compare the new address with itself.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This property also uses Shadows, so the flag is raised only when the value is set
        ''' through this type, not through a base-typed reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' The flag has no effect on what is reported. Only the setter path differs from
                ' the base property.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any value, True or False, marks the choice as explicit. Setting False here also
                ' stops the Url setter from changing credentials later.
                MyBase.UseDefaultCredentials = value
                ' From here on, the Url setter leaves the credential choice alone, whatever
                ' addresses follow.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' The Completed events are raised only for calls started through the matching Async
        ''' method. Blocking calls and Begin/End calls never raise them. When no handler is
        ''' attached, the completion is dropped, including any error it carries.
        ''' </summary>
        Public Event AboutCompleted As AboutCompletedEventHandler
        
        ''' <summary>
        ''' Raised only from OnGetVersionOperationCompleted. The String reply sits in the Results
        ''' array handed to GetVersionCompletedEventArgs.
        ''' </summary>
        Public Event GetVersionCompleted As GetVersionCompletedEventHandler
        
        ''' <summary>
        ''' Fires once for each ExposeAsync call that finishes, fails or is cancelled, provided a
        ''' handler is attached at that moment.
        ''' </summary>
        Public Event ExposeCompleted As ExposeCompletedEventHandler
        
        ''' <summary>
        ''' Handlers receive the outcome of a User_LogInAdminAsync call inside the typed arguments,
        ''' with any Error alongside.
        ''' </summary>
        Public Event User_LogInAdminCompleted As User_LogInAdminCompletedEventHandler
        
        ''' <summary>
        ''' Raised on the synchronization context that was current when User_LogInPayrollAsync was
        ''' called.
        ''' </summary>
        Public Event User_LogInPayrollCompleted As User_LogInPayrollCompletedEventHandler
        
        ''' <summary>
        ''' The backing field is read only at completion, so a handler added after the call starts
        ''' still receives this result.
        ''' </summary>
        Public Event User_LogInPayroll_CompanyCompleted As User_LogInPayroll_CompanyCompletedEventHandler
        
        ''' <summary>
        ''' Nothing stores finished results, so a handler attached after this event fires never sees
        ''' that completion.
        ''' </summary>
        Public Event User_LogInEndUserCompleted As User_LogInEndUserCompletedEventHandler
        
        ''' <summary>
        ''' With several checks in flight, a distinct userState per call is the only way to match a
        ''' reply to the employee that was checked.
        ''' </summary>
        Public Event User_VerifyPasswordCompleted As User_VerifyPasswordCompletedEventHandler
        
        ''' <summary>
        ''' The one event here whose arguments have no result part, because the log-out operation
        ''' returns nothing.
        ''' </summary>
        Public Event User_LogOutCompleted As User_LogOutCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean session answer. When Error is set, that answer does not describe the
        ''' session.
        ''' </summary>
        Public Event User_CheckSessionCompleted As User_CheckSessionCompletedEventHandler
        
        ''' <summary>
        ''' With several saves in flight, UserState is the only link back to the customer that was
        ''' sent.
        ''' </summary>
        Public Event Customer_SaveCompleted As Customer_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the loaded cCustomer, which may be Nothing.
        ''' </summary>
        Public Event Customer_LoadCompleted As Customer_LoadCompletedEventHandler
        
        ''' <summary>
        ''' Carries the customer array for the requested sort method.
        ''' </summary>
        Public Event Customer_GetListCompleted As Customer_GetListCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer id looked up from the text key.
        ''' </summary>
        Public Event Company_GetIdCompleted As Company_GetIdCompletedEventHandler
        
        ''' <summary>
        ''' Carries the loaded cCompany.
        ''' </summary>
        Public Event Company_LoadCompleted As Company_LoadCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of a Company_SaveAsync call.
        ''' </summary>
        Public Event Company_SaveCompleted As Company_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the cCompanySkin reply for one company id.
        ''' </summary>
        Public Event Company_GetSkinCompleted As Company_GetSkinCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean reply of the clock-option save.
        ''' </summary>
        Public Event Company_SaveClockOptionCompleted As Company_SaveClockOptionCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of saving a settings array.
        ''' </summary>
        Public Event Company_SaveSettingCompleted As Company_SaveSettingCompletedEventHandler
        
        ''' <summary>
        ''' Carries the settings array the server sent back.
        ''' </summary>
        Public Event Company_GetSettingCompleted As Company_GetSettingCompletedEventHandler
        
        ''' <summary>
        ''' Carries the employee cListItem array.
        ''' </summary>
        Public Event Employee_GetEmployeeListCompleted As Employee_GetEmployeeListCompletedEventHandler
        
        ''' <summary>
        ''' Carries the recipient cListItem array. It is a separate event from the employee list, so
        ''' handlers for one are not called for the other.
        ''' </summary>
        Public Event Employee_GetRecipientListCompleted As Employee_GetRecipientListCompletedEventHandler
        
        ''' <summary>
        ''' Carries the status-board items.
        ''' </summary>
        Public Event Employee_GetStatusBoardListCompleted As Employee_GetStatusBoardListCompletedEventHandler
        
        ''' <summary>
        ''' Carries the cEmployee loaded by text key.
        ''' </summary>
        Public Event Employee_LoadFromGUIDCompleted As Employee_LoadFromGUIDCompletedEventHandler
        
        ''' <summary>
        ''' Carries the cEmployee loaded by numeric id.
        ''' </summary>
        Public Event Employee_LoadFromIDCompleted As Employee_LoadFromIDCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of an employee save.
        ''' </summary>
        Public Event Employee_SaveCompleted As Employee_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the String name, which may be Nothing.
        ''' </summary>
        Public Event Employee_GetNameCompleted As Employee_GetNameCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean must-change flag.
        ''' </summary>
        Public Event Employee_GetMustChangePasswordCompleted As Employee_GetMustChangePasswordCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of a password change.
        ''' </summary>
        Public Event Employee_SetPasswordCompleted As Employee_SetPasswordCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of the user-name check.
        ''' </summary>
        Public Event Employee_UserNameIsInUseCompleted As Employee_UserNameIsInUseCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of clearing the pending-message state.
        ''' </summary>
        Public Event Employee_ResetHasMessagePendingCompleted As Employee_ResetHasMessagePendingCompletedEventHandler
        
        ''' <summary>
        ''' The event name keeps the single-e spelling of the load operation.
        ''' </summary>
        Public Event EmployeState_LoadCompleted As EmployeState_LoadCompletedEventHandler
        
        ''' <summary>
        ''' The event name keeps the double-e spelling of the save operation.
        ''' </summary>
        Public Event EmployeeState_SaveCompleted As EmployeeState_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer returned by a punch save.
        ''' </summary>
        Public Event Punch_SaveCompleted As Punch_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries one cPunch.
        ''' </summary>
        Public Event Punch_GetCompleted As Punch_GetCompletedEventHandler
        
        ''' <summary>
        ''' Carries the timesheet array.
        ''' </summary>
        Public Event Punch_GetTimeSheetCompleted As Punch_GetTimeSheetCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer returned by a message-body save.
        ''' </summary>
        Public Event MessageBody_SaveCompleted As MessageBody_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer returned by a message save.
        ''' </summary>
        Public Event Message_SaveCompleted As Message_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries one cMessage.
        ''' </summary>
        Public Event Message_GetCompleted As Message_GetCompletedEventHandler
        
        ''' <summary>
        ''' Carries the message array for one employee.
        ''' </summary>
        Public Event Message_GetListByIdEmployeeCompleted As Message_GetListByIdEmployeeCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of an acknowledgement.
        ''' </summary>
        Public Event Message_AcknowledgeCompleted As Message_AcknowledgeCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of a two-id message delete.
        ''' </summary>
        Public Event Message_DeleteCompleted As Message_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' Carries one cGroup.
        ''' </summary>
        Public Event Group_GetCompleted As Group_GetCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer returned by a group save.
        ''' </summary>
        Public Event Group_SaveCompleted As Group_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the group array.
        ''' </summary>
        Public Event Group_GetListCompleted As Group_GetListCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of a group delete.
        ''' </summary>
        Public Event Group_DeleteCompleted As Group_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' Carries the sign-on summary rows.
        ''' </summary>
        Public Event Report_SignOnSummaryCompleted As Report_SignOnSummaryCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean password-list report answer.
        ''' </summary>
        Public Event Report_PasswordListCompleted As Report_PasswordListCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean status report answer.
        ''' </summary>
        Public Event Report_StatusCompleted As Report_StatusCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean message report answer.
        ''' </summary>
        Public Event Report_MessagesCompleted As Report_MessagesCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Boolean report-delete answer.
        ''' </summary>
        Public Event Report_DeleteCompleted As Report_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' Carries the address-rule cListItem array.
        ''' </summary>
        Public Event Rules_GetAddressRuleListCompleted As Rules_GetAddressRuleListCompletedEventHandler
        
        ''' <summary>
        ''' Carries one cAddressRule.
        ''' </summary>
        Public Event Rules_AddressRule_LoadCompleted As Rules_AddressRule_LoadCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer returned by an address-rule save.
        ''' </summary>
        Public Event Rules_AddressRule_SaveCompleted As Rules_AddressRule_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Reports the Result of an address-rule delete.
        ''' </summary>
        Public Event Rules_AddressRule_DeleteCompleted As Rules_AddressRule_DeleteCompletedEventHandler
        
        ''' <summary>
        ''' Carries one cRole.
        ''' </summary>
        Public Event Role_LoadCompleted As Role_LoadCompletedEventHandler
        
        ''' <summary>
        ''' Carries the Integer returned by a role save.
        ''' </summary>
        Public Event Role_SaveCompleted As Role_SaveCompletedEventHandler
        
        ''' <summary>
        ''' Carries the role cListItem array.
        ''' </summary>
        Public Event Roles_GetRoleListCompleted As Roles_GetRoleListCompletedEventHandler
        
        ''' <summary>
        ''' Carries one cScheduleDay.
        ''' </summary>
        Public Event Schedule_GetDayCompleted As Schedule_GetDayCompletedEventHandler
        
        ''' <summary>
        ''' Carries the cScheduleDay the server returned from a save.
        ''' </summary>
        Public Event Schedule_SaveDayCompleted As Schedule_SaveDayCompletedEventHandler
        
        ''' <summary>
        ''' Carries the array of schedule days, the last of the Completed events.
        ''' </summary>
        Public Event Schedule_Get42DaysCompleted As Schedule_Get42DaysCompletedEventHandler
        
        ''' <summary>
        ''' The SOAP action and namespaces here, the Invoke string, and the method name must agree
        ''' with each other and with the server. Invoke finds this attribute by the method name it
        ''' is given, so renaming the method without the string breaks every call. Wrapped literal
        ''' style puts each parameter in an element named after that parameter, which makes
        ''' parameter names part of the wire format as well.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/About", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function About() As String()
            ' New Object(-1) {} is an empty argument array. An upper bound of -1 means zero
            ' elements, which matches an operation that takes no parameters.
            Dim results() As Object = Me.Invoke("About", New Object(-1) {})
            ' The first element holds the return value. A server fault is thrown as an exception
            ' from Invoke and never reaches this cast.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Begin starts the request and returns at once. The callback is not guaranteed to run on
        ''' the thread that called Begin, so Windows Forms controls must not be touched from it
        ''' directly.
        ''' </summary>
        Public Function BeginAbout(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same empty argument array as the blocking form is passed. asyncState is stored
            ' on the returned IAsyncResult and comes back through its AsyncState property, not
            ' through any event.
            Return Me.BeginInvoke("About", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This method must receive the IAsyncResult that BeginAbout returned. It blocks while the
        ''' call is still running and rethrows any failure from the request.
        ''' </summary>
        Public Function EndAbout(ByVal asyncResult As System.IAsyncResult) As String()
            ' EndInvoke returns the same kind of results array that Invoke returns, with the
            ' return value first.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The cast matches the blocking About, so both forms return the same String() or
            ' Nothing for a given reply.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Shorthand for the overload below with Nothing as the state. A Completed handler then
        ''' sees Nothing in UserState and cannot tell concurrent About calls apart.
        ''' </summary>
        Public Overloads Sub AboutAsync()
            Me.AboutAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created once and kept in the field. InvokeAsync captures the current
        ''' synchronization context, so in Windows Forms the completion is posted back to the thread
        ''' that started this call.
        ''' </summary>
        Public Overloads Sub AboutAsync(ByVal userState As Object)
            ' The test and the assignment are not locked. Two threads racing here each store a
            ' delegate to the same method on this instance, so the outcome is the same.
            If (Me.AboutOperationCompleted Is Nothing) Then
                Me.AboutOperationCompleted = AddressOf Me.OnAboutOperationCompleted
            End If
            ' InvokeAsync returns at once. The reply, error or cancellation later arrives at
            ' OnAboutOperationCompleted with the userState given here.
            Me.InvokeAsync("About", New Object(-1) {}, Me.AboutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The parameter is typed Object because SendOrPostCallback passes a single untyped
        ''' argument. The cast below restores the InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnAboutOperationCompleted(ByVal arg As Object)
            ' AboutCompletedEvent is the hidden backing field Visual Basic declares for the
            ' AboutCompleted event. It is Nothing when no handler is attached, and in that case
            ' the result is discarded here.
            If (Not (Me.AboutCompletedEvent) Is Nothing) Then
                ' The framework passes InvokeCompletedEventArgs to this callback. Results, Error,
                ' Cancelled and UserState are passed on to the typed event arguments in that
                ' order.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Me is passed as the sender, so a handler attached to several Service instances
                ' can tell which one finished.
                RaiseEvent AboutCompleted(Me, New AboutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments, one String back. The action string, the text passed to Invoke, BeginInvoke
        ''' and InvokeAsync, and the method name all read GetVersion, so they change together or not
        ''' at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion() As String
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            ' A missing reply element leaves results(0) as Nothing, and the String cast keeps it
            ' Nothing instead of making an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetVersion(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns as soon as the request is started. The IAsyncResult is the only thing
            ' EndGetVersion accepts to collect this reply.
            Return Me.BeginInvoke("GetVersion", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetVersion(ByVal asyncResult As System.IAsyncResult) As String
            ' If the call is still running, EndInvoke waits. A failure during the call is thrown
            ' here, not from BeginGetVersion.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetVersionAsync()
            ' Passing through the overload below means the callback caching there covers both
            ' entry points.
            Me.GetVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetVersionAsync(ByVal userState As Object)
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                ' AddressOf binds to this instance, so the completion runs on the same Service
                ' object that started the call.
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            Me.InvokeAsync("GetVersion", New Object(-1) {}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            ' This test only avoids building GetVersionCompletedEventArgs when nobody listens.
            ' RaiseEvent itself already does nothing when the backing field is Nothing.
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ae_Format is sent as the single wrapped element named ae_Format. Renaming the parameter
        ''' changes that element name on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Expose", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Expose(ByVal ae_Format As NameFormat) As Boolean
            ' The argument array has exactly one entry because Expose declares one parameter.
            ' Entries are paired with parameters by position, so the count must match the
            ' signature.
            Dim results() As Object = Me.Invoke("Expose", New Object() {ae_Format})
            ' A Nothing in results(0) would become False through CType, not an exception.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginExpose(ByVal ae_Format As NameFormat, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin form sends the same single-element array, so its request matches the
            ' blocking call.
            Return Me.BeginInvoke("Expose", New Object() {ae_Format}, callback, asyncState)
        End Function
        
        Public Function EndExpose(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The same Boolean cast is used, so a missing reply reads as False here too and cannot
            ' be told from a real False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ExposeAsync(ByVal ae_Format As NameFormat)
            Me.ExposeAsync(ae_Format, Nothing)
        End Sub
        
        Public Overloads Sub ExposeAsync(ByVal ae_Format As NameFormat, ByVal userState As Object)
            If (Me.ExposeOperationCompleted Is Nothing) Then
                Me.ExposeOperationCompleted = AddressOf Me.OnExposeOperationCompleted
            End If
            ' Each call gets a new array holding ae_Format, so overlapping ExposeAsync calls each
            ' send their own value.
            Me.InvokeAsync("Expose", New Object() {ae_Format}, Me.ExposeOperationCompleted, userState)
        End Sub
        
        Private Sub OnExposeOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExposeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments receive the whole Results array. The Boolean reply is its
                ' first element, as in the blocking form.
                RaiseEvent ExposeCompleted(Me, New ExposeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Signs in with as_Key alone. A cUser comes back, and Nothing passes through the cast
        ''' unchanged, so callers test for it before use.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_LogInAdmin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_LogInAdmin(ByVal as_Key As String) As cUser
            ' as_Key is not checked here. Nothing or an empty key goes to Invoke unchanged, and
            ' only the server decides what it means.
            Dim results() As Object = Me.Invoke("User_LogInAdmin", New Object() {as_Key})
            ' The cast to cUser is a reference conversion. A reply object of another type throws
            ' InvalidCastException instead of being converted.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_LogInAdmin(ByVal as_Key As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The callback runs when the call finishes, but the cUser is obtained only by passing
            ' this IAsyncResult to EndUser_LogInAdmin.
            Return Me.BeginInvoke("User_LogInAdmin", New Object() {as_Key}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This method must receive the IAsyncResult from BeginUser_LogInAdmin. It rethrows any
        ''' server fault.
        ''' </summary>
        Public Function EndUser_LogInAdmin(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same reference cast as the blocking form. A Nothing reply comes back as Nothing.
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_LogInAdminAsync(ByVal as_Key As String)
            Me.User_LogInAdminAsync(as_Key, Nothing)
        End Sub
        
        Public Overloads Sub User_LogInAdminAsync(ByVal as_Key As String, ByVal userState As Object)
            If (Me.User_LogInAdminOperationCompleted Is Nothing) Then
                Me.User_LogInAdminOperationCompleted = AddressOf Me.OnUser_LogInAdminOperationCompleted
            End If
            ' The cached delegate is shared between calls. The one-element argument array is new
            ' for each call.
            Me.InvokeAsync("User_LogInAdmin", New Object() {as_Key}, Me.User_LogInAdminOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no handler attached, a failed admin sign-in goes unreported.
        ''' </summary>
        Private Sub OnUser_LogInAdminOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_LogInAdminCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' This callback forwards Error without looking at it, so a failed sign-in still
                ' reaches the handler, which has to check Error before reading the user.
                RaiseEvent User_LogInAdminCompleted(Me, New User_LogInAdminCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The values in the array below follow the signature: customer number first, then
        ''' password. Swapping them pairs each value with the wrong element and type, and the
        ''' serializer rejects or misplaces it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_LogInPayroll", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_LogInPayroll(ByVal ai_CustomerNumber As Integer, ByVal as_Password As String) As cUser
            ' ai_CustomerNumber is boxed as an Integer. Nothing here rejects 0 or a negative
            ' number, so any value is sent.
            Dim results() As Object = Me.Invoke("User_LogInPayroll", New Object() {ai_CustomerNumber, as_Password})
            ' A cUser or Nothing comes back. A reply of another type throws InvalidCastException
            ' at this cast.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_LogInPayroll(ByVal ai_CustomerNumber As Integer, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two-element array as the blocking call, customer number first, so the Begin
            ' form produces the same request.
            Return Me.BeginInvoke("User_LogInPayroll", New Object() {ai_CustomerNumber, as_Password}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This method pairs only with BeginUser_LogInPayroll. It blocks until that call finishes.
        ''' </summary>
        Public Function EndUser_LogInPayroll(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form applies the same cUser cast to the first element that EndInvoke
            ' returns.
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_LogInPayrollAsync(ByVal ai_CustomerNumber As Integer, ByVal as_Password As String)
            Me.User_LogInPayrollAsync(ai_CustomerNumber, as_Password, Nothing)
        End Sub
        
        Public Overloads Sub User_LogInPayrollAsync(ByVal ai_CustomerNumber As Integer, ByVal as_Password As String, ByVal userState As Object)
            If (Me.User_LogInPayrollOperationCompleted Is Nothing) Then
                Me.User_LogInPayrollOperationCompleted = AddressOf Me.OnUser_LogInPayrollOperationCompleted
            End If
            ' The two values are in the same order as in the blocking call. A different order here
            ' alone would send other elements than the other two forms.
            Me.InvokeAsync("User_LogInPayroll", New Object() {ai_CustomerNumber, as_Password}, Me.User_LogInPayrollOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_LogInPayrollOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_LogInPayrollCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is passed on, not acted on, so a rejected payroll log-in reaches handlers
                ' as a normal completion with Error set.
                RaiseEvent User_LogInPayrollCompleted(Me, New User_LogInPayrollCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer, unlike the log-in calls that return cUser. If results(0) were
        ''' Nothing, CType would give 0 rather than throw.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_LogInPayroll_Company", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_LogInPayroll_Company(ByVal as_RemoteGUID As String) As Integer
            ' as_RemoteGUID is sent as text and not parsed as a Guid here, so a malformed value
            ' reaches the server as typed.
            Dim results() As Object = Me.Invoke("User_LogInPayroll_Company", New Object() {as_RemoteGUID})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginUser_LogInPayroll_Company(ByVal as_RemoteGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single text argument as the blocking form. The Integer is read later by
            ' EndUser_LogInPayroll_Company.
            Return Me.BeginInvoke("User_LogInPayroll_Company", New Object() {as_RemoteGUID}, callback, asyncState)
        End Function
        
        Public Function EndUser_LogInPayroll_Company(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form repeats the Integer conversion, so a missing value gives 0 here as
            ' well. A caller that treats 0 as a real company id cannot tell the two cases apart.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub User_LogInPayroll_CompanyAsync(ByVal as_RemoteGUID As String)
            Me.User_LogInPayroll_CompanyAsync(as_RemoteGUID, Nothing)
        End Sub
        
        Public Overloads Sub User_LogInPayroll_CompanyAsync(ByVal as_RemoteGUID As String, ByVal userState As Object)
            If (Me.User_LogInPayroll_CompanyOperationCompleted Is Nothing) Then
                Me.User_LogInPayroll_CompanyOperationCompleted = AddressOf Me.OnUser_LogInPayroll_CompanyOperationCompleted
            End If
            ' The Integer result reaches User_LogInPayroll_CompanyCompleted through the typed
            ' event arguments built in the callback below.
            Me.InvokeAsync("User_LogInPayroll_Company", New Object() {as_RemoteGUID}, Me.User_LogInPayroll_CompanyOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_LogInPayroll_CompanyOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_LogInPayroll_CompanyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over. The Integer sits in its first element.
                RaiseEvent User_LogInPayroll_CompanyCompleted(Me, New User_LogInPayroll_CompanyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four arguments in a fixed order: company id, user name, password, caller address text.
        ''' Each of the three entry points below builds its own array, and all of them must keep
        ''' this order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_LogInEndUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_LogInEndUser(ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String, ByVal as_IpAddress As String) As cUser
            ' One Integer followed by three Strings. The compiler would not catch a swap among the
            ' three strings, and the server would then receive the user name in the password
            ' element or the reverse.
            Dim results() As Object = Me.Invoke("User_LogInEndUser", New Object() {ai_IdCompany, as_UserName, as_Password, as_IpAddress})
            ' Reference cast to cUser. A Nothing reply passes through unchanged.
            Return CType(results(0),cUser)
        End Function
        
        Public Function BeginUser_LogInEndUser(ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String, ByVal as_IpAddress As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin form repeats the four-value array, so any edit to the order in one form
            ' has to be made in the other two as well.
            Return Me.BeginInvoke("User_LogInEndUser", New Object() {ai_IdCompany, as_UserName, as_Password, as_IpAddress}, callback, asyncState)
        End Function
        
        Public Function EndUser_LogInEndUser(ByVal asyncResult As System.IAsyncResult) As cUser
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cUser cast as the blocking form, applied to the array EndInvoke returns.
            Return CType(results(0),cUser)
        End Function
        
        Public Overloads Sub User_LogInEndUserAsync(ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String, ByVal as_IpAddress As String)
            ' All four values are forwarded unchanged. Only the state is added, as Nothing.
            Me.User_LogInEndUserAsync(ai_IdCompany, as_UserName, as_Password, as_IpAddress, Nothing)
        End Sub
        
        Public Overloads Sub User_LogInEndUserAsync(ByVal ai_IdCompany As Integer, ByVal as_UserName As String, ByVal as_Password As String, ByVal as_IpAddress As String, ByVal userState As Object)
            If (Me.User_LogInEndUserOperationCompleted Is Nothing) Then
                Me.User_LogInEndUserOperationCompleted = AddressOf Me.OnUser_LogInEndUserOperationCompleted
            End If
            ' The array must keep the four-value order of the signature.
            Me.InvokeAsync("User_LogInEndUser", New Object() {ai_IdCompany, as_UserName, as_Password, as_IpAddress}, Me.User_LogInEndUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no handler attached, a failed end-user sign-in goes unreported.
        ''' </summary>
        Private Sub OnUser_LogInEndUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_LogInEndUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The end-user outcome, failed or not, is forwarded with Error, Cancelled and
                ' UserState exactly as the framework supplied them.
                RaiseEvent User_LogInEndUserCompleted(Me, New User_LogInEndUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Checks a password for one employee id and reports through Result rather than Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_VerifyPassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_VerifyPassword(ByVal ai_IdEmployee As Integer, ByVal as_Password As String) As Result
            ' Employee id first, password second. Both are sent exactly as passed, with no
            ' trimming or empty check here.
            Dim results() As Object = Me.Invoke("User_VerifyPassword", New Object() {ai_IdEmployee, as_Password})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginUser_VerifyPassword(ByVal ai_IdEmployee As Integer, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two values in the same order as the blocking form.
            Return Me.BeginInvoke("User_VerifyPassword", New Object() {ai_IdEmployee, as_Password}, callback, asyncState)
        End Function
        
        Public Function EndUser_VerifyPassword(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Returns the Result in the first element, the same value the blocking form yields for
            ' the same reply.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub User_VerifyPasswordAsync(ByVal ai_IdEmployee As Integer, ByVal as_Password As String)
            Me.User_VerifyPasswordAsync(ai_IdEmployee, as_Password, Nothing)
        End Sub
        
        Public Overloads Sub User_VerifyPasswordAsync(ByVal ai_IdEmployee As Integer, ByVal as_Password As String, ByVal userState As Object)
            If (Me.User_VerifyPasswordOperationCompleted Is Nothing) Then
                Me.User_VerifyPasswordOperationCompleted = AddressOf Me.OnUser_VerifyPasswordOperationCompleted
            End If
            ' Each call holds its password in its own argument array, so concurrent checks do not
            ' share arrays.
            Me.InvokeAsync("User_VerifyPassword", New Object() {ai_IdEmployee, as_Password}, Me.User_VerifyPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnUser_VerifyPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_VerifyPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A password check that failed on the wire reaches handlers with Error set and its
                ' userState intact.
                RaiseEvent User_VerifyPasswordCompleted(Me, New User_VerifyPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' There is no return value. The blocking form ignores the result array that Invoke
        ''' returns, and EndUser_LogOut only waits and rethrows.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_LogOut", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub User_LogOut()
            ' The results array is discarded. Success is the absence of an exception, and a SOAP
            ' fault surfaces from Invoke as a SoapException.
            Me.Invoke("User_LogOut", New Object(-1) {})
        End Sub
        
        Public Function BeginUser_LogOut(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' No arguments, matching the blocking form. EndUser_LogOut must still be called to see
            ' any failure.
            Return Me.BeginInvoke("User_LogOut", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This method waits for BeginUser_LogOut and rethrows any failure. There is no value to
        ''' return.
        ''' </summary>
        Public Sub EndUser_LogOut(ByVal asyncResult As System.IAsyncResult)
            ' Discarding EndInvoke's array loses nothing, because the operation has no return
            ' value. Its only output is an exception.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub User_LogOutAsync()
            Me.User_LogOutAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing a distinct userState lets CancelAsync single out this call among concurrent
        ''' ones.
        ''' </summary>
        Public Overloads Sub User_LogOutAsync(ByVal userState As Object)
            If (Me.User_LogOutOperationCompleted Is Nothing) Then
                Me.User_LogOutOperationCompleted = AddressOf Me.OnUser_LogOutOperationCompleted
            End If
            ' The completion reaches OnUser_LogOutOperationCompleted like any other operation,
            ' even though there is no value to carry.
            Me.InvokeAsync("User_LogOut", New Object(-1) {}, Me.User_LogOutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This callback drops Results entirely, unlike every other completion method here.
        ''' </summary>
        Private Sub OnUser_LogOutOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_LogOutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' User_LogOut returns nothing, so the plain AsyncCompletedEventArgs is used.
                ' Handlers get only Error, Cancelled and UserState.
                RaiseEvent User_LogOutCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no argument, so whatever identifies the session travels outside the
        ''' parameter list. After the Boolean cast, a False answer and a missing value look the
        ''' same.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/User_CheckSession", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function User_CheckSession() As Boolean
            ' An empty argument array: the session check sends no values of its own.
            Dim results() As Object = Me.Invoke("User_CheckSession", New Object(-1) {})
            ' In Visual Basic, CType of Nothing to Boolean yields False instead of throwing.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginUser_CheckSession(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty array. The Boolean answer is collected later through
            ' EndUser_CheckSession.
            Return Me.BeginInvoke("User_CheckSession", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndUser_CheckSession(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same Boolean cast as the blocking form, so on this path too a missing answer and a
            ' False answer look alike.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub User_CheckSessionAsync()
            Me.User_CheckSessionAsync(Nothing)
        End Sub
        
        Public Overloads Sub User_CheckSessionAsync(ByVal userState As Object)
            If (Me.User_CheckSessionOperationCompleted Is Nothing) Then
                Me.User_CheckSessionOperationCompleted = AddressOf Me.OnUser_CheckSessionOperationCompleted
            End If
            ' The empty array is built again for each call. Only the callback delegate is cached.
            Me.InvokeAsync("User_CheckSession", New Object(-1) {}, Me.User_CheckSessionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no handler attached, the session answer is dropped.
        ''' </summary>
        Private Sub OnUser_CheckSessionOperationCompleted(ByVal arg As Object)
            If (Not (Me.User_CheckSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer is inside Results. Error is forwarded as well, so a failed
                ' check also reaches handlers.
                RaiseEvent User_CheckSessionCompleted(Me, New User_CheckSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the whole cCustomer as one element. Its public members decide what gets
        ''' serialized.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_Save(ByVal ao_Customer As cCustomer) As Result
            ' ao_Customer is not checked for Nothing here. It goes into the array as is and is
            ' handed to the serializer.
            Dim results() As Object = Me.Invoke("Customer_Save", New Object() {ao_Customer})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginCustomer_Save(ByVal ao_Customer As cCustomer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same one-element array as the blocking form, so the same customer is sent.
            Return Me.BeginInvoke("Customer_Save", New Object() {ao_Customer}, callback, asyncState)
        End Function
        
        Public Function EndCustomer_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Result from the first element, as in the blocking form.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Customer_SaveAsync(ByVal ao_Customer As cCustomer)
            Me.Customer_SaveAsync(ao_Customer, Nothing)
        End Sub
        
        Public Overloads Sub Customer_SaveAsync(ByVal ao_Customer As cCustomer, ByVal userState As Object)
            If (Me.Customer_SaveOperationCompleted Is Nothing) Then
                Me.Customer_SaveOperationCompleted = AddressOf Me.OnCustomer_SaveOperationCompleted
            End If
            ' The customer is placed in a new array for this call. The callback delegate is the
            ' only thing shared between saves.
            Me.InvokeAsync("Customer_Save", New Object() {ao_Customer}, Me.Customer_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustomer_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Customer_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed save still raises Customer_SaveCompleted, with Error set, whenever a
                ' handler is attached.
                RaiseEvent Customer_SaveCompleted(Me, New Customer_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one customer by id. A Nothing reply passes through the cast unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_Load", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_Load(ByVal ai_Id As Integer) As cCustomer
            ' ai_Id is sent whatever its value. 0 or a negative id is not rejected here.
            Dim results() As Object = Me.Invoke("Customer_Load", New Object() {ai_Id})
            ' Reference cast to cCustomer. A reply of another type throws InvalidCastException.
            Return CType(results(0),cCustomer)
        End Function
        
        Public Function BeginCustomer_Load(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The single id travels in the Begin request exactly as in the blocking one.
            Return Me.BeginInvoke("Customer_Load", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndCustomer_Load(ByVal asyncResult As System.IAsyncResult) As cCustomer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cast as the blocking form, so a Nothing reply comes back as Nothing.
            Return CType(results(0),cCustomer)
        End Function
        
        Public Overloads Sub Customer_LoadAsync(ByVal ai_Id As Integer)
            Me.Customer_LoadAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Customer_LoadAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Customer_LoadOperationCompleted Is Nothing) Then
                Me.Customer_LoadOperationCompleted = AddressOf Me.OnCustomer_LoadOperationCompleted
            End If
            ' Overlapping loads for different ids each carry their own array. Use userState to
            ' match replies to ids.
            Me.InvokeAsync("Customer_Load", New Object() {ai_Id}, Me.Customer_LoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustomer_LoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.Customer_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The loaded customer, or Nothing, reaches handlers inside Results.
                RaiseEvent Customer_LoadCompleted(Me, New Customer_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ai_SortMethod is passed as a bare Integer, and this proxy does not check its range. The
        ''' returned array may be Nothing, and the cast lets that through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Customer_GetList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Customer_GetList(ByVal ai_SortMethod As Integer) As cCustomer()
            ' ai_SortMethod goes in as the single element. The server alone decides what each
            ' number means.
            Dim results() As Object = Me.Invoke("Customer_GetList", New Object() {ai_SortMethod})
            ' Reference cast to cCustomer(). The array is returned as deserialized, with no copy
            ' or sort here.
            Return CType(results(0),cCustomer())
        End Function
        
        Public Function BeginCustomer_GetList(ByVal ai_SortMethod As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The sort method travels in the Begin request the same way.
            Return Me.BeginInvoke("Customer_GetList", New Object() {ai_SortMethod}, callback, asyncState)
        End Function
        
        Public Function EndCustomer_GetList(ByVal asyncResult As System.IAsyncResult) As cCustomer()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same array cast as the blocking form. A Nothing reply comes back as Nothing.
            Return CType(results(0),cCustomer())
        End Function
        
        Public Overloads Sub Customer_GetListAsync(ByVal ai_SortMethod As Integer)
            Me.Customer_GetListAsync(ai_SortMethod, Nothing)
        End Sub
        
        Public Overloads Sub Customer_GetListAsync(ByVal ai_SortMethod As Integer, ByVal userState As Object)
            If (Me.Customer_GetListOperationCompleted Is Nothing) Then
                Me.Customer_GetListOperationCompleted = AddressOf Me.OnCustomer_GetListOperationCompleted
            End If
            ' Each call sends its own sort method. Results of overlapping calls can be told apart
            ' only by userState.
            Me.InvokeAsync("Customer_GetList", New Object() {ai_SortMethod}, Me.Customer_GetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustomer_GetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Customer_GetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array, or Nothing, reaches handlers inside Results with the request's
                ' userState.
                RaiseEvent Customer_GetListCompleted(Me, New Customer_GetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Maps as_RemoteGUID to an Integer id. The string is sent as given, with no format check
        ''' here. A Nothing in results(0) becomes 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_GetId", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_GetId(ByVal as_RemoteGUID As String) As Integer
            ' The text id is the only argument. It is passed as given, including Nothing.
            Dim results() As Object = Me.Invoke("Company_GetId", New Object() {as_RemoteGUID})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginCompany_GetId(ByVal as_RemoteGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The text id goes into the Begin request unparsed, as in the blocking form.
            Return Me.BeginInvoke("Company_GetId", New Object() {as_RemoteGUID}, callback, asyncState)
        End Function
        
        Public Function EndCompany_GetId(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form repeats the Integer conversion, so the asynchronous pair also returns 0
            ' when the reply carries no value.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Company_GetIdAsync(ByVal as_RemoteGUID As String)
            Me.Company_GetIdAsync(as_RemoteGUID, Nothing)
        End Sub
        
        Public Overloads Sub Company_GetIdAsync(ByVal as_RemoteGUID As String, ByVal userState As Object)
            If (Me.Company_GetIdOperationCompleted Is Nothing) Then
                Me.Company_GetIdOperationCompleted = AddressOf Me.OnCompany_GetIdOperationCompleted
            End If
            ' A new one-element array per call, so overlapping lookups each send their own key.
            Me.InvokeAsync("Company_GetId", New Object() {as_RemoteGUID}, Me.Company_GetIdOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_GetIdOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_GetIdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer id reaches handlers inside Results.
                RaiseEvent Company_GetIdCompleted(Me, New Company_GetIdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one company by id. Nothing passes through the cCompany cast unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_Load", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_Load(ByVal ai_Id As Integer) As cCompany
            ' The company id is boxed as the only argument, with no range check here.
            Dim results() As Object = Me.Invoke("Company_Load", New Object() {ai_Id})
            ' Reference cast to cCompany. Another reply type throws InvalidCastException.
            Return CType(results(0),cCompany)
        End Function
        
        Public Function BeginCompany_Load(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin form sends the same single id.
            Return Me.BeginInvoke("Company_Load", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndCompany_Load(ByVal asyncResult As System.IAsyncResult) As cCompany
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The same cast on the EndInvoke array, so Nothing passes through here too.
            Return CType(results(0),cCompany)
        End Function
        
        Public Overloads Sub Company_LoadAsync(ByVal ai_Id As Integer)
            Me.Company_LoadAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Company_LoadAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Company_LoadOperationCompleted Is Nothing) Then
                Me.Company_LoadOperationCompleted = AddressOf Me.OnCompany_LoadOperationCompleted
            End If
            ' The id is captured in a fresh array for this call.
            Me.InvokeAsync("Company_Load", New Object() {ai_Id}, Me.Company_LoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_LoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The cCompany, or Nothing, is handed to handlers inside Results.
                RaiseEvent Company_LoadCompleted(Me, New Company_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the whole cCompany as one element and reports through Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_Save(ByVal ao_Company As cCompany) As Result
            ' ao_Company goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Company_Save", New Object() {ao_Company})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginCompany_Save(ByVal ao_Company As cCompany, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin form wraps the same company object in its own one-element array.
            Return Me.BeginInvoke("Company_Save", New Object() {ao_Company}, callback, asyncState)
        End Function
        
        Public Function EndCompany_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of EndInvoke's array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Company_SaveAsync(ByVal ao_Company As cCompany)
            Me.Company_SaveAsync(ao_Company, Nothing)
        End Sub
        
        Public Overloads Sub Company_SaveAsync(ByVal ao_Company As cCompany, ByVal userState As Object)
            If (Me.Company_SaveOperationCompleted Is Nothing) Then
                Me.Company_SaveOperationCompleted = AddressOf Me.OnCompany_SaveOperationCompleted
            End If
            ' Each save builds its own argument array. The shared delegate is created only once.
            Me.InvokeAsync("Company_Save", New Object() {ao_Company}, Me.Company_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The save's Result, or its Error, is passed on to Company_SaveCompleted.
                RaiseEvent Company_SaveCompleted(Me, New Company_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The skin is fetched by company id and returned as a cCompanySkin, which may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_GetSkin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_GetSkin(ByVal ai_Id As Integer) As cCompanySkin
            ' The company id is the only argument.
            Dim results() As Object = Me.Invoke("Company_GetSkin", New Object() {ai_Id})
            ' Reference cast to cCompanySkin. A reply of another type throws InvalidCastException.
            Return CType(results(0),cCompanySkin)
        End Function
        
        Public Function BeginCompany_GetSkin(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id as the blocking form.
            Return Me.BeginInvoke("Company_GetSkin", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndCompany_GetSkin(ByVal asyncResult As System.IAsyncResult) As cCompanySkin
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cCompanySkin cast, so a Nothing reply is returned as Nothing.
            Return CType(results(0),cCompanySkin)
        End Function
        
        Public Overloads Sub Company_GetSkinAsync(ByVal ai_Id As Integer)
            Me.Company_GetSkinAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Company_GetSkinAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Company_GetSkinOperationCompleted Is Nothing) Then
                Me.Company_GetSkinOperationCompleted = AddressOf Me.OnCompany_GetSkinOperationCompleted
            End If
            ' A new array per call carries the id. The callback is the shared cached delegate.
            Me.InvokeAsync("Company_GetSkin", New Object() {ai_Id}, Me.Company_GetSkinOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_GetSkinOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_GetSkinCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The skin, or Nothing, reaches handlers inside Results.
                RaiseEvent Company_GetSkinCompleted(Me, New Company_GetSkinCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' as_ClockOption is sent as free text, with no format check here. The reply is Boolean, so
        ''' a missing value reads as False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_SaveClockOption", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_SaveClockOption(ByVal ai_Id As Integer, ByVal as_ClockOption As String) As Boolean
            ' Company id first, option text second. The two values differ in type, so a swap would
            ' fail to serialize instead of going out silently.
            Dim results() As Object = Me.Invoke("Company_SaveClockOption", New Object() {ai_Id, as_ClockOption})
            ' Boolean conversion: a Nothing reply gives False, the same as a refused save.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginCompany_SaveClockOption(ByVal ai_Id As Integer, ByVal as_ClockOption As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same id-then-text order as the blocking form.
            Return Me.BeginInvoke("Company_SaveClockOption", New Object() {ai_Id, as_ClockOption}, callback, asyncState)
        End Function
        
        Public Function EndCompany_SaveClockOption(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also turns a missing reply into False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Company_SaveClockOptionAsync(ByVal ai_Id As Integer, ByVal as_ClockOption As String)
            Me.Company_SaveClockOptionAsync(ai_Id, as_ClockOption, Nothing)
        End Sub
        
        Public Overloads Sub Company_SaveClockOptionAsync(ByVal ai_Id As Integer, ByVal as_ClockOption As String, ByVal userState As Object)
            If (Me.Company_SaveClockOptionOperationCompleted Is Nothing) Then
                Me.Company_SaveClockOptionOperationCompleted = AddressOf Me.OnCompany_SaveClockOptionOperationCompleted
            End If
            ' The option text is taken as given for each call, with no trimming or empty check.
            Me.InvokeAsync("Company_SaveClockOption", New Object() {ai_Id, as_ClockOption}, Me.Company_SaveClockOptionOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_SaveClockOptionOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_SaveClockOptionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer reaches handlers inside Results, and Error is forwarded
                ' unexamined.
                RaiseEvent Company_SaveClockOptionCompleted(Me, New Company_SaveClockOptionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole settings array goes as a single argument. There is no check here on element
        ''' count or on Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_SaveSetting", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_SaveSetting(ByVal ao_Settings() As cSettingItem) As Result
            ' The settings array is wrapped as one element of the Object array, so it stays a
            ' single argument instead of being spread into one argument per setting.
            Dim results() As Object = Me.Invoke("Company_SaveSetting", New Object() {ao_Settings})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginCompany_SaveSetting(ByVal ao_Settings() As cSettingItem, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same wrapping in the Begin form, so the whole settings list stays one parameter.
            Return Me.BeginInvoke("Company_SaveSetting", New Object() {ao_Settings}, callback, asyncState)
        End Function
        
        Public Function EndCompany_SaveSetting(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Company_SaveSettingAsync(ByVal ao_Settings() As cSettingItem)
            Me.Company_SaveSettingAsync(ao_Settings, Nothing)
        End Sub
        
        Public Overloads Sub Company_SaveSettingAsync(ByVal ao_Settings() As cSettingItem, ByVal userState As Object)
            If (Me.Company_SaveSettingOperationCompleted Is Nothing) Then
                Me.Company_SaveSettingOperationCompleted = AddressOf Me.OnCompany_SaveSettingOperationCompleted
            End If
            ' The one-element wrapping matters here too. Passing ao_Settings itself as the
            ' argument array would, through array covariance, turn each setting into a separate
            ' parameter.
            Me.InvokeAsync("Company_SaveSetting", New Object() {ao_Settings}, Me.Company_SaveSettingOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_SaveSettingOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_SaveSettingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The save's Result or Error is handed to Company_SaveSettingCompleted.
                RaiseEvent Company_SaveSettingCompleted(Me, New Company_SaveSettingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an array of cSettingItem and returns another. Nothing here pairs response items
        ''' with request items by position or count.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Company_GetSetting", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Company_GetSetting(ByVal ao_Settings() As cSettingItem) As cSettingItem()
            ' Wrapped in a one-element array as in Company_SaveSetting, so the whole list is one
            ' parameter.
            Dim results() As Object = Me.Invoke("Company_GetSetting", New Object() {ao_Settings})
            ' The reply is a separate array deserialized from the response. This method never
            ' writes to the array that was passed in.
            Return CType(results(0),cSettingItem())
        End Function
        
        Public Function BeginCompany_GetSetting(ByVal ao_Settings() As cSettingItem, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same one-element wrapping for the Begin request.
            Return Me.BeginInvoke("Company_GetSetting", New Object() {ao_Settings}, callback, asyncState)
        End Function
        
        Public Function EndCompany_GetSetting(ByVal asyncResult As System.IAsyncResult) As cSettingItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cast to cSettingItem() on the EndInvoke array, so a Nothing reply stays
            ' Nothing.
            Return CType(results(0),cSettingItem())
        End Function
        
        Public Overloads Sub Company_GetSettingAsync(ByVal ao_Settings() As cSettingItem)
            Me.Company_GetSettingAsync(ao_Settings, Nothing)
        End Sub
        
        Public Overloads Sub Company_GetSettingAsync(ByVal ao_Settings() As cSettingItem, ByVal userState As Object)
            If (Me.Company_GetSettingOperationCompleted Is Nothing) Then
                Me.Company_GetSettingOperationCompleted = AddressOf Me.OnCompany_GetSettingOperationCompleted
            End If
            ' The request array is wrapped again here. Changing this to pass ao_Settings directly
            ' would change the parameter count sent.
            Me.InvokeAsync("Company_GetSetting", New Object() {ao_Settings}, Me.Company_GetSettingOperationCompleted, userState)
        End Sub
        
        Private Sub OnCompany_GetSettingOperationCompleted(ByVal arg As Object)
            If (Not (Me.Company_GetSettingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The returned settings array reaches handlers inside Results.
                RaiseEvent Company_GetSettingCompleted(Me, New Company_GetSettingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters. The array may be Nothing as well as empty, since the cast lets Nothing
        ''' through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_GetEmployeeList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_GetEmployeeList() As cListItem()
            ' No arguments, so the empty array has zero elements, matching the parameterless
            ' signature.
            Dim results() As Object = Me.Invoke("Employee_GetEmployeeList", New Object(-1) {})
            ' Reference cast to cListItem(). A reply of another array type throws
            ' InvalidCastException.
            Return CType(results(0),cListItem())
        End Function
        
        Public Function BeginEmployee_GetEmployeeList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty argument array as the blocking form.
            Return Me.BeginInvoke("Employee_GetEmployeeList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_GetEmployeeList(ByVal asyncResult As System.IAsyncResult) As cListItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cListItem() cast on the EndInvoke array.
            Return CType(results(0),cListItem())
        End Function
        
        Public Overloads Sub Employee_GetEmployeeListAsync()
            Me.Employee_GetEmployeeListAsync(Nothing)
        End Sub
        
        Public Overloads Sub Employee_GetEmployeeListAsync(ByVal userState As Object)
            If (Me.Employee_GetEmployeeListOperationCompleted Is Nothing) Then
                Me.Employee_GetEmployeeListOperationCompleted = AddressOf Me.OnEmployee_GetEmployeeListOperationCompleted
            End If
            ' The empty argument array is built anew for each event-based call.
            Me.InvokeAsync("Employee_GetEmployeeList", New Object(-1) {}, Me.Employee_GetEmployeeListOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_GetEmployeeListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_GetEmployeeListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The employee list, or Nothing, reaches handlers inside Results.
                RaiseEvent Employee_GetEmployeeListCompleted(Me, New Employee_GetEmployeeListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the employee list: no parameters, and a cListItem array or Nothing comes
        ''' back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_GetRecipientList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_GetRecipientList() As cListItem()
            ' An empty argument array: the recipient list takes no filter from this side.
            Dim results() As Object = Me.Invoke("Employee_GetRecipientList", New Object(-1) {})
            ' Reference cast to cListItem(), the same element type as the employee list.
            Return CType(results(0),cListItem())
        End Function
        
        Public Function BeginEmployee_GetRecipientList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty argument array for the Begin request.
            Return Me.BeginInvoke("Employee_GetRecipientList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_GetRecipientList(ByVal asyncResult As System.IAsyncResult) As cListItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cListItem() cast as the blocking form.
            Return CType(results(0),cListItem())
        End Function
        
        Public Overloads Sub Employee_GetRecipientListAsync()
            Me.Employee_GetRecipientListAsync(Nothing)
        End Sub
        
        Public Overloads Sub Employee_GetRecipientListAsync(ByVal userState As Object)
            If (Me.Employee_GetRecipientListOperationCompleted Is Nothing) Then
                Me.Employee_GetRecipientListOperationCompleted = AddressOf Me.OnEmployee_GetRecipientListOperationCompleted
            End If
            ' Recipient requests use their own cached delegate and event, separate from the
            ' employee list.
            Me.InvokeAsync("Employee_GetRecipientList", New Object(-1) {}, Me.Employee_GetRecipientListOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_GetRecipientListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_GetRecipientListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The recipient array reaches handlers through Employee_GetRecipientListCompleted
                ' only.
                RaiseEvent Employee_GetRecipientListCompleted(Me, New Employee_GetRecipientListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns cStatusBoardItem entries. Nothing here sorts or filters them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_GetStatusBoardList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_GetStatusBoardList() As cStatusBoardItem()
            ' No arguments. Whatever selects the status-board rows is decided by the server.
            Dim results() As Object = Me.Invoke("Employee_GetStatusBoardList", New Object(-1) {})
            ' Reference cast to cStatusBoardItem(). Nothing passes through unchanged.
            Return CType(results(0),cStatusBoardItem())
        End Function
        
        Public Function BeginEmployee_GetStatusBoardList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin request sends the same empty argument array.
            Return Me.BeginInvoke("Employee_GetStatusBoardList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_GetStatusBoardList(ByVal asyncResult As System.IAsyncResult) As cStatusBoardItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cStatusBoardItem() cast on the EndInvoke array.
            Return CType(results(0),cStatusBoardItem())
        End Function
        
        Public Overloads Sub Employee_GetStatusBoardListAsync()
            Me.Employee_GetStatusBoardListAsync(Nothing)
        End Sub
        
        Public Overloads Sub Employee_GetStatusBoardListAsync(ByVal userState As Object)
            If (Me.Employee_GetStatusBoardListOperationCompleted Is Nothing) Then
                Me.Employee_GetStatusBoardListOperationCompleted = AddressOf Me.OnEmployee_GetStatusBoardListOperationCompleted
            End If
            ' Each call reuses the cached delegate and sends a fresh empty array.
            Me.InvokeAsync("Employee_GetStatusBoardList", New Object(-1) {}, Me.Employee_GetStatusBoardListOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_GetStatusBoardListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_GetStatusBoardListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The status-board rows reach handlers inside Results.
                RaiseEvent Employee_GetStatusBoardListCompleted(Me, New Employee_GetStatusBoardListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' as_EmGUID is sent as plain text without parsing, so a malformed value reaches the server
        ''' unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_LoadFromGUID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_LoadFromGUID(ByVal as_EmGUID As String) As cEmployee
            ' The text key is the only argument, sent unparsed.
            Dim results() As Object = Me.Invoke("Employee_LoadFromGUID", New Object() {as_EmGUID})
            ' Reference cast to cEmployee. A reply of another type throws InvalidCastException.
            Return CType(results(0),cEmployee)
        End Function
        
        Public Function BeginEmployee_LoadFromGUID(ByVal as_EmGUID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin request carries the same single text key.
            Return Me.BeginInvoke("Employee_LoadFromGUID", New Object() {as_EmGUID}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_LoadFromGUID(ByVal asyncResult As System.IAsyncResult) As cEmployee
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cEmployee cast as the blocking form, so Nothing passes through.
            Return CType(results(0),cEmployee)
        End Function
        
        Public Overloads Sub Employee_LoadFromGUIDAsync(ByVal as_EmGUID As String)
            Me.Employee_LoadFromGUIDAsync(as_EmGUID, Nothing)
        End Sub
        
        Public Overloads Sub Employee_LoadFromGUIDAsync(ByVal as_EmGUID As String, ByVal userState As Object)
            If (Me.Employee_LoadFromGUIDOperationCompleted Is Nothing) Then
                Me.Employee_LoadFromGUIDOperationCompleted = AddressOf Me.OnEmployee_LoadFromGUIDOperationCompleted
            End If
            ' The key is captured in a new array per call.
            Me.InvokeAsync("Employee_LoadFromGUID", New Object() {as_EmGUID}, Me.Employee_LoadFromGUIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_LoadFromGUIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_LoadFromGUIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The loaded employee, or Nothing, reaches handlers inside Results.
                RaiseEvent Employee_LoadFromGUIDCompleted(Me, New Employee_LoadFromGUIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads by numeric id. A Nothing reply passes through the cEmployee cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_LoadFromID", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_LoadFromID(ByVal ai_ID As Integer) As cEmployee
            ' The numeric id is the only argument, with no range check here.
            Dim results() As Object = Me.Invoke("Employee_LoadFromID", New Object() {ai_ID})
            ' Reference cast to cEmployee, the same type the text-keyed load returns.
            Return CType(results(0),cEmployee)
        End Function
        
        Public Function BeginEmployee_LoadFromID(ByVal ai_ID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Employee_LoadFromID", New Object() {ai_ID}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_LoadFromID(ByVal asyncResult As System.IAsyncResult) As cEmployee
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cEmployee cast on the EndInvoke array.
            Return CType(results(0),cEmployee)
        End Function
        
        Public Overloads Sub Employee_LoadFromIDAsync(ByVal ai_ID As Integer)
            Me.Employee_LoadFromIDAsync(ai_ID, Nothing)
        End Sub
        
        Public Overloads Sub Employee_LoadFromIDAsync(ByVal ai_ID As Integer, ByVal userState As Object)
            If (Me.Employee_LoadFromIDOperationCompleted Is Nothing) Then
                Me.Employee_LoadFromIDOperationCompleted = AddressOf Me.OnEmployee_LoadFromIDOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Employee_LoadFromID", New Object() {ai_ID}, Me.Employee_LoadFromIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_LoadFromIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_LoadFromIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The employee, or Nothing, reaches handlers inside Results.
                RaiseEvent Employee_LoadFromIDCompleted(Me, New Employee_LoadFromIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the whole cEmployee and reports through Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_Save(ByVal ao_Employee As cEmployee) As Result
            ' ao_Employee goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Employee_Save", New Object() {ao_Employee})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginEmployee_Save(ByVal ao_Employee As cEmployee, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same employee object goes into the Begin request's one-element array.
            Return Me.BeginInvoke("Employee_Save", New Object() {ao_Employee}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Employee_SaveAsync(ByVal ao_Employee As cEmployee)
            Me.Employee_SaveAsync(ao_Employee, Nothing)
        End Sub
        
        Public Overloads Sub Employee_SaveAsync(ByVal ao_Employee As cEmployee, ByVal userState As Object)
            If (Me.Employee_SaveOperationCompleted Is Nothing) Then
                Me.Employee_SaveOperationCompleted = AddressOf Me.OnEmployee_SaveOperationCompleted
            End If
            ' Each save builds its own argument array. The shared delegate is created only once.
            Me.InvokeAsync("Employee_Save", New Object() {ao_Employee}, Me.Employee_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The save's Result, or its Error, is handed to Employee_SaveCompleted.
                RaiseEvent Employee_SaveCompleted(Me, New Employee_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Nothing reply stays Nothing after the String cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_GetName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_GetName(ByVal ai_IdEmployee As Integer) As String
            ' The employee id is the only argument.
            Dim results() As Object = Me.Invoke("Employee_GetName", New Object() {ai_IdEmployee})
            ' String target: a missing element comes back as Nothing, not as an empty string.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginEmployee_GetName(ByVal ai_IdEmployee As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Employee_GetName", New Object() {ai_IdEmployee}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_GetName(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same String cast on the EndInvoke array.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub Employee_GetNameAsync(ByVal ai_IdEmployee As Integer)
            Me.Employee_GetNameAsync(ai_IdEmployee, Nothing)
        End Sub
        
        Public Overloads Sub Employee_GetNameAsync(ByVal ai_IdEmployee As Integer, ByVal userState As Object)
            If (Me.Employee_GetNameOperationCompleted Is Nothing) Then
                Me.Employee_GetNameOperationCompleted = AddressOf Me.OnEmployee_GetNameOperationCompleted
            End If
            ' The id is captured in a fresh array for each call.
            Me.InvokeAsync("Employee_GetName", New Object() {ai_IdEmployee}, Me.Employee_GetNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_GetNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_GetNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The name, or Nothing, reaches handlers inside Results.
                RaiseEvent Employee_GetNameCompleted(Me, New Employee_GetNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A missing value reads as False through the Boolean cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_GetMustChangePassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_GetMustChangePassword(ByVal ai_IdEmployee As Integer) As Boolean
            ' The employee id is the only argument.
            Dim results() As Object = Me.Invoke("Employee_GetMustChangePassword", New Object() {ai_IdEmployee})
            ' Boolean conversion: a Nothing reply gives False, the same as a real False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginEmployee_GetMustChangePassword(ByVal ai_IdEmployee As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Employee_GetMustChangePassword", New Object() {ai_IdEmployee}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_GetMustChangePassword(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also reads a missing reply as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Employee_GetMustChangePasswordAsync(ByVal ai_IdEmployee As Integer)
            Me.Employee_GetMustChangePasswordAsync(ai_IdEmployee, Nothing)
        End Sub
        
        Public Overloads Sub Employee_GetMustChangePasswordAsync(ByVal ai_IdEmployee As Integer, ByVal userState As Object)
            If (Me.Employee_GetMustChangePasswordOperationCompleted Is Nothing) Then
                Me.Employee_GetMustChangePasswordOperationCompleted = AddressOf Me.OnEmployee_GetMustChangePasswordOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Employee_GetMustChangePassword", New Object() {ai_IdEmployee}, Me.Employee_GetMustChangePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_GetMustChangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_GetMustChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer reaches handlers inside Results.
                RaiseEvent Employee_GetMustChangePasswordCompleted(Me, New Employee_GetMustChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sets the password for one employee id and reports through Result. The string is sent as
        ''' given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_SetPassword", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_SetPassword(ByVal ai_IdEmployee As Integer, ByVal as_Password As String) As Result
            ' Employee id first, new password second. The password is sent exactly as passed, with
            ' no length or content check here.
            Dim results() As Object = Me.Invoke("Employee_SetPassword", New Object() {ai_IdEmployee, as_Password})
            ' Reads the Result from the first element of the results array.
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginEmployee_SetPassword(ByVal ai_IdEmployee As Integer, ByVal as_Password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same id-then-password order as the blocking form.
            Return Me.BeginInvoke("Employee_SetPassword", New Object() {ai_IdEmployee, as_Password}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_SetPassword(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Employee_SetPasswordAsync(ByVal ai_IdEmployee As Integer, ByVal as_Password As String)
            Me.Employee_SetPasswordAsync(ai_IdEmployee, as_Password, Nothing)
        End Sub
        
        Public Overloads Sub Employee_SetPasswordAsync(ByVal ai_IdEmployee As Integer, ByVal as_Password As String, ByVal userState As Object)
            If (Me.Employee_SetPasswordOperationCompleted Is Nothing) Then
                Me.Employee_SetPasswordOperationCompleted = AddressOf Me.OnEmployee_SetPasswordOperationCompleted
            End If
            ' Each call holds its own id and password in a fresh array.
            Me.InvokeAsync("Employee_SetPassword", New Object() {ai_IdEmployee, as_Password}, Me.Employee_SetPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_SetPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_SetPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Result, or the Error of a failed change, is handed to
                ' Employee_SetPasswordCompleted.
                RaiseEvent Employee_SetPasswordCompleted(Me, New Employee_SetPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Checks one user name and reports through Result rather than Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_UserNameIsInUse", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_UserNameIsInUse(ByVal as_UserName As String) As Result
            ' The user name is the only argument, sent exactly as passed, with no trimming or case
            ' change.
            Dim results() As Object = Me.Invoke("Employee_UserNameIsInUse", New Object() {as_UserName})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginEmployee_UserNameIsInUse(ByVal as_UserName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin request carries the same single name.
            Return Me.BeginInvoke("Employee_UserNameIsInUse", New Object() {as_UserName}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_UserNameIsInUse(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Employee_UserNameIsInUseAsync(ByVal as_UserName As String)
            Me.Employee_UserNameIsInUseAsync(as_UserName, Nothing)
        End Sub
        
        Public Overloads Sub Employee_UserNameIsInUseAsync(ByVal as_UserName As String, ByVal userState As Object)
            If (Me.Employee_UserNameIsInUseOperationCompleted Is Nothing) Then
                Me.Employee_UserNameIsInUseOperationCompleted = AddressOf Me.OnEmployee_UserNameIsInUseOperationCompleted
            End If
            ' The name is captured in a new array per call, so overlapping checks each send their
            ' own name.
            Me.InvokeAsync("Employee_UserNameIsInUse", New Object() {as_UserName}, Me.Employee_UserNameIsInUseOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_UserNameIsInUseOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_UserNameIsInUseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Result reaches handlers inside Results, with the call's userState.
                RaiseEvent Employee_UserNameIsInUseCompleted(Me, New Employee_UserNameIsInUseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Clears the pending-message state for one employee id and reports through Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Employee_ResetHasMessagePending", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Employee_ResetHasMessagePending(ByVal ai_IdEmployee As Integer) As Result
            ' The employee id is the only argument.
            Dim results() As Object = Me.Invoke("Employee_ResetHasMessagePending", New Object() {ai_IdEmployee})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginEmployee_ResetHasMessagePending(ByVal ai_IdEmployee As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Employee_ResetHasMessagePending", New Object() {ai_IdEmployee}, callback, asyncState)
        End Function
        
        Public Function EndEmployee_ResetHasMessagePending(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Employee_ResetHasMessagePendingAsync(ByVal ai_IdEmployee As Integer)
            Me.Employee_ResetHasMessagePendingAsync(ai_IdEmployee, Nothing)
        End Sub
        
        Public Overloads Sub Employee_ResetHasMessagePendingAsync(ByVal ai_IdEmployee As Integer, ByVal userState As Object)
            If (Me.Employee_ResetHasMessagePendingOperationCompleted Is Nothing) Then
                Me.Employee_ResetHasMessagePendingOperationCompleted = AddressOf Me.OnEmployee_ResetHasMessagePendingOperationCompleted
            End If
            ' The id is captured in a fresh array per call.
            Me.InvokeAsync("Employee_ResetHasMessagePending", New Object() {ai_IdEmployee}, Me.Employee_ResetHasMessagePendingOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployee_ResetHasMessagePendingOperationCompleted(ByVal arg As Object)
            If (Not (Me.Employee_ResetHasMessagePendingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Result, or the Error, reaches handlers of
                ' Employee_ResetHasMessagePendingCompleted.
                RaiseEvent Employee_ResetHasMessagePendingCompleted(Me, New Employee_ResetHasMessagePendingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The load operation is named EmployeState_Load and the save operation EmployeeState_Save.
        ''' Each Invoke string and SOAP action must keep its own spelling to reach the server, and
        ''' the two cannot be unified on this side alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EmployeState_Load", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmployeState_Load(ByVal ai_ID As Integer) As cEmployeeState
            ' The single-e spelling in this string has to match the method name, because Invoke
            ' looks the method up by this text.
            Dim results() As Object = Me.Invoke("EmployeState_Load", New Object() {ai_ID})
            ' Reference cast to cEmployeeState. Nothing passes through unchanged.
            Return CType(results(0),cEmployeeState)
        End Function
        
        Public Function BeginEmployeState_Load(ByVal ai_ID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single-e operation name and single id in the Begin request.
            Return Me.BeginInvoke("EmployeState_Load", New Object() {ai_ID}, callback, asyncState)
        End Function
        
        Public Function EndEmployeState_Load(ByVal asyncResult As System.IAsyncResult) As cEmployeeState
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cEmployeeState cast on the EndInvoke array.
            Return CType(results(0),cEmployeeState)
        End Function
        
        Public Overloads Sub EmployeState_LoadAsync(ByVal ai_ID As Integer)
            Me.EmployeState_LoadAsync(ai_ID, Nothing)
        End Sub
        
        Public Overloads Sub EmployeState_LoadAsync(ByVal ai_ID As Integer, ByVal userState As Object)
            If (Me.EmployeState_LoadOperationCompleted Is Nothing) Then
                Me.EmployeState_LoadOperationCompleted = AddressOf Me.OnEmployeState_LoadOperationCompleted
            End If
            ' The single-e name is repeated here. All three strings for this operation must stay
            ' identical.
            Me.InvokeAsync("EmployeState_Load", New Object() {ai_ID}, Me.EmployeState_LoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployeState_LoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.EmployeState_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The loaded state, or Nothing, reaches handlers inside Results.
                RaiseEvent EmployeState_LoadCompleted(Me, New EmployeState_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The spelling here differs from EmployeState_Load above. Both names are bound by the
        ''' server, so neither can be changed here alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EmployeeState_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EmployeeState_Save(ByVal ao_EmployeeState As cEmployeeState) As Result
            ' The double-e spelling in this string has to match the method name and the action in
            ' the attribute above.
            Dim results() As Object = Me.Invoke("EmployeeState_Save", New Object() {ao_EmployeeState})
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginEmployeeState_Save(ByVal ao_EmployeeState As cEmployeeState, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same double-e name and same object in the Begin request.
            Return Me.BeginInvoke("EmployeeState_Save", New Object() {ao_EmployeeState}, callback, asyncState)
        End Function
        
        Public Function EndEmployeeState_Save(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub EmployeeState_SaveAsync(ByVal ao_EmployeeState As cEmployeeState)
            Me.EmployeeState_SaveAsync(ao_EmployeeState, Nothing)
        End Sub
        
        Public Overloads Sub EmployeeState_SaveAsync(ByVal ao_EmployeeState As cEmployeeState, ByVal userState As Object)
            If (Me.EmployeeState_SaveOperationCompleted Is Nothing) Then
                Me.EmployeeState_SaveOperationCompleted = AddressOf Me.OnEmployeeState_SaveOperationCompleted
            End If
            ' The double-e name is repeated here, matching the blocking and Begin forms.
            Me.InvokeAsync("EmployeeState_Save", New Object() {ao_EmployeeState}, Me.EmployeeState_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnEmployeeState_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.EmployeeState_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The save's Result, or its Error, reaches EmployeeState_SaveCompleted handlers.
                RaiseEvent EmployeeState_SaveCompleted(Me, New EmployeeState_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer from the server. A Nothing in results(0) would become 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Punch_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Punch_Save(ByVal ao_Punch As cPunch) As Integer
            ' ao_Punch goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Punch_Save", New Object() {ao_Punch})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginPunch_Save(ByVal ao_Punch As cPunch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same punch object goes into the Begin request.
            Return Me.BeginInvoke("Punch_Save", New Object() {ao_Punch}, callback, asyncState)
        End Function
        
        Public Function EndPunch_Save(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also gives 0 for a missing reply, so 0 cannot be told apart from no
            ' value.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Punch_SaveAsync(ByVal ao_Punch As cPunch)
            Me.Punch_SaveAsync(ao_Punch, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created on first use and reused by later calls.
        ''' </summary>
        Public Overloads Sub Punch_SaveAsync(ByVal ao_Punch As cPunch, ByVal userState As Object)
            ' Unlocked test. A race between threads can only store a second delegate to the same
            ' method.
            If (Me.Punch_SaveOperationCompleted Is Nothing) Then
                Me.Punch_SaveOperationCompleted = AddressOf Me.OnPunch_SaveOperationCompleted
            End If
            ' The punch is captured in a fresh array for this call.
            Me.InvokeAsync("Punch_Save", New Object() {ao_Punch}, Me.Punch_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no handler attached, the returned Integer is dropped.
        ''' </summary>
        Private Sub OnPunch_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Punch_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reply reaches handlers inside Results.
                RaiseEvent Punch_SaveCompleted(Me, New Punch_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one punch by id. Nothing passes through the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Punch_Get", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Punch_Get(ByVal ai_Id As Integer) As cPunch
            ' The punch id is the only argument, with no range check here.
            Dim results() As Object = Me.Invoke("Punch_Get", New Object() {ai_Id})
            ' Reference cast to cPunch. A reply of another type throws InvalidCastException.
            Return CType(results(0),cPunch)
        End Function
        
        Public Function BeginPunch_Get(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Punch_Get", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndPunch_Get(ByVal asyncResult As System.IAsyncResult) As cPunch
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cPunch cast, so a Nothing reply stays Nothing.
            Return CType(results(0),cPunch)
        End Function
        
        Public Overloads Sub Punch_GetAsync(ByVal ai_Id As Integer)
            Me.Punch_GetAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Punch_GetAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Punch_GetOperationCompleted Is Nothing) Then
                Me.Punch_GetOperationCompleted = AddressOf Me.OnPunch_GetOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Punch_Get", New Object() {ai_Id}, Me.Punch_GetOperationCompleted, userState)
        End Sub
        
        Private Sub OnPunch_GetOperationCompleted(ByVal arg As Object)
            If (Not (Me.Punch_GetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The punch, or Nothing, reaches handlers inside Results.
                RaiseEvent Punch_GetCompleted(Me, New Punch_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The two dates go out as xs:dateTime values. The Kind of each Date decides how its offset
        ''' is written, so a local value and a UTC value with the same clock reading arrive as
        ''' different instants. Nothing here checks that the start date comes before the end date.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Punch_GetTimeSheet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Punch_GetTimeSheet(ByVal ai_IdEmployee As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date) As cTimeSheetItem()
            ' Three values in signature order: employee id, start date, end date. The two dates
            ' share a type, so swapping them would compile and send a reversed range.
            Dim results() As Object = Me.Invoke("Punch_GetTimeSheet", New Object() {ai_IdEmployee, ad_StartDate, ad_EndDate})
            ' Reference cast to cTimeSheetItem(). Nothing passes through unchanged.
            Return CType(results(0),cTimeSheetItem())
        End Function
        
        Public Function BeginPunch_GetTimeSheet(ByVal ai_IdEmployee As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin request carries the same three values in the same order.
            Return Me.BeginInvoke("Punch_GetTimeSheet", New Object() {ai_IdEmployee, ad_StartDate, ad_EndDate}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This method pairs only with BeginPunch_GetTimeSheet. The returned array may be Nothing.
        ''' </summary>
        Public Function EndPunch_GetTimeSheet(ByVal asyncResult As System.IAsyncResult) As cTimeSheetItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cTimeSheetItem())
        End Function
        
        Public Overloads Sub Punch_GetTimeSheetAsync(ByVal ai_IdEmployee As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date)
            Me.Punch_GetTimeSheetAsync(ai_IdEmployee, ad_StartDate, ad_EndDate, Nothing)
        End Sub
        
        Public Overloads Sub Punch_GetTimeSheetAsync(ByVal ai_IdEmployee As Integer, ByVal ad_StartDate As Date, ByVal ad_EndDate As Date, ByVal userState As Object)
            If (Me.Punch_GetTimeSheetOperationCompleted Is Nothing) Then
                Me.Punch_GetTimeSheetOperationCompleted = AddressOf Me.OnPunch_GetTimeSheetOperationCompleted
            End If
            ' The timesheet arguments keep the same three-value order here as in the blocking and
            ' Begin forms.
            Me.InvokeAsync("Punch_GetTimeSheet", New Object() {ai_IdEmployee, ad_StartDate, ad_EndDate}, Me.Punch_GetTimeSheetOperationCompleted, userState)
        End Sub
        
        Private Sub OnPunch_GetTimeSheetOperationCompleted(ByVal arg As Object)
            If (Not (Me.Punch_GetTimeSheetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The timesheet array reaches handlers inside Results.
                RaiseEvent Punch_GetTimeSheetCompleted(Me, New Punch_GetTimeSheetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer from the server. It is read with the same CType rule, so Nothing
        ''' would become 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MessageBody_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MessageBody_Save(ByVal ao_MessageBody As cMessageBody) As Integer
            ' ao_MessageBody goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("MessageBody_Save", New Object() {ao_MessageBody})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginMessageBody_Save(ByVal ao_MessageBody As cMessageBody, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same body object goes into the Begin request.
            Return Me.BeginInvoke("MessageBody_Save", New Object() {ao_MessageBody}, callback, asyncState)
        End Function
        
        Public Function EndMessageBody_Save(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also turns a missing reply into 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub MessageBody_SaveAsync(ByVal ao_MessageBody As cMessageBody)
            Me.MessageBody_SaveAsync(ao_MessageBody, Nothing)
        End Sub
        
        Public Overloads Sub MessageBody_SaveAsync(ByVal ao_MessageBody As cMessageBody, ByVal userState As Object)
            If (Me.MessageBody_SaveOperationCompleted Is Nothing) Then
                Me.MessageBody_SaveOperationCompleted = AddressOf Me.OnMessageBody_SaveOperationCompleted
            End If
            ' The body is captured in a new array for this call.
            Me.InvokeAsync("MessageBody_Save", New Object() {ao_MessageBody}, Me.MessageBody_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessageBody_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.MessageBody_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reply reaches handlers inside Results.
                RaiseEvent MessageBody_SaveCompleted(Me, New MessageBody_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer, like the body save above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Message_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Message_Save(ByVal ao_Message As cMessage) As Integer
            ' ao_Message goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Message_Save", New Object() {ao_Message})
            ' Integer conversion: a missing reply gives 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginMessage_Save(ByVal ao_Message As cMessage, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same message object goes into the Begin request.
            Return Me.BeginInvoke("Message_Save", New Object() {ao_Message}, callback, asyncState)
        End Function
        
        Public Function EndMessage_Save(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also turns a missing reply into 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Message_SaveAsync(ByVal ao_Message As cMessage)
            Me.Message_SaveAsync(ao_Message, Nothing)
        End Sub
        
        Public Overloads Sub Message_SaveAsync(ByVal ao_Message As cMessage, ByVal userState As Object)
            If (Me.Message_SaveOperationCompleted Is Nothing) Then
                Me.Message_SaveOperationCompleted = AddressOf Me.OnMessage_SaveOperationCompleted
            End If
            ' The message is captured in a new array for this call.
            Me.InvokeAsync("Message_Save", New Object() {ao_Message}, Me.Message_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessage_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Message_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reply, or the Error, reaches Message_SaveCompleted handlers.
                RaiseEvent Message_SaveCompleted(Me, New Message_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one message by id. Nothing passes through the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Message_Get", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Message_Get(ByVal ai_Id As Integer) As cMessage
            ' The message id is the only argument.
            Dim results() As Object = Me.Invoke("Message_Get", New Object() {ai_Id})
            ' Reference cast to cMessage. A reply of another type throws InvalidCastException.
            Return CType(results(0),cMessage)
        End Function
        
        Public Function BeginMessage_Get(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Message_Get", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndMessage_Get(ByVal asyncResult As System.IAsyncResult) As cMessage
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cMessage cast, so a Nothing reply stays Nothing.
            Return CType(results(0),cMessage)
        End Function
        
        Public Overloads Sub Message_GetAsync(ByVal ai_Id As Integer)
            Me.Message_GetAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Message_GetAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Message_GetOperationCompleted Is Nothing) Then
                Me.Message_GetOperationCompleted = AddressOf Me.OnMessage_GetOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Message_Get", New Object() {ai_Id}, Me.Message_GetOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessage_GetOperationCompleted(ByVal arg As Object)
            If (Not (Me.Message_GetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The message, or Nothing, reaches handlers inside Results.
                RaiseEvent Message_GetCompleted(Me, New Message_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Lists messages for one employee id. The array may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Message_GetListByIdEmployee", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Message_GetListByIdEmployee(ByVal ai_IdEmployee As Integer) As cMessage()
            ' The employee id is the only argument, with no range check here.
            Dim results() As Object = Me.Invoke("Message_GetListByIdEmployee", New Object() {ai_IdEmployee})
            ' Reference cast to cMessage(). Nothing passes through unchanged.
            Return CType(results(0),cMessage())
        End Function
        
        Public Function BeginMessage_GetListByIdEmployee(ByVal ai_IdEmployee As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single employee id in the Begin request.
            Return Me.BeginInvoke("Message_GetListByIdEmployee", New Object() {ai_IdEmployee}, callback, asyncState)
        End Function
        
        Public Function EndMessage_GetListByIdEmployee(ByVal asyncResult As System.IAsyncResult) As cMessage()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cMessage() cast on the EndInvoke array.
            Return CType(results(0),cMessage())
        End Function
        
        Public Overloads Sub Message_GetListByIdEmployeeAsync(ByVal ai_IdEmployee As Integer)
            Me.Message_GetListByIdEmployeeAsync(ai_IdEmployee, Nothing)
        End Sub
        
        Public Overloads Sub Message_GetListByIdEmployeeAsync(ByVal ai_IdEmployee As Integer, ByVal userState As Object)
            If (Me.Message_GetListByIdEmployeeOperationCompleted Is Nothing) Then
                Me.Message_GetListByIdEmployeeOperationCompleted = AddressOf Me.OnMessage_GetListByIdEmployeeOperationCompleted
            End If
            ' The employee id is captured in a new array per call.
            Me.InvokeAsync("Message_GetListByIdEmployee", New Object() {ai_IdEmployee}, Me.Message_GetListByIdEmployeeOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessage_GetListByIdEmployeeOperationCompleted(ByVal arg As Object)
            If (Not (Me.Message_GetListByIdEmployeeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The message array reaches handlers inside Results.
                RaiseEvent Message_GetListByIdEmployeeCompleted(Me, New Message_GetListByIdEmployeeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The acknowledgement date travels as xs:dateTime, so its Kind affects the instant the
        ''' server receives, as with the timesheet dates.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Message_Acknowledge", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Message_Acknowledge(ByVal ai_Id As Integer, ByVal ad_Date As Date) As Result
            ' Message id first, date second. The Date goes into the array as passed, with no
            ' rounding or Kind change here.
            Dim results() As Object = Me.Invoke("Message_Acknowledge", New Object() {ai_Id, ad_Date})
            ' Reads the Result from the first element of the results array.
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginMessage_Acknowledge(ByVal ai_Id As Integer, ByVal ad_Date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same id-then-date order as the blocking form.
            Return Me.BeginInvoke("Message_Acknowledge", New Object() {ai_Id, ad_Date}, callback, asyncState)
        End Function
        
        Public Function EndMessage_Acknowledge(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Message_AcknowledgeAsync(ByVal ai_Id As Integer, ByVal ad_Date As Date)
            Me.Message_AcknowledgeAsync(ai_Id, ad_Date, Nothing)
        End Sub
        
        Public Overloads Sub Message_AcknowledgeAsync(ByVal ai_Id As Integer, ByVal ad_Date As Date, ByVal userState As Object)
            If (Me.Message_AcknowledgeOperationCompleted Is Nothing) Then
                Me.Message_AcknowledgeOperationCompleted = AddressOf Me.OnMessage_AcknowledgeOperationCompleted
            End If
            ' The id and date are placed in the same order as in the blocking call.
            Me.InvokeAsync("Message_Acknowledge", New Object() {ai_Id, ad_Date}, Me.Message_AcknowledgeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the captured context. The Result value is read from Results by the event
        ''' arguments class.
        ''' </summary>
        Private Sub OnMessage_AcknowledgeOperationCompleted(ByVal arg As Object)
            If (Not (Me.Message_AcknowledgeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The acknowledgement's Result, or its Error, reaches Message_AcknowledgeCompleted
                ' handlers.
                RaiseEvent Message_AcknowledgeCompleted(Me, New Message_AcknowledgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two ids in order: the message id, then its body id. Both integers share a type, so
        ''' swapping them in the array is not caught here and targets other records.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Message_Delete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Message_Delete(ByVal ai_Id As Integer, ByVal ai_IdBody As Integer) As Result
            ' Message id first, body id second. Nothing here checks that the body belongs to the
            ' message.
            Dim results() As Object = Me.Invoke("Message_Delete", New Object() {ai_Id, ai_IdBody})
            ' Reads the Result from the first element of the results array.
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginMessage_Delete(ByVal ai_Id As Integer, ByVal ai_IdBody As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same two ids in the same order as the blocking form.
            Return Me.BeginInvoke("Message_Delete", New Object() {ai_Id, ai_IdBody}, callback, asyncState)
        End Function
        
        Public Function EndMessage_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Message_DeleteAsync(ByVal ai_Id As Integer, ByVal ai_IdBody As Integer)
            Me.Message_DeleteAsync(ai_Id, ai_IdBody, Nothing)
        End Sub
        
        Public Overloads Sub Message_DeleteAsync(ByVal ai_Id As Integer, ByVal ai_IdBody As Integer, ByVal userState As Object)
            If (Me.Message_DeleteOperationCompleted Is Nothing) Then
                Me.Message_DeleteOperationCompleted = AddressOf Me.OnMessage_DeleteOperationCompleted
            End If
            ' The message id comes first and the body id second, matching the signature.
            Me.InvokeAsync("Message_Delete", New Object() {ai_Id, ai_IdBody}, Me.Message_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnMessage_DeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.Message_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The delete's Result, or its Error, reaches Message_DeleteCompleted handlers.
                RaiseEvent Message_DeleteCompleted(Me, New Message_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one group by id. Nothing passes through the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Group_Get", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Group_Get(ByVal ai_Id As Integer) As cGroup
            ' The group id is the only argument.
            Dim results() As Object = Me.Invoke("Group_Get", New Object() {ai_Id})
            ' Reference cast to cGroup. A reply of another type throws InvalidCastException.
            Return CType(results(0),cGroup)
        End Function
        
        Public Function BeginGroup_Get(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Group_Get", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndGroup_Get(ByVal asyncResult As System.IAsyncResult) As cGroup
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cGroup cast, so a Nothing reply stays Nothing.
            Return CType(results(0),cGroup)
        End Function
        
        Public Overloads Sub Group_GetAsync(ByVal ai_Id As Integer)
            Me.Group_GetAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Group_GetAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Group_GetOperationCompleted Is Nothing) Then
                Me.Group_GetOperationCompleted = AddressOf Me.OnGroup_GetOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Group_Get", New Object() {ai_Id}, Me.Group_GetOperationCompleted, userState)
        End Sub
        
        Private Sub OnGroup_GetOperationCompleted(ByVal arg As Object)
            If (Not (Me.Group_GetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The group, or Nothing, reaches handlers inside Results.
                RaiseEvent Group_GetCompleted(Me, New Group_GetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer, read with the same CType rule as the other saves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Group_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Group_Save(ByVal ao_Group As cGroup) As Integer
            ' ao_Group goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Group_Save", New Object() {ao_Group})
            ' Integer conversion: a missing reply gives 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginGroup_Save(ByVal ao_Group As cGroup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same group object goes into the Begin request.
            Return Me.BeginInvoke("Group_Save", New Object() {ao_Group}, callback, asyncState)
        End Function
        
        Public Function EndGroup_Save(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also turns a missing reply into 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Group_SaveAsync(ByVal ao_Group As cGroup)
            Me.Group_SaveAsync(ao_Group, Nothing)
        End Sub
        
        Public Overloads Sub Group_SaveAsync(ByVal ao_Group As cGroup, ByVal userState As Object)
            If (Me.Group_SaveOperationCompleted Is Nothing) Then
                Me.Group_SaveOperationCompleted = AddressOf Me.OnGroup_SaveOperationCompleted
            End If
            ' The group is captured in a new array for this call.
            Me.InvokeAsync("Group_Save", New Object() {ao_Group}, Me.Group_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnGroup_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Group_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reply reaches handlers inside Results.
                RaiseEvent Group_SaveCompleted(Me, New Group_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters. The group array may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Group_GetList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Group_GetList() As cGroup()
            ' An empty argument array, matching the parameterless signature.
            Dim results() As Object = Me.Invoke("Group_GetList", New Object(-1) {})
            ' Reference cast to cGroup(). A reply of another array type throws
            ' InvalidCastException.
            Return CType(results(0),cGroup())
        End Function
        
        Public Function BeginGroup_GetList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty argument array in the Begin request.
            Return Me.BeginInvoke("Group_GetList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGroup_GetList(ByVal asyncResult As System.IAsyncResult) As cGroup()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cGroup() cast on the EndInvoke array.
            Return CType(results(0),cGroup())
        End Function
        
        Public Overloads Sub Group_GetListAsync()
            Me.Group_GetListAsync(Nothing)
        End Sub
        
        Public Overloads Sub Group_GetListAsync(ByVal userState As Object)
            If (Me.Group_GetListOperationCompleted Is Nothing) Then
                Me.Group_GetListOperationCompleted = AddressOf Me.OnGroup_GetListOperationCompleted
            End If
            ' A fresh empty array is sent with each event-based call.
            Me.InvokeAsync("Group_GetList", New Object(-1) {}, Me.Group_GetListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGroup_GetListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Group_GetListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The group array, or Nothing, reaches handlers inside Results.
                RaiseEvent Group_GetListCompleted(Me, New Group_GetListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletes by id and reports through Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Group_Delete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Group_Delete(ByVal ai_Id As Integer) As Result
            ' The group id is the only argument, with no range check here.
            Dim results() As Object = Me.Invoke("Group_Delete", New Object() {ai_Id})
            ' Reads the Result from the first element of the results array.
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginGroup_Delete(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Group_Delete", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndGroup_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Group_DeleteAsync(ByVal ai_Id As Integer)
            Me.Group_DeleteAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Group_DeleteAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Group_DeleteOperationCompleted Is Nothing) Then
                Me.Group_DeleteOperationCompleted = AddressOf Me.OnGroup_DeleteOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Group_Delete", New Object() {ai_Id}, Me.Group_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGroup_DeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.Group_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The delete's Result, or its Error, reaches Group_DeleteCompleted handlers.
                RaiseEvent Group_DeleteCompleted(Me, New Group_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters. The report rows come back as an array that may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Report_SignOnSummary", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Report_SignOnSummary() As cRpSignOnSummaryItem()
            ' An empty argument array. The summary takes no filter from this side.
            Dim results() As Object = Me.Invoke("Report_SignOnSummary", New Object(-1) {})
            ' Reference cast to cRpSignOnSummaryItem(). Nothing passes through unchanged.
            Return CType(results(0),cRpSignOnSummaryItem())
        End Function
        
        Public Function BeginReport_SignOnSummary(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty argument array in the Begin request.
            Return Me.BeginInvoke("Report_SignOnSummary", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndReport_SignOnSummary(ByVal asyncResult As System.IAsyncResult) As cRpSignOnSummaryItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same row-array cast on the EndInvoke array.
            Return CType(results(0),cRpSignOnSummaryItem())
        End Function
        
        Public Overloads Sub Report_SignOnSummaryAsync()
            Me.Report_SignOnSummaryAsync(Nothing)
        End Sub
        
        Public Overloads Sub Report_SignOnSummaryAsync(ByVal userState As Object)
            If (Me.Report_SignOnSummaryOperationCompleted Is Nothing) Then
                Me.Report_SignOnSummaryOperationCompleted = AddressOf Me.OnReport_SignOnSummaryOperationCompleted
            End If
            ' A fresh empty array is sent with each event-based call.
            Me.InvokeAsync("Report_SignOnSummary", New Object(-1) {}, Me.Report_SignOnSummaryOperationCompleted, userState)
        End Sub
        
        Private Sub OnReport_SignOnSummaryOperationCompleted(ByVal arg As Object)
            If (Not (Me.Report_SignOnSummaryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The summary rows reach handlers inside Results.
                RaiseEvent Report_SignOnSummaryCompleted(Me, New Report_SignOnSummaryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' as_ReportName is sent as given. The Boolean reply reads False when missing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Report_PasswordList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Report_PasswordList(ByVal as_ReportName As String) As Boolean
            ' The report name is the only argument, sent as given.
            Dim results() As Object = Me.Invoke("Report_PasswordList", New Object() {as_ReportName})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginReport_PasswordList(ByVal as_ReportName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single report name in the Begin request.
            Return Me.BeginInvoke("Report_PasswordList", New Object() {as_ReportName}, callback, asyncState)
        End Function
        
        Public Function EndReport_PasswordList(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also reads a missing reply as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Report_PasswordListAsync(ByVal as_ReportName As String)
            Me.Report_PasswordListAsync(as_ReportName, Nothing)
        End Sub
        
        Public Overloads Sub Report_PasswordListAsync(ByVal as_ReportName As String, ByVal userState As Object)
            If (Me.Report_PasswordListOperationCompleted Is Nothing) Then
                Me.Report_PasswordListOperationCompleted = AddressOf Me.OnReport_PasswordListOperationCompleted
            End If
            ' The name is captured in a new array per call.
            Me.InvokeAsync("Report_PasswordList", New Object() {as_ReportName}, Me.Report_PasswordListOperationCompleted, userState)
        End Sub
        
        Private Sub OnReport_PasswordListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Report_PasswordListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer reaches handlers inside Results.
                RaiseEvent Report_PasswordListCompleted(Me, New Report_PasswordListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as the password-list report: one name in, Boolean out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Report_Status", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Report_Status(ByVal as_ReportName As String) As Boolean
            ' The report name is the only argument, sent as given.
            Dim results() As Object = Me.Invoke("Report_Status", New Object() {as_ReportName})
            ' Boolean conversion: a missing reply gives False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginReport_Status(ByVal as_ReportName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single report name in the Begin request.
            Return Me.BeginInvoke("Report_Status", New Object() {as_ReportName}, callback, asyncState)
        End Function
        
        Public Function EndReport_Status(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also reads a missing reply as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Report_StatusAsync(ByVal as_ReportName As String)
            Me.Report_StatusAsync(as_ReportName, Nothing)
        End Sub
        
        Public Overloads Sub Report_StatusAsync(ByVal as_ReportName As String, ByVal userState As Object)
            If (Me.Report_StatusOperationCompleted Is Nothing) Then
                Me.Report_StatusOperationCompleted = AddressOf Me.OnReport_StatusOperationCompleted
            End If
            ' The name is captured in a new array per call.
            Me.InvokeAsync("Report_Status", New Object() {as_ReportName}, Me.Report_StatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnReport_StatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.Report_StatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer reaches handlers inside Results.
                RaiseEvent Report_StatusCompleted(Me, New Report_StatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Argument order here is report name first, then employee id, which is the reverse of the
        ''' id-first calls elsewhere. The array below must follow this order, because values are
        ''' matched to elements by position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Report_Messages", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Report_Messages(ByVal as_ReportName As String, ByVal ai_EmployeeId As Integer) As Boolean
            Dim results() As Object = Me.Invoke("Report_Messages", New Object() {as_ReportName, ai_EmployeeId})
            ' Boolean conversion: a missing reply gives False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginReport_Messages(ByVal as_ReportName As String, ByVal ai_EmployeeId As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same name-then-id order in the Begin request.
            Return Me.BeginInvoke("Report_Messages", New Object() {as_ReportName, ai_EmployeeId}, callback, asyncState)
        End Function
        
        Public Function EndReport_Messages(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also reads a missing reply as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Report_MessagesAsync(ByVal as_ReportName As String, ByVal ai_EmployeeId As Integer)
            Me.Report_MessagesAsync(as_ReportName, ai_EmployeeId, Nothing)
        End Sub
        
        Public Overloads Sub Report_MessagesAsync(ByVal as_ReportName As String, ByVal ai_EmployeeId As Integer, ByVal userState As Object)
            If (Me.Report_MessagesOperationCompleted Is Nothing) Then
                Me.Report_MessagesOperationCompleted = AddressOf Me.OnReport_MessagesOperationCompleted
            End If
            ' Name first, then employee id. This must match the blocking form.
            Me.InvokeAsync("Report_Messages", New Object() {as_ReportName, ai_EmployeeId}, Me.Report_MessagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnReport_MessagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.Report_MessagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer reaches handlers inside Results.
                RaiseEvent Report_MessagesCompleted(Me, New Report_MessagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletes by report name. A missing reply reads as False.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Report_Delete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Report_Delete(ByVal as_ReportName As String) As Boolean
            ' The report name is the only argument, sent as given.
            Dim results() As Object = Me.Invoke("Report_Delete", New Object() {as_ReportName})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginReport_Delete(ByVal as_ReportName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single report name in the Begin request.
            Return Me.BeginInvoke("Report_Delete", New Object() {as_ReportName}, callback, asyncState)
        End Function
        
        Public Function EndReport_Delete(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also reads a missing reply as False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Report_DeleteAsync(ByVal as_ReportName As String)
            Me.Report_DeleteAsync(as_ReportName, Nothing)
        End Sub
        
        Public Overloads Sub Report_DeleteAsync(ByVal as_ReportName As String, ByVal userState As Object)
            If (Me.Report_DeleteOperationCompleted Is Nothing) Then
                Me.Report_DeleteOperationCompleted = AddressOf Me.OnReport_DeleteOperationCompleted
            End If
            ' The name is captured in a new array per call.
            Me.InvokeAsync("Report_Delete", New Object() {as_ReportName}, Me.Report_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnReport_DeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.Report_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean answer, or the Error, reaches Report_DeleteCompleted handlers.
                RaiseEvent Report_DeleteCompleted(Me, New Report_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters. It returns a cListItem array, the same type used by the employee and role
        ''' lists.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Rules_GetAddressRuleList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rules_GetAddressRuleList() As cListItem()
            ' An empty argument array, matching the parameterless signature.
            Dim results() As Object = Me.Invoke("Rules_GetAddressRuleList", New Object(-1) {})
            ' Reference cast to cListItem(). Nothing passes through unchanged.
            Return CType(results(0),cListItem())
        End Function
        
        Public Function BeginRules_GetAddressRuleList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same empty argument array in the Begin request.
            Return Me.BeginInvoke("Rules_GetAddressRuleList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndRules_GetAddressRuleList(ByVal asyncResult As System.IAsyncResult) As cListItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cListItem() cast on the EndInvoke array.
            Return CType(results(0),cListItem())
        End Function
        
        Public Overloads Sub Rules_GetAddressRuleListAsync()
            Me.Rules_GetAddressRuleListAsync(Nothing)
        End Sub
        
        Public Overloads Sub Rules_GetAddressRuleListAsync(ByVal userState As Object)
            If (Me.Rules_GetAddressRuleListOperationCompleted Is Nothing) Then
                Me.Rules_GetAddressRuleListOperationCompleted = AddressOf Me.OnRules_GetAddressRuleListOperationCompleted
            End If
            ' A fresh empty array is sent with each event-based call.
            Me.InvokeAsync("Rules_GetAddressRuleList", New Object(-1) {}, Me.Rules_GetAddressRuleListOperationCompleted, userState)
        End Sub
        
        Private Sub OnRules_GetAddressRuleListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Rules_GetAddressRuleListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The rule list reaches handlers inside Results.
                RaiseEvent Rules_GetAddressRuleListCompleted(Me, New Rules_GetAddressRuleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one address rule by id. Nothing passes through the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Rules_AddressRule_Load", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rules_AddressRule_Load(ByVal ai_Id As Integer) As cAddressRule
            ' The rule id is the only argument, with no range check here.
            Dim results() As Object = Me.Invoke("Rules_AddressRule_Load", New Object() {ai_Id})
            ' Reference cast to cAddressRule. A reply of another type throws InvalidCastException.
            Return CType(results(0),cAddressRule)
        End Function
        
        Public Function BeginRules_AddressRule_Load(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Rules_AddressRule_Load", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndRules_AddressRule_Load(ByVal asyncResult As System.IAsyncResult) As cAddressRule
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cAddressRule cast, so a Nothing reply stays Nothing.
            Return CType(results(0),cAddressRule)
        End Function
        
        Public Overloads Sub Rules_AddressRule_LoadAsync(ByVal ai_Id As Integer)
            Me.Rules_AddressRule_LoadAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Rules_AddressRule_LoadAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Rules_AddressRule_LoadOperationCompleted Is Nothing) Then
                Me.Rules_AddressRule_LoadOperationCompleted = AddressOf Me.OnRules_AddressRule_LoadOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Rules_AddressRule_Load", New Object() {ai_Id}, Me.Rules_AddressRule_LoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnRules_AddressRule_LoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.Rules_AddressRule_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The rule, or Nothing, reaches handlers inside Results.
                RaiseEvent Rules_AddressRule_LoadCompleted(Me, New Rules_AddressRule_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer, read with the same CType rule.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Rules_AddressRule_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rules_AddressRule_Save(ByVal ao_AddressRule As cAddressRule) As Integer
            ' ao_AddressRule goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Rules_AddressRule_Save", New Object() {ao_AddressRule})
            ' Integer conversion: a missing reply gives 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginRules_AddressRule_Save(ByVal ao_AddressRule As cAddressRule, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same rule object goes into the Begin request.
            Return Me.BeginInvoke("Rules_AddressRule_Save", New Object() {ao_AddressRule}, callback, asyncState)
        End Function
        
        Public Function EndRules_AddressRule_Save(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also turns a missing reply into 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Rules_AddressRule_SaveAsync(ByVal ao_AddressRule As cAddressRule)
            Me.Rules_AddressRule_SaveAsync(ao_AddressRule, Nothing)
        End Sub
        
        Public Overloads Sub Rules_AddressRule_SaveAsync(ByVal ao_AddressRule As cAddressRule, ByVal userState As Object)
            If (Me.Rules_AddressRule_SaveOperationCompleted Is Nothing) Then
                Me.Rules_AddressRule_SaveOperationCompleted = AddressOf Me.OnRules_AddressRule_SaveOperationCompleted
            End If
            ' The rule is captured in a new array for this call.
            Me.InvokeAsync("Rules_AddressRule_Save", New Object() {ao_AddressRule}, Me.Rules_AddressRule_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnRules_AddressRule_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Rules_AddressRule_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reply reaches handlers inside Results.
                RaiseEvent Rules_AddressRule_SaveCompleted(Me, New Rules_AddressRule_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deletes by id and reports through Result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Rules_AddressRule_Delete", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Rules_AddressRule_Delete(ByVal ai_Id As Integer) As Result
            ' The rule id is the only argument.
            Dim results() As Object = Me.Invoke("Rules_AddressRule_Delete", New Object() {ai_Id})
            ' Reads the Result from the first element of the results array.
            Return CType(CType(results(0),Result),Result)
        End Function
        
        Public Function BeginRules_AddressRule_Delete(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Rules_AddressRule_Delete", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndRules_AddressRule_Delete(ByVal asyncResult As System.IAsyncResult) As Result
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the Result from the first element of the EndInvoke array.
            Return CType(results(0),Result)
        End Function
        
        Public Overloads Sub Rules_AddressRule_DeleteAsync(ByVal ai_Id As Integer)
            Me.Rules_AddressRule_DeleteAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Rules_AddressRule_DeleteAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Rules_AddressRule_DeleteOperationCompleted Is Nothing) Then
                Me.Rules_AddressRule_DeleteOperationCompleted = AddressOf Me.OnRules_AddressRule_DeleteOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Rules_AddressRule_Delete", New Object() {ai_Id}, Me.Rules_AddressRule_DeleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnRules_AddressRule_DeleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.Rules_AddressRule_DeleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The delete's Result, or its Error, reaches Rules_AddressRule_DeleteCompleted
                ' handlers.
                RaiseEvent Rules_AddressRule_DeleteCompleted(Me, New Rules_AddressRule_DeleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Loads one role by id. Nothing passes through the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Role_Load", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Role_Load(ByVal ai_Id As Integer) As cRole
            ' The role id is the only argument.
            Dim results() As Object = Me.Invoke("Role_Load", New Object() {ai_Id})
            ' Reference cast to cRole. A reply of another type throws InvalidCastException.
            Return CType(results(0),cRole)
        End Function
        
        Public Function BeginRole_Load(ByVal ai_Id As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same single id in the Begin request.
            Return Me.BeginInvoke("Role_Load", New Object() {ai_Id}, callback, asyncState)
        End Function
        
        Public Function EndRole_Load(ByVal asyncResult As System.IAsyncResult) As cRole
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cRole cast, so a Nothing reply stays Nothing.
            Return CType(results(0),cRole)
        End Function
        
        Public Overloads Sub Role_LoadAsync(ByVal ai_Id As Integer)
            Me.Role_LoadAsync(ai_Id, Nothing)
        End Sub
        
        Public Overloads Sub Role_LoadAsync(ByVal ai_Id As Integer, ByVal userState As Object)
            If (Me.Role_LoadOperationCompleted Is Nothing) Then
                Me.Role_LoadOperationCompleted = AddressOf Me.OnRole_LoadOperationCompleted
            End If
            ' The id is captured in a new array per call.
            Me.InvokeAsync("Role_Load", New Object() {ai_Id}, Me.Role_LoadOperationCompleted, userState)
        End Sub
        
        Private Sub OnRole_LoadOperationCompleted(ByVal arg As Object)
            If (Not (Me.Role_LoadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The role, or Nothing, reaches handlers inside Results.
                RaiseEvent Role_LoadCompleted(Me, New Role_LoadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter name ao_role, in lower case, is the element name sent to the server.
        ''' Changing its case changes the wire format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Role_Save", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Role_Save(ByVal ao_role As cRole) As Integer
            ' ao_role goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Role_Save", New Object() {ao_role})
            ' Integer conversion: a missing reply gives 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginRole_Save(ByVal ao_role As cRole, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same role object goes into the Begin request.
            Return Me.BeginInvoke("Role_Save", New Object() {ao_role}, callback, asyncState)
        End Function
        
        Public Function EndRole_Save(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also turns a missing reply into 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Role_SaveAsync(ByVal ao_role As cRole)
            Me.Role_SaveAsync(ao_role, Nothing)
        End Sub
        
        Public Overloads Sub Role_SaveAsync(ByVal ao_role As cRole, ByVal userState As Object)
            If (Me.Role_SaveOperationCompleted Is Nothing) Then
                Me.Role_SaveOperationCompleted = AddressOf Me.OnRole_SaveOperationCompleted
            End If
            ' The role is captured in a new array for this call.
            Me.InvokeAsync("Role_Save", New Object() {ao_role}, Me.Role_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnRole_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.Role_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reply reaches handlers inside Results.
                RaiseEvent Role_SaveCompleted(Me, New Role_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Invoke string starts with Roles, not Role, and must match the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Roles_GetRoleList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Roles_GetRoleList() As cListItem()
            ' An empty argument array, matching the parameterless signature.
            Dim results() As Object = Me.Invoke("Roles_GetRoleList", New Object(-1) {})
            ' Reference cast to cListItem(), the same element type as the other list calls.
            Return CType(results(0),cListItem())
        End Function
        
        Public Function BeginRoles_GetRoleList(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The plural-prefixed name is repeated in the Begin request.
            Return Me.BeginInvoke("Roles_GetRoleList", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndRoles_GetRoleList(ByVal asyncResult As System.IAsyncResult) As cListItem()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cListItem() cast on the EndInvoke array.
            Return CType(results(0),cListItem())
        End Function
        
        Public Overloads Sub Roles_GetRoleListAsync()
            Me.Roles_GetRoleListAsync(Nothing)
        End Sub
        
        Public Overloads Sub Roles_GetRoleListAsync(ByVal userState As Object)
            If (Me.Roles_GetRoleListOperationCompleted Is Nothing) Then
                Me.Roles_GetRoleListOperationCompleted = AddressOf Me.OnRoles_GetRoleListOperationCompleted
            End If
            ' The plural-prefixed name appears here too. All three strings must stay identical.
            Me.InvokeAsync("Roles_GetRoleList", New Object(-1) {}, Me.Roles_GetRoleListOperationCompleted, userState)
        End Sub
        
        Private Sub OnRoles_GetRoleListOperationCompleted(ByVal arg As Object)
            If (Not (Me.Roles_GetRoleListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The role list reaches handlers inside Results.
                RaiseEvent Roles_GetRoleListCompleted(Me, New Roles_GetRoleListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one day for one employee. The time part of ad_Date is sent along with the date,
        ''' because nothing here strips it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Schedule_GetDay", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Schedule_GetDay(ByVal ai_IdEmployee As Integer, ByVal ad_Date As Date) As cScheduleDay
            ' Employee id first, date second. The Date goes into the array unchanged, Kind
            ' included.
            Dim results() As Object = Me.Invoke("Schedule_GetDay", New Object() {ai_IdEmployee, ad_Date})
            ' Reference cast to cScheduleDay. Nothing passes through unchanged.
            Return CType(results(0),cScheduleDay)
        End Function
        
        Public Function BeginSchedule_GetDay(ByVal ai_IdEmployee As Integer, ByVal ad_Date As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same id-then-date order in the Begin request.
            Return Me.BeginInvoke("Schedule_GetDay", New Object() {ai_IdEmployee, ad_Date}, callback, asyncState)
        End Function
        
        Public Function EndSchedule_GetDay(ByVal asyncResult As System.IAsyncResult) As cScheduleDay
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same cScheduleDay cast on the EndInvoke array.
            Return CType(results(0),cScheduleDay)
        End Function
        
        Public Overloads Sub Schedule_GetDayAsync(ByVal ai_IdEmployee As Integer, ByVal ad_Date As Date)
            Me.Schedule_GetDayAsync(ai_IdEmployee, ad_Date, Nothing)
        End Sub
        
        Public Overloads Sub Schedule_GetDayAsync(ByVal ai_IdEmployee As Integer, ByVal ad_Date As Date, ByVal userState As Object)
            If (Me.Schedule_GetDayOperationCompleted Is Nothing) Then
                Me.Schedule_GetDayOperationCompleted = AddressOf Me.OnSchedule_GetDayOperationCompleted
            End If
            ' The employee id comes first and the date second, as in the other two forms.
            Me.InvokeAsync("Schedule_GetDay", New Object() {ai_IdEmployee, ad_Date}, Me.Schedule_GetDayOperationCompleted, userState)
        End Sub
        
        Private Sub OnSchedule_GetDayOperationCompleted(ByVal arg As Object)
            If (Not (Me.Schedule_GetDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The day, or Nothing, reaches handlers inside Results.
                RaiseEvent Schedule_GetDayCompleted(Me, New Schedule_GetDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The server's reply is deserialized into a new cScheduleDay. The object passed in is
        ''' never written by this proxy, so callers must use the returned value to see anything the
        ''' server filled in.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Schedule_SaveDay", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Schedule_SaveDay(ByVal ao_ScheduleDay As cScheduleDay) As cScheduleDay
            ' ao_ScheduleDay goes in unchecked. Nothing is not rejected here.
            Dim results() As Object = Me.Invoke("Schedule_SaveDay", New Object() {ao_ScheduleDay})
            ' Reference cast to cScheduleDay, a separate object from the one that was sent.
            Return CType(results(0),cScheduleDay)
        End Function
        
        Public Function BeginSchedule_SaveDay(ByVal ao_ScheduleDay As cScheduleDay, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The same schedule-day object goes into the Begin request.
            Return Me.BeginInvoke("Schedule_SaveDay", New Object() {ao_ScheduleDay}, callback, asyncState)
        End Function
        
        Public Function EndSchedule_SaveDay(ByVal asyncResult As System.IAsyncResult) As cScheduleDay
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The End form also returns the server's object, not the one sent.
            Return CType(results(0),cScheduleDay)
        End Function
        
        Public Overloads Sub Schedule_SaveDayAsync(ByVal ao_ScheduleDay As cScheduleDay)
            Me.Schedule_SaveDayAsync(ao_ScheduleDay, Nothing)
        End Sub
        
        Public Overloads Sub Schedule_SaveDayAsync(ByVal ao_ScheduleDay As cScheduleDay, ByVal userState As Object)
            If (Me.Schedule_SaveDayOperationCompleted Is Nothing) Then
                Me.Schedule_SaveDayOperationCompleted = AddressOf Me.OnSchedule_SaveDayOperationCompleted
            End If
            ' The day to save is captured in a new array for this call.
            Me.InvokeAsync("Schedule_SaveDay", New Object() {ao_ScheduleDay}, Me.Schedule_SaveDayOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The typed event arguments receive the returned schedule day, not the one that was sent.
        ''' </summary>
        Private Sub OnSchedule_SaveDayOperationCompleted(ByVal arg As Object)
            If (Not (Me.Schedule_SaveDayCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Schedule_SaveDayCompleted(Me, New Schedule_SaveDayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is whatever array the server returns. This proxy does not check its length
        ''' against the 42 in the name, and Nothing passes through the cast.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Schedule_Get42Days", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Schedule_Get42Days(ByVal ai_IdEmployee As Integer, ByVal ad_DateStart As Date) As cScheduleDay()
            ' Employee id first, start date second. The two values differ in type, so a swap would
            ' fail to serialize.
            Dim results() As Object = Me.Invoke("Schedule_Get42Days", New Object() {ai_IdEmployee, ad_DateStart})
            ' Reference cast to cScheduleDay(). A reply of another array type throws
            ' InvalidCastException.
            Return CType(results(0),cScheduleDay())
        End Function
        
        Public Function BeginSchedule_Get42Days(ByVal ai_IdEmployee As Integer, ByVal ad_DateStart As Date, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Same id-then-date order in the Begin request.
            Return Me.BeginInvoke("Schedule_Get42Days", New Object() {ai_IdEmployee, ad_DateStart}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' This method pairs only with BeginSchedule_Get42Days. It blocks while that call is still
        ''' running.
        ''' </summary>
        Public Function EndSchedule_Get42Days(ByVal asyncResult As System.IAsyncResult) As cScheduleDay()
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),cScheduleDay())
        End Function
        
        Public Overloads Sub Schedule_Get42DaysAsync(ByVal ai_IdEmployee As Integer, ByVal ad_DateStart As Date)
            Me.Schedule_Get42DaysAsync(ai_IdEmployee, ad_DateStart, Nothing)
        End Sub
        
        Public Overloads Sub Schedule_Get42DaysAsync(ByVal ai_IdEmployee As Integer, ByVal ad_DateStart As Date, ByVal userState As Object)
            If (Me.Schedule_Get42DaysOperationCompleted Is Nothing) Then
                Me.Schedule_Get42DaysOperationCompleted = AddressOf Me.OnSchedule_Get42DaysOperationCompleted
            End If
            ' The start date is sent exactly as passed. Nothing here moves it to a week or month
            ' boundary.
            Me.InvokeAsync("Schedule_Get42Days", New Object() {ai_IdEmployee, ad_DateStart}, Me.Schedule_Get42DaysOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' With no handler attached, the returned days and any error are dropped.
        ''' </summary>
        Private Sub OnSchedule_Get42DaysOperationCompleted(ByVal arg As Object)
            If (Not (Me.Schedule_Get42DaysCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Schedule_Get42DaysCompleted(Me, New Schedule_Get42DaysCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Public entry point to the base cancellation. It matches a pending event-based call by
        ''' the userState that was given to its Async method. Give each concurrent call its own
        ''' state object if it may need cancelling. A cancelled call reports back through its
        ''' Completed event with Cancelled set, provided a handler is attached.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This call forwards directly to the base method, with no extra bookkeeping here.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any Uri is built, so an unset address never counts as
            ' local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor needs an absolute address. A relative or malformed one throws
            ' UriFormatException here, and that exception comes out of the constructor or the Url
            ' setter instead of a False result.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions are required. A port below 1024, such as 80 or 443, makes even
            ' localhost count as remote.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' The comparison ignores case, so LOCALHOST and localhost both match.
                Return true
            End If
            ' Every other host ends here, and so does localhost on a low port.
            Return false
        End Function
    End Class
    
End Namespace
