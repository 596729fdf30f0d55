' Holds a group's id, record type and name as plain fields behind read/write properties, marked
' for XML serialization in the tempuri.org namespace; nothing is checked or derived.
Namespace RenbeTix.VALSANEX
''' <summary>
''' Id, record type and name of a group. Id is an Integer, so an absent element reads as 0.
''' </summary>
<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/")> _
Public Class cGroup
    Private idField As Integer
    Private recordTypeField As RecordType
    ''' <summary>
    ''' Stays Nothing until assigned, and Name returns it unchanged with no default.
    ''' </summary>
    Private nameField As String

    ''' <summary>
    ''' Accepts any Integer, negatives included, with no check.
    ''' </summary>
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

    ''' <summary>
    ''' Passes strings through as given, including Nothing and empty ones.
    ''' </summary>
    Public Property Name() As String
        Get
            Return nameField
        End Get
        Set(ByVal value As String)
            nameField = value
        End Set
    End Property

End Class
End Namespace
