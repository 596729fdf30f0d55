''' <summary>
''' cPrDP_Department: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for Department_1099, Department_1099_Detail, Department_Accrual, Department_Accrual_Detail, Department_Date, Department_Date_Detail, Department_Leave, Department_Leave_Detail, Department_ListPlusYTD, Department_ListPlusYTD_Detail, Department_Management, Department_Management_Detail, Department_Tax, Department_Tax_Detail, Department_Utilization, Department_Utilization_Detail.
''' </summary>
Public Class cPrDP_Department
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
