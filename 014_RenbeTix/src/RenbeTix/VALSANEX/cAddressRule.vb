' Carries a named rule record through XML serialization. The record holds an integer Id, a
' RecordType enum value, a Name and an array of cAddressRuleItem entries. Each property reads and
' writes its backing field directly, with no checks. Any value is accepted, including Nothing for
' Name or ItemList.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.ComponentModel.DesignerCategory("code")> _
Public Class cAddressRule
    Private idField As Integer
    Private recordTypeField As RecordType
    Private nameField As String
    ''' <summary>
    ''' The array reference is stored as given, not copied. If a caller changes an element after
    ''' setting ItemList, it changes what this rule holds and serializes.
    ''' </summary>
    Private itemListField As cAddressRuleItem()

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property RecordType() As RecordType
        Get
            Return recordTypeField
        End Get
        Set(ByVal value As RecordType)
            recordTypeField = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return nameField
        End Get
        Set(ByVal value As String)
            nameField = value
        End Set
    End Property

    Public Property ItemList() As cAddressRuleItem()
        Get
            Return itemListField
        End Get
        Set(ByVal value As cAddressRuleItem())
            itemListField = value
        End Set
    End Property

End Class
End Namespace
