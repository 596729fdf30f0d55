''' <summary>
''' Stores the print arguments, loads the inherited layout, and turns OutputType into three
''' inclusion flags: 1 sets all three, 2 clears only IncludeCo, 3 keeps only IncludeOK, and any
''' other value leaves all three False.
''' </summary>
Public Class cPsTX_US_1096 : Inherits RenbeTix.Print_2009.cPsBase
    'Last Reviewed: 02-05-09
#Region " Declarations "
    Dim IncludeCo As Boolean 'Include Company Info
    Dim IncludeRp As Boolean 'Include IRS Info
    Dim IncludeOK As Boolean 'Include State Tax Info
#End Region
    Sub New(ByVal au_PrArgs As RenbeTix.Print.cPrBase.PrArgsType)
        pr_Args = au_PrArgs
        pr_LoadLayout()

        Select Case pr_Args.OutputType
            Case 1
                IncludeCo = True
                IncludeRp = True
                IncludeOK = True

            Case 2
                IncludeCo = False
                IncludeRp = True
                IncludeOK = True

            Case 3
                IncludeCo = False
                IncludeRp = False
                IncludeOK = True

        End Select

    End Sub

End Class
