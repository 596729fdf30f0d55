Namespace RenbeTix
Partial Public Class frmMMSubmitterState
    Inherits System.Windows.Forms.Form

End Class
End Namespace
