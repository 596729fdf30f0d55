' Holds one row of a sign-on summary: a person's name parts together with UserName and Password,
' all as plain strings. The class has no Id or other key, so a row cannot be matched back to a
' cEmployee from this class alone. Any string left Nothing is omitted when XmlSerializer writes
' the row.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cRpSignOnSummaryItem
    Private prefixField As String
    Private firstNameField As String
    Private middleNameField As String
    Private lastNameField As String
    Private suffixField As String
    ''' <summary>
    ''' UserName and Password are separate properties from the cEmployee fields of the same names,
    ''' and their values are not shared between the two objects.
    ''' </summary>
    Private userNameField As String
    Private passwordField As String

    Public Property Prefix() As String
        Get
            Return prefixField
        End Get
        Set(ByVal value As String)
            prefixField = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return firstNameField
        End Get
        Set(ByVal value As String)
            firstNameField = value
        End Set
    End Property

    Public Property MiddleName() As String
        Get
            Return middleNameField
        End Get
        Set(ByVal value As String)
            middleNameField = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return lastNameField
        End Get
        Set(ByVal value As String)
            lastNameField = value
        End Set
    End Property

    Public Property Suffix() As String
        Get
            Return suffixField
        End Get
        Set(ByVal value As String)
            suffixField = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return userNameField
        End Get
        Set(ByVal value As String)
            userNameField = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return passwordField
        End Get
        Set(ByVal value As String)
            passwordField = value
        End Set
    End Property

End Class
End Namespace
