Namespace RenbeTix
Partial Public Class frmPmtEFTPSBatchProcess

    ''' <summary>
    ''' The quarter a deposit applies to (aPmt.QuarterApply, 0 to 3 as cEnum.Quarter), named by the
    ''' month that ends it.
    ''' </summary>
    Private Enum Calendar
        Mar = RenbeTix.Support.cEnum.Quarter.First
        Jun = RenbeTix.Support.cEnum.Quarter.Second
        Sep = RenbeTix.Support.cEnum.Quarter.Third
        Dec = RenbeTix.Support.cEnum.Quarter.Fourth
    End Enum

End Class
End Namespace
