''' <summary>
''' Base for insert commands: Execute casts Sender to a cComboBoxItem and hands its Id to the
''' subclass's AddElement. It does nothing when Sender is Nothing or Shift is held. It shadows
''' rather than overrides, so it runs only through a cmdInsert-typed reference.
''' </summary>
Public MustInherit Class cmdInsert
    Inherits cCmd

    Protected moc_Elements As Collection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Shadows Sub Execute()
        If Me.Sender Is Nothing Then Exit Sub

        Dim lb_ShiftDown As Boolean = ((Control.ModifierKeys And Keys.Shift) = Keys.Shift)

        Dim loi_Element As cComboBoxItem = CType(Me.Sender, cComboBoxItem)

        If Not lb_ShiftDown Then AddElement(loi_Element.Id)
    End Sub

    Public MustOverride Sub AddElement(ByVal aie_Element As RenbeTix.Support.cEnum.CkElement)

End Class
