''' <summary>
''' Ohio, 941: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for OH_941_bg6.
''' </summary>
Public Class cPrTX_OH_JFS66113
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
