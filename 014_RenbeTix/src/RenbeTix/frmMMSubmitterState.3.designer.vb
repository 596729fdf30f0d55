Namespace RenbeTix
Partial Class frmMMSubmitterState
    Inherits System.Windows.Forms.Form





End Class
End Namespace
