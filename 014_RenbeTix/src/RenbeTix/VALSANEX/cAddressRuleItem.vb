' Describes one entry of a cAddressRule's ItemList: an Address string, two independent flags,
' AllowLogIn and AllowPunch, and a Status. XmlSerializer writes each public property as an element
' in the XmlType namespace. The setters store values unchanged, so the two flags may take any
' combination of True and False.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code")> _
Public Class cAddressRuleItem
    Private idField As Integer
    ''' <summary>
    ''' This is a plain integer. Nothing here keeps it equal to the Id of the cAddressRule whose
    ''' ItemList contains this item, so code that builds or edits rules must set it itself.
    ''' </summary>
    Private idAddressRuleField As Integer
    Private addressField As String
    ''' <summary>
    ''' Both flags read False until assigned. XmlSerializer still writes them, because Boolean
    ''' elements are never left out.
    ''' </summary>
    Private allowLogInField As Boolean
    Private allowPunchField As Boolean
    Private statusField As Status

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property IdAddressRule() As Integer
        Get
            Return idAddressRuleField
        End Get
        Set(ByVal value As Integer)
            idAddressRuleField = value
        End Set
    End Property

    Public Property Address() As String
        Get
            Return addressField
        End Get
        Set(ByVal value As String)
            addressField = value
        End Set
    End Property

    Public Property AllowLogIn() As Boolean
        Get
            Return allowLogInField
        End Get
        Set(ByVal value As Boolean)
            allowLogInField = value
        End Set
    End Property

    Public Property AllowPunch() As Boolean
        Get
            Return allowPunchField
        End Get
        Set(ByVal value As Boolean)
            allowPunchField = value
        End Set
    End Property

    Public Property [Status]() As Status
        Get
            Return statusField
        End Get
        Set(ByVal value As Status)
            statusField = value
        End Set
    End Property

End Class
End Namespace
