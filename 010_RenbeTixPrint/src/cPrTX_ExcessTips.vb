''' <summary>
''' US FICA Tips (Excess Tips): the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for US_941XT.
''' </summary>
Public Class cPrTX_ExcessTips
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
