''' <summary>
''' Holds a small set of values keyed to one company tax: its IdCoTax, a title, its TaxDed kind, and
''' Pot and Amount figures. The class does no loading, saving or arithmetic; whatever fills an
''' instance sets each property directly. Defaults are 0, an empty title and TaxDed.None, so an
''' instance that is never filled reads as zero figures.
''' </summary>
Friend Class clsPaTaxYTD

    Private mi_IdCoTax As Int32 = 0
    Private ms_Title As String = ""
    Private me_TaxDed As RenbeTix.Support.cEnum.TaxDed = RenbeTix.Support.cEnum.TaxDed.None

    Private mc_Pot As Decimal = 0
    Private mc_Amount As Decimal = 0

    Public Property IdCoTax() As Int32
        Get
            Return mi_IdCoTax
        End Get

        Set(ByVal Value As Int32)
            mi_IdCoTax = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return ms_Title
        End Get

        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Friend Property TaxDed() As RenbeTix.Support.cEnum.TaxDed
        Get
            Return me_TaxDed
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.TaxDed)
            me_TaxDed = Value
        End Set
    End Property

    Public Property Pot() As Decimal
        Get
            Return mc_Pot
        End Get

        Set(ByVal Value As Decimal)
            mc_Pot = Value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get

        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

End Class
