Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' The other names N09P's files give Employee's members.
''' </summary>
Partial Class Employee

    Public Shared Function GetName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function GetDisplayName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function GetFullName(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function EmpAsString(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function NameInCheckForm(ByVal ai_Id As Integer, ByVal ae_FormatName As cEnum.FormatName) As String
        Return GetFormattedName(ai_Id, ae_FormatName)
    End Function

    Public Shared Function GetUserField(ByVal ai_Id As Integer, ByVal ai_Index As Integer) As String
        Return GetCustomValue(ai_Id, ai_Index)
    End Function

    Public Shared Function IdEm_BySsan(ByVal as_SSAN As String) As Integer
        Return GetIdBySsan(as_SSAN)
    End Function

    Public Shared Function GetIdEmp(ByVal as_SSAN As String) As Integer
        Return GetIdBySsan(as_SSAN)
    End Function

    Public Shared Function ExistsBySsan(ByVal as_SSAN As String) As Boolean
        Return GetIdBySsan(as_SSAN) <> 0
    End Function

    Public Shared Function GetPayrollImportInfo(ByVal as_SSAN As String) As EmPayrollImportType
        Return FindForPayrollImport(as_SSAN)
    End Function

    Public Shared Function GetAccessFlags(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function GetPermissionFlags(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function Get_PermIdEm(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Shared Function GetAccessRights(ByVal ai_Id As Integer) As Boolean()
        Return GetGroups(ai_Id)
    End Function

    Public Sub LoadCustom()
        LoadCustomFields()
    End Sub

    Default Public Property Groups(ByVal Index As Integer) As Boolean
        Get
            Return Group(Index)
        End Get
        Set(ByVal value As Boolean)
            Group(Index) = value
        End Set
    End Property

End Class
End Namespace
