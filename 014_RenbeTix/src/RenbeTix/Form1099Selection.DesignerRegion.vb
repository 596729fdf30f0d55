Option Strict Off
Option Explicit On

Namespace RenbeTix
Partial Public Class Form1099Selection
	Inherits System.Windows.Forms.Form
	#Region "Windows Form Designer generated code "
#End Region 
End Class
End Namespace
