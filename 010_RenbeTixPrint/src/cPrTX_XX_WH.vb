''' <summary>
''' Local Withholding, State 941 Worksheet: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for LocalWH, XX_941WH.
''' </summary>
Public Class cPrTX_XX_WH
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
