Namespace RenbeTix.VALSANEX
''' <summary>
''' One Time-on-Line customer (a payroll service) as Customer_Save, Customer_Load and Customer_GetList carry it.
''' </summary>
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cCustomer
    Private idField As Integer
    Private customerNumberField As Integer
    Private organizationField As String
    Private statusField As Status

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property CustomerNumber() As Integer
        Get
            Return customerNumberField
        End Get
        Set(ByVal value As Integer)
            customerNumberField = value
        End Set
    End Property

    Public Property Organization() As String
        Get
            Return organizationField
        End Get
        Set(ByVal value As String)
            organizationField = value
        End Set
    End Property

    Public Property Status() As Status
        Get
            Return statusField
        End Get
        Set(ByVal value As Status)
            statusField = value
        End Set
    End Property

End Class
End Namespace
