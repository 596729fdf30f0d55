Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PSR
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
    Public Enum Availability
        Unknown

        Unlocked

        LockedByClient

        LockedByProcessor

        Ready

        SessionDead
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.renbetix.com/")>  _
    Public Enum UserType
        Supervisor

        Administrator

        RenbeTixSupport

        Customer

        Client
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_GetCustomerInfoCompletedEventHandler(ByVal sender As Object, ByVal e As Bill_GetCustomerInfoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_SetEmailFlagCompletedEventHandler(ByVal sender As Object, ByVal e As Bill_SetEmailFlagCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_GetItemSummaryCompletedEventHandler(ByVal sender As Object, ByVal e As Bill_GetItemSummaryCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_DeleteTrialCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_GetCustomerDeleteStatusCompletedEventHandler(ByVal sender As Object, ByVal e As Bill_GetCustomerDeleteStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetRateListCompletedEventHandler(ByVal sender As Object, ByVal e As GetRateListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetRatesByTypeCompletedEventHandler(ByVal sender As Object, ByVal e As GetRatesByTypeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetRatesByIdCompletedEventHandler(ByVal sender As Object, ByVal e As GetRatesByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AddRateCompletedEventHandler(ByVal sender As Object, ByVal e As AddRateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ModifyRateCompletedEventHandler(ByVal sender As Object, ByVal e As ModifyRateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub DeleteRateCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteRateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Setting_GetCompletedEventHandler(ByVal sender As Object, ByVal e As Setting_GetCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Setting_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Setting_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Payment_GetByIdCompletedEventHandler(ByVal sender As Object, ByVal e As Payment_GetByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Payment_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Payment_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Payment_LogInvoiceEmailCompletedEventHandler(ByVal sender As Object, ByVal e As Payment_LogInvoiceEmailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Payment_SaveAcHCompletedEventHandler(ByVal sender As Object, ByVal e As Payment_SaveAcHCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Payment_GetInvoiceNumCompletedEventHandler(ByVal sender As Object, ByVal e As Payment_GetInvoiceNumCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub AboutCompletedEventHandler(ByVal sender As Object, ByVal e As AboutCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CheckRequiredVersionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckRequiredVersionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub CheckSessionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSessionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_SignInCompletedEventHandler(ByVal sender As Object, ByVal e As User_SignInCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_SignIn_AdminCompletedEventHandler(ByVal sender As Object, ByVal e As User_SignIn_AdminCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_ResetPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As User_ResetPasswordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_SuspendCompletedEventHandler(ByVal sender As Object, ByVal e As User_SuspendCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_ActivateCompletedEventHandler(ByVal sender As Object, ByVal e As User_ActivateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_ChangePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As User_ChangePasswordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetByIdCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetByCustomerNoCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetByCustomerNoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserList_GetByParentCompletedEventHandler(ByVal sender As Object, ByVal e As UserList_GetByParentCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserList_GetByCoGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As UserList_GetByCoGUIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserClientList_GetByCustomerNoCompletedEventHandler(ByVal sender As Object, ByVal e As UserClientList_GetByCustomerNoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserList_GetByTypeCompletedEventHandler(ByVal sender As Object, ByVal e As UserList_GetByTypeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub UserList_GetTrialCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As UserList_GetTrialCustomersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetCST5CustomerDataCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetCST5CustomerDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_AddCompletedEventHandler(ByVal sender As Object, ByVal e As User_AddCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_ModifyCompletedEventHandler(ByVal sender As Object, ByVal e As User_ModifyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As User_DeleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetRateCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetRateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetIdRateCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetIdRateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_SetIdRateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetCustomerEmailCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetCustomerEmailCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub User_GetClientListByCoGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As User_GetClientListByCoGUIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetLogCompletedEventHandler(ByVal sender As Object, ByVal e As GetLogCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ExposeLogEnumsCompletedEventHandler(ByVal sender As Object, ByVal e As ExposeLogEnumsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_PostNewCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_PostNewCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_PostHoldCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_PostHoldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_PostCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_PostCompleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_GetByIdCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_GetByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_ProcessByIdCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_ProcessByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySetList_GetByCoGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As PySetList_GetByCoGUIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_SetStatusAndAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_SetStatusAndAvailabilityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_GetAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_GetAvailabilityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_GetStatusCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_GetStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_DeleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub PySet_EnumsCompletedEventHandler(ByVal sender As Object, ByVal e As PySet_EnumsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_PostCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_PostCompleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_PostHoldCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_PostHoldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_GetByIdCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_GetByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_ProcessByIdCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_ProcessByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSetList_GetByCoGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As EmSetList_GetByCoGUIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_SetStatusAndAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_SetStatusAndAvailabilityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_GetAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_GetAvailabilityCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_GetStatusCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_GetStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub EmSet_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As EmSet_DeleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Rp_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Rp_SaveCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Rp_GetByIdCompletedEventHandler(ByVal sender As Object, ByVal e As Rp_GetByIdCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub RpList_GetByCoGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As RpList_GetByCoGUIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Rp_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As Rp_DeleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_GetListByCustomerNoCompletedEventHandler(ByVal sender As Object, ByVal e As Bill_GetListByCustomerNoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub Bill_GetAllCustomersCompletedEventHandler(ByVal sender As Object, ByVal e As Bill_GetAllCustomersCompletedEventArgs)

End Namespace
