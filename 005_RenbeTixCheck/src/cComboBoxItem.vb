''' <summary>
''' A combo-box entry naming a check element: Display is shown, Id is the element it inserts
''' (cmdInsert reads it from its Sender).
''' </summary>
Public Class cComboBoxItem

    Public Sub New(ByVal as_Display As String, ByVal ae_Id As RenbeTix.Support.cEnum.CkElement)
        Display = as_Display
        Id = ae_Id
    End Sub

    Public Property Display() As String
    Public Property Id() As RenbeTix.Support.cEnum.CkElement

    Public Overrides Function ToString() As String
        Return Display
    End Function

End Class
