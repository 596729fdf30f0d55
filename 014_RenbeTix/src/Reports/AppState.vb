Namespace Reports
    Friend Module AppState
        Public Program As RenbeTix.Common.cProgram
        Public User As RenbeTix.Common.cUser
        Public Permissions As RenbeTix.Common.cPermissions
        Public Session As New RenbeTix.Common.CoreType
        Public MainForm As New RenbeTix.frmMain
        Public FormStack As New cFormStack
        Public Company As New CompanyData
        ''' <summary>
        ''' VB declares the upper bound, so this holds 281 flags, indexes 0 to 280.
        ''' </summary>
        Public PermissionFlags(280) As Boolean
    End Module
End Namespace
