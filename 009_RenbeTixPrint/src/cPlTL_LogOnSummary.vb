''' <summary>
''' Saves the given print arguments into inherited _PrArgs, then calls InitializePrint with them
''' already set.
''' </summary>
Public Class cPlTL_LogOnSummary
  Inherits cPrBase

  Public Sub New(ByVal au_PrArgs As PrArgsType)
    MyBase.New()

    _PrArgs = au_PrArgs
    InitializePrint()
  End Sub

End Class
