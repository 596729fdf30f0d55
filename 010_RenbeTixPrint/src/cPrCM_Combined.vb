''' <summary>
''' Checks / Print Media: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for Checks_Combined, Checks_Register, Checks_Separate, Checks_Wells_Type_A, Checks_Wells_Type_B, Combined_Ck, Combined_Ck_Type_A, Combined_Ckdh, Combined_Ckdh_Type_A, Combined_Ckdh_Type_B, Combined_Dh, Combined_Dh_Type_A, Combined_Mb, Combined_Mo.
''' </summary>
Public Class cPrCM_Combined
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
