Namespace RenbeTix
Partial Public Class frmRxTX_XX_Setup
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

#End Region

End Class
End Namespace
