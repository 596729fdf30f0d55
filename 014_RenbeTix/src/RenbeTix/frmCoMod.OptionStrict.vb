Option Strict Off
Option Explicit On

Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form
End Class
End Namespace
