''' <summary>
''' Stores PrArgs, then runs Initialize; it also declares seventeen Single totals.
''' </summary>
Public Class cPlMC_MM1099Journal : Inherits cPrBase

    Private mf_Total(16) As Single

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()
    End Sub

End Class
