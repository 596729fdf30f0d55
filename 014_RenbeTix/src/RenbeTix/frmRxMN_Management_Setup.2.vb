Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup
    Inherits System.Windows.Forms.Form

End Class
End Namespace
