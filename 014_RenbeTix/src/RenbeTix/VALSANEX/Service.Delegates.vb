Imports System
Imports System.ComponentModel

' The event delegates of the 014 VALSANEX (Time-on-Line) proxy (Service raises one per web operation).

Namespace RenbeTix.VALSANEX

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub AboutCompletedEventHandler(ByVal sender As Object, ByVal e As AboutCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub GetVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetVersionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub ExposeCompletedEventHandler(ByVal sender As Object, ByVal e As ExposeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_LogInAdminCompletedEventHandler(ByVal sender As Object, ByVal e As User_LogInAdminCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_LogInPayrollCompletedEventHandler(ByVal sender As Object, ByVal e As User_LogInPayrollCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_LogInPayroll_CompanyCompletedEventHandler(ByVal sender As Object, ByVal e As User_LogInPayroll_CompanyCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_LogInEndUserCompletedEventHandler(ByVal sender As Object, ByVal e As User_LogInEndUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_VerifyPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As User_VerifyPasswordCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_LogOutCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub User_CheckSessionCompletedEventHandler(ByVal sender As Object, ByVal e As User_CheckSessionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Customer_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Customer_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Customer_LoadCompletedEventHandler(ByVal sender As Object, ByVal e As Customer_LoadCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Customer_GetListCompletedEventHandler(ByVal sender As Object, ByVal e As Customer_GetListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_GetIdCompletedEventHandler(ByVal sender As Object, ByVal e As Company_GetIdCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_LoadCompletedEventHandler(ByVal sender As Object, ByVal e As Company_LoadCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Company_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_GetSkinCompletedEventHandler(ByVal sender As Object, ByVal e As Company_GetSkinCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_SaveClockOptionCompletedEventHandler(ByVal sender As Object, ByVal e As Company_SaveClockOptionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_SaveSettingCompletedEventHandler(ByVal sender As Object, ByVal e As Company_SaveSettingCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Company_GetSettingCompletedEventHandler(ByVal sender As Object, ByVal e As Company_GetSettingCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_GetEmployeeListCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_GetEmployeeListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_GetRecipientListCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_GetRecipientListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_GetStatusBoardListCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_GetStatusBoardListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_LoadFromGUIDCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_LoadFromGUIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_LoadFromIDCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_LoadFromIDCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_GetNameCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_GetNameCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_GetMustChangePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_GetMustChangePasswordCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_SetPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_SetPasswordCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_UserNameIsInUseCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_UserNameIsInUseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Employee_ResetHasMessagePendingCompletedEventHandler(ByVal sender As Object, ByVal e As Employee_ResetHasMessagePendingCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub EmployeState_LoadCompletedEventHandler(ByVal sender As Object, ByVal e As EmployeState_LoadCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub EmployeeState_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As EmployeeState_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Punch_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Punch_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Punch_GetCompletedEventHandler(ByVal sender As Object, ByVal e As Punch_GetCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Punch_GetTimeSheetCompletedEventHandler(ByVal sender As Object, ByVal e As Punch_GetTimeSheetCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub MessageBody_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As MessageBody_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Message_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Message_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Message_GetCompletedEventHandler(ByVal sender As Object, ByVal e As Message_GetCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Message_GetListByIdEmployeeCompletedEventHandler(ByVal sender As Object, ByVal e As Message_GetListByIdEmployeeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Message_AcknowledgeCompletedEventHandler(ByVal sender As Object, ByVal e As Message_AcknowledgeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Message_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As Message_DeleteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Group_GetCompletedEventHandler(ByVal sender As Object, ByVal e As Group_GetCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Group_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Group_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Group_GetListCompletedEventHandler(ByVal sender As Object, ByVal e As Group_GetListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Group_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As Group_DeleteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Report_SignOnSummaryCompletedEventHandler(ByVal sender As Object, ByVal e As Report_SignOnSummaryCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Report_PasswordListCompletedEventHandler(ByVal sender As Object, ByVal e As Report_PasswordListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Report_StatusCompletedEventHandler(ByVal sender As Object, ByVal e As Report_StatusCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Report_MessagesCompletedEventHandler(ByVal sender As Object, ByVal e As Report_MessagesCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Report_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As Report_DeleteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Rules_GetAddressRuleListCompletedEventHandler(ByVal sender As Object, ByVal e As Rules_GetAddressRuleListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Rules_AddressRule_LoadCompletedEventHandler(ByVal sender As Object, ByVal e As Rules_AddressRule_LoadCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Rules_AddressRule_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Rules_AddressRule_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Rules_AddressRule_DeleteCompletedEventHandler(ByVal sender As Object, ByVal e As Rules_AddressRule_DeleteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Role_LoadCompletedEventHandler(ByVal sender As Object, ByVal e As Role_LoadCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Role_SaveCompletedEventHandler(ByVal sender As Object, ByVal e As Role_SaveCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Roles_GetRoleListCompletedEventHandler(ByVal sender As Object, ByVal e As Roles_GetRoleListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Schedule_GetDayCompletedEventHandler(ByVal sender As Object, ByVal e As Schedule_GetDayCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Schedule_SaveDayCompletedEventHandler(ByVal sender As Object, ByVal e As Schedule_SaveDayCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3082")>  _
    Public Delegate Sub Schedule_Get42DaysCompletedEventHandler(ByVal sender As Object, ByVal e As Schedule_Get42DaysCompletedEventArgs)
End Namespace
