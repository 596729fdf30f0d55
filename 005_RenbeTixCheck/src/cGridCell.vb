''' <summary>
''' Holds one grid cell: raw field text, client width, alignment, a static value and a ComboBox enum
''' value in Id. Value is translated on read: when Id is 0 the stored text is returned unchanged,
''' otherwise cGen.Translate gets Id and the text. The setter always stores the raw text, so
''' translation happens again on every read.
''' </summary>
Public Class cGridCell
    Inherits cBase

    Private mis_Value As String

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal ash_FieldValue As String, _
    ByVal ain_ClientWidth As Integer, _
    ByVal al_Alignment As System.Drawing.ContentAlignment, _
    ByVal ash_StaticValue As String, _
    ByVal aie_Id As RenbeTix.Support.cEnum.ComboBox)
        MyBase.New()
        Me.Alignment = al_Alignment
        Me.Id = aie_Id
        Value = ash_FieldValue
        ClientWidth = ain_ClientWidth
        StaticValue = ash_StaticValue
    End Sub

    Public Property Value() As String
        Get
            If Me.Id = 0 Then
                Return mis_Value
            Else
                'get the Translated value
                Return RenbeTix.Check.cGen.Translate(Me.Id, mis_Value)
            End If
        End Get
        Set(ByVal aps_Value As String)
            mis_Value = aps_Value
        End Set
    End Property

    Public Property ClientWidth() As Integer

    Public Property Alignment() As System.Drawing.ContentAlignment

    Public Property Id() As RenbeTix.Support.cEnum.ComboBox
    Public Property StaticValue() As String

End Class
