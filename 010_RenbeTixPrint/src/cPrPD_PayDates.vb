''' <summary>
''' 1099 Pay Dates, Pay Dates: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for PayDates, PayDates_1099.
''' </summary>
Public Class cPrPD_PayDates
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
