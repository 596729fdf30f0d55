Option Strict Off
Option Explicit On

Imports RenbeTix.Controls

Namespace RenbeTix
Partial Public Class ReportSelectForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region
End Class
End Namespace
