''' <summary>
''' Holds no controls; the designer sets only its size and caption.
''' </summary>
Public Class frmHelpForm

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

End Class
