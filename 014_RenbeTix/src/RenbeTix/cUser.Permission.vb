Imports System.Runtime.CompilerServices
Imports Reports

Namespace RenbeTix
''' <summary>
''' User.Permission(p), as frmMain asks it of the signed-in user (AppState.User): the user's
''' permission in the open company, which clsCMain.OpenCompany loads into AppState.Permissions.
''' No company open means no permission.
''' </summary>
Friend Module UserPermissionExtension
    <Extension()> _
    Friend Function Permission(ByVal user As Common.cUser, ByVal ae_Permission As Support.cEnum.UserPermission) As Boolean
        If AppState.Permissions Is Nothing Then Return False
        Return AppState.Permissions.Checked(ae_Permission)
    End Function
End Module
End Namespace
