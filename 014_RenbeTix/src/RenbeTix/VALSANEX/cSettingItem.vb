' Represents one configuration entry: a Section and a Key with a string Value, each stored and
' serialized exactly as given. Nothing here enforces unique Section and Key pairs or converts
' Value to another type. A list of these may therefore hold duplicates, and any parsing is left to
' the reader.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cSettingItem
    Private sectionField As String
    Private keyField As String
    Private valueField As String

    Public Property Section() As String
        Get
            Return sectionField
        End Get
        Set(ByVal value As String)
            sectionField = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return keyField
        End Get
        Set(ByVal value As String)
            keyField = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return valueField
        End Get
        Set(ByVal value As String)
            ' Inside this setter, the name value refers to the parameter, not the Value property,
            ' so this line stores the incoming string rather than reading the property.
            valueField = value
        End Set
    End Property

End Class
End Namespace
