Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

End Class
End Namespace
