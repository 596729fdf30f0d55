''' <summary>
''' Assigns PrArgs from the argument first, then calls the inherited Initialize.
''' </summary>
Public Class cPlTS_CoIncList : Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()
    End Sub

End Class
