' Holds the content of a message: its Id, the sender's Id and name, a DateOfRecord and the Message
' text. cMessage refers to it both through IdBody and through its Body property. SenderName is
' stored separately from IdSender and is not looked up or refreshed here.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")> _
Public Class cMessageBody
    Private idField As Integer
    Private idSenderField As Integer
    ''' <summary>
    ''' DateOfRecord defaults to DateTime.MinValue, and XmlSerializer always writes it, even when it
    ''' was never assigned.
    ''' </summary>
    Private dateOfRecordField As DateTime
    ''' <summary>
    ''' Message is unchecked text, so its length and content are whatever the caller set.
    ''' </summary>
    Private messageField As String
    Private senderNameField As String

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property IdSender() As Integer
        Get
            Return idSenderField
        End Get
        Set(ByVal value As Integer)
            idSenderField = value
        End Set
    End Property

    Public Property DateOfRecord() As DateTime
        Get
            Return dateOfRecordField
        End Get
        Set(ByVal value As DateTime)
            dateOfRecordField = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return messageField
        End Get
        Set(ByVal value As String)
            messageField = value
        End Set
    End Property

    Public Property SenderName() As String
        Get
            Return senderNameField
        End Get
        Set(ByVal value As String)
            senderNameField = value
        End Set
    End Property

End Class
End Namespace
