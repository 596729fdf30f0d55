Namespace RenbeTix
Partial Class frmRxTX_XX_Setup
    Inherits System.Windows.Forms.Form

End Class
End Namespace
