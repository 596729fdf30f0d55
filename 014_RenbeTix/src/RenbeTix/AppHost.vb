Namespace RenbeTix
''' <summary>
''' AppHost.AppContext is the name some forms (frmCoMod, frmDDProcess, frmRcFacSel, frmRxLabel_Start,
''' ReportSelectForm's help) give the program's shared state, Reports.AppState; each property hands
''' on to the AppState field of the same name.
''' </summary>
Friend NotInheritable Class AppHost
    Friend NotInheritable Class AppContext
        Public Shared ReadOnly Property Company() As Reports.CompanyData
            Get
                Return Reports.AppState.Company
            End Get
        End Property

        Public Shared ReadOnly Property MainForm() As RenbeTix.frmMain
            Get
                Return Reports.AppState.MainForm
            End Get
        End Property

        Public Shared ReadOnly Property Program() As RenbeTix.Common.cProgram
            Get
                Return Reports.AppState.Program
            End Get
        End Property

        Public Shared ReadOnly Property Session() As RenbeTix.Common.CoreType
            Get
                Return Reports.AppState.Session
            End Get
        End Property
    End Class
End Class
End Namespace
