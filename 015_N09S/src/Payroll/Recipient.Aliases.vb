Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' The other names N09P's files give Recipient's members.
''' </summary>
Partial Class Recipient

    Public Shared Function GetName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function sGetName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function uGetName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function GetNameFmted(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function FormatName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function ProperName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function RcAsString(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function NameInCheckForm(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function GetPermissions(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function GetPermissionFlags(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function GetAccessFlags(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function Get_PermIdRc(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function GetPermissionGroups(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function FindIdBySsn(ByVal ssan As String) As Integer
        Return FindIdBySsan(ssan)
    End Function

    Public Shared Function FindIdByFein(ByVal fein As String) As Integer
        Return FindIdByFederalEin(fein)
    End Function

    Public Shared Function ExistsBySsan(ByVal ssan As String) As Boolean
        Return FindIdBySsan(ssan) <> 0
    End Function

    Public Shared Function ExistsByFein(ByVal fein As String) As Boolean
        Return FindIdByFederalEin(fein) <> 0
    End Function

    Public Sub LoadCustom()
        LoadCustomFields()
    End Sub

End Class
End Namespace
