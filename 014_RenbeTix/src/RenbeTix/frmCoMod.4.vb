Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
