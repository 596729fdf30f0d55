''' <summary>
''' Payroll Records: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for Records.
''' </summary>
Public Class cPrPD_Records
    Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        ' The arguments are stored before Prepare runs, so they are in place for it.
        Pr = au_PrArgs
        Prepare()
    End Sub

    Public Sub Print()
        FormatAmounts("//Row/Income | //Row/Taxes | //Row/Deductions | //Row/NetPay")
        PrintRows()
    End Sub

End Class
