Namespace RenbeTix.Invoice

''' <summary>
''' The names the payroll program's invoice e-mail (014 InvoiceEmailSender) gives InvoiceRecord
''' (one invoice) and InvoiceSettings (the company's invoice settings).
''' </summary>
Public Class cIn
  Inherits InvoiceRecord

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal ai_Id As Integer)
    MyBase.New(ai_Id)
  End Sub
End Class

Public Class cInCo
  Inherits InvoiceSettings
End Class

End Namespace
