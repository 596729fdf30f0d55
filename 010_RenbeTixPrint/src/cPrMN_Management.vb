''' <summary>
''' Minnesota Management: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for MN_Management, MN_Management_Adjustment, MN_Management_Bargain, MN_Management_CalcMethod, MN_Management_CalcSick, MN_Management_CalcVaca, MN_Management_GrievBarg, MN_Management_GrievIssue, MN_Management_GrievName, MN_Management_Individual, MN_Management_Summary, PW_GLI, PW_Hospital, PW_Income, PW_ReconcileCSI, PW_ReconcileFlex, PW_ReconcileGLI, PW_ReconcileHSA.
''' </summary>
Public Class cPrMN_Management
    Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        ' The arguments are stored before Prepare runs, so they are in place for it.
        Pr = au_PrArgs
        Prepare()
    End Sub

    Public Sub Print()
        PrintRows()
    End Sub

End Class
