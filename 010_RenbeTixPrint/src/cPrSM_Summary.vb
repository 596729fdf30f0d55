''' <summary>
''' 1099 Summary, Summary, US FICA Tips (NY TIPS), US FICA Tips (TPREP): the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for Summary, Summary_1099, Summary_401K, Summary_401K401A, Summary_401K401A9, Summary_401K403B, Summary_401K457, Summary_401K501C_18, Summary_401K501C_9, Summary_401K_Hartford, Summary_401K_Other, Summary_Cafeteria, Summary_CafeteriaDetail, Summary_Garnishment, Summary_Garnishment_ChildSupport, Summary_Garnishment_Creditor, Summary_Garnishment_Levy, Summary_Garnishment_StudentLoan, Summary_HSA, Summary_HSA_Employer, Summary_NYTIPS, Summary_TPREP, Total_1099.
''' </summary>
Public Class cPrSM_Summary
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
