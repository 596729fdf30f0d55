''' <summary>
''' cPrDP_Department_Supp: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for Department_Detail_Supp, Department_ListPlusYTD_Detail_Supp, Department_ListPlusYTD_Supp, Department_Supp.
''' </summary>
Public Class cPrDP_Department_Supp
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
