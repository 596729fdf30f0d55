''' <summary>
''' CO Liability Pay, CO Liability Voucher, US 1099 Liability Pay, US 1099 Liability Voucher, US Liability Pay, US Liability Voucher: the list layout (cPrBase.PrintRows) of the report's rows on this page.
''' N09P prints it for CO_UI_LiabilityPay, CO_UI_LiabilityVouch, US_1099LiabilityPay, US_1099LiabilityVouch, US_LiabilityPay, US_LiabilityVouch.
''' </summary>
Public Class cPrTX_Liability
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
