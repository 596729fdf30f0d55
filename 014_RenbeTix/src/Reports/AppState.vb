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
        ''' <summary>
        ''' Other names callers use for the fields above: Session2 is Session and RegistrySettings is
        ''' Program.
        ''' </summary>
        Public ReadOnly Property Session2() As RenbeTix.Common.CoreType
            Get
                Return Session
            End Get
        End Property

        Public ReadOnly Property RegistrySettings() As RenbeTix.Common.cProgram
            Get
                Return Program
            End Get
        End Property

        ''' <summary>
        ''' True when the current user holds the permission (Form944Report.HasPermission).
        ''' </summary>
        Public Function IsFeatureOn(ByVal ae_Permission As RenbeTix.Support.cEnum.UserPermission) As Boolean
            Return Permissions.Checked(ae_Permission)
        End Function
    End Module
End Namespace
