Namespace RenbeTix.Invoice
''' <summary>
''' Edits one default invoice line in memory for frmInDefaultSetup, which stores the lines when its
''' OK is pressed. The form and its boxes are those of frmInCoItemMod.
''' </summary>
Public Class frmInDefaultItemMod
    Inherits frmInCoItemMod

	Public Sub New(ByVal ao_DefaultItem As cInDefaultItem)

		MyBase.New(ao_DefaultItem)

	End Sub

End Class
End Namespace
