' Records one instance of a message. IdEmployee and IdBody are integer links, and Body may carry
' the cMessageBody object itself. Three flags plus DateAcknowledged hold the acknowledgement and
' deletion state. The class stores all of these independently. Nothing here sets IsAcknowledged
' and DateAcknowledged together, or derives CanDelete from them, so consistency depends on whoever
' fills the object.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cMessage
    Private idField As Integer
    Private idEmployeeField As Integer
    ''' <summary>
    ''' IdBody and Body.Id are separate values, and setting one does not update the other. Callers
    ''' must keep them consistent.
    ''' </summary>
    Private idBodyField As Integer
    Private mustAcknowledgeField As Boolean
    Private isAcknowledgedField As Boolean
    ''' <summary>
    ''' DateAcknowledged is a DateTime value type, so it is always serialized. When never set it
    ''' holds DateTime.MinValue rather than being absent.
    ''' </summary>
    Private dateAcknowledgedField As DateTime
    Private canDeleteField As Boolean
    ''' <summary>
    ''' Body is stored by reference. A Nothing body leaves its element out of the XML while IdBody
    ''' is still written.
    ''' </summary>
    Private bodyField As cMessageBody

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property IdEmployee() As Integer
        Get
            Return idEmployeeField
        End Get
        Set(ByVal value As Integer)
            idEmployeeField = value
        End Set
    End Property

    Public Property IdBody() As Integer
        Get
            Return idBodyField
        End Get
        Set(ByVal value As Integer)
            idBodyField = value
        End Set
    End Property

    Public Property MustAcknowledge() As Boolean
        Get
            Return mustAcknowledgeField
        End Get
        Set(ByVal value As Boolean)
            mustAcknowledgeField = value
        End Set
    End Property

    Public Property IsAcknowledged() As Boolean
        Get
            Return isAcknowledgedField
        End Get
        Set(ByVal value As Boolean)
            isAcknowledgedField = value
        End Set
    End Property

    Public Property DateAcknowledged() As DateTime
        Get
            Return dateAcknowledgedField
        End Get
        Set(ByVal value As DateTime)
            dateAcknowledgedField = value
        End Set
    End Property

    Public Property CanDelete() As Boolean
        Get
            Return canDeleteField
        End Get
        Set(ByVal value As Boolean)
            canDeleteField = value
        End Set
    End Property

    Public Property Body() As cMessageBody
        Get
            Return bodyField
        End Get
        Set(ByVal value As cMessageBody)
            bodyField = value
        End Set
    End Property

End Class
End Namespace
