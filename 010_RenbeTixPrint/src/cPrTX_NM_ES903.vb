''' <summary>
''' New Mexico, 941: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for NM_941.
''' </summary>
Public Class cPrTX_NM_ES903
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
