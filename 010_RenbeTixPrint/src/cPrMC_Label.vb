''' <summary>
''' Label Remittance, Labels, Multi-media Label Checks, Multi-media Label Envelope, Multi-media Label Logo: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for MC_Label_Remittance, MM_Label, MM_Label_Checks, MM_Label_Envelope, MM_Label_Logo.
''' </summary>
Public Class cPrMC_Label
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
