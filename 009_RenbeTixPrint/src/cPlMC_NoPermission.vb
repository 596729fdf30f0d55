''' <summary>
''' Keeps the passed print arguments in PrArgs before calling the base Initialize.
''' </summary>
Public Class cPlMC_NoPermission : Inherits cPrBase

    Public Sub New(ByVal ao_PrArgs As PrArgsType)
        PrArgs = ao_PrArgs
        Initialize()
    End Sub

End Class
