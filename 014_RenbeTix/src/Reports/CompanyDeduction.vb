Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Year-to-date totals for one company deduction (016's clsPyDedYTD, for N09P's PayCheck). Values are filled by the caller; this class does
''' no database access.
''' </summary>
Friend Class CompanyDeduction
  Private mi_IdCoDed As Integer
  Private ms_Title As String
  Private me_Payer As cEnum.DedPayer
  Private me_TaxDed As cEnum.TaxDed
  Private mc_Pot As Decimal
  Private mc_Amount As Decimal

  Public Sub New()
    mi_IdCoDed = 0
    ms_Title = ""
    me_Payer = cEnum.DedPayer.None
    me_TaxDed = cEnum.TaxDed.None
    mc_Pot = 0
    mc_Amount = 0
  End Sub

  Public Property IdCoDed() As Integer
    Get
      IdCoDed = mi_IdCoDed
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoDed = Value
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

  Public Property Payer() As cEnum.DedPayer
    Get
      Payer = me_Payer
    End Get
    Set(ByVal Value As cEnum.DedPayer)
      me_Payer = Value
    End Set
  End Property

  Public Property TaxDed() As cEnum.TaxDed
    Get
      TaxDed = me_TaxDed
    End Get
    Set(ByVal Value As cEnum.TaxDed)
      me_TaxDed = Value
    End Set
  End Property

  Public Property Pot() As Decimal
    Get
      Pot = mc_Pot
    End Get
    Set(ByVal Value As Decimal)
      mc_Pot = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      Amount = mc_Amount
    End Get
    Set(ByVal Value As Decimal)
      mc_Amount = Value
    End Set
  End Property
End Class
End Namespace
