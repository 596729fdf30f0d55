' Pairs an integer Id with a Display string, a minimal shape for lists of choices sent as XML.
' Both setters store values unchecked, and an unset Display stays Nothing and is omitted from the
' serialized output.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cListItem
    Private idField As Integer
    Private displayField As String

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property Display() As String
        Get
            Return displayField
        End Get
        Set(ByVal value As String)
            displayField = value
        End Set
    End Property

End Class
End Namespace
