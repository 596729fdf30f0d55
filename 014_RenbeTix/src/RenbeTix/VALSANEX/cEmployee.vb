' Carries one person's record through XML serialization. It holds identity and sign-in data (Id,
' EmGUID, UserName, Password, IdRole), access and role flags, name parts, EmNumber, and the
' current PunchState with the Id of the punch behind it. It also links by integer Id to a
' supervisor and an address rule. Related records are referred to only by integer Ids, never by
' nested objects, which keeps the serialized form flat. Every accessor stores or returns its field
' with no validation, so the class cannot tell an unset integer from a real zero Id.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cEmployee
    Private idField As Integer
    Private statusField As Status
    ''' <summary>
    ''' EmGUID is held as a string rather than a Guid, so no format is enforced and any text
    ''' round-trips.
    ''' </summary>
    Private emGUIDField As String
    Private userNameField As String
    ''' <summary>
    ''' Password is an ordinary string property. When it is not Nothing, XmlSerializer writes it as
    ''' an element like any other field.
    ''' </summary>
    Private passwordField As String
    Private idRoleField As Integer
    ''' <summary>
    ''' The access and role flags are independent Booleans. Nothing here stops, for example,
    ''' IsSupervisor being True while IsEmployee is False.
    ''' </summary>
    Private canAccessSystemField As Boolean
    Private mustChangePasswordField As Boolean
    Private hasMessagePendingField As Boolean
    Private isEmployeeField As Boolean
    Private isRecipientField As Boolean
    Private isSupervisorField As Boolean
    ''' <summary>
    ''' The name parts are separate strings, and any left Nothing are omitted from the serialized
    ''' XML.
    ''' </summary>
    Private prefixField As String
    Private firstNameField As String
    Private middleNameField As String
    Private lastNameField As String
    Private suffixField As String
    ''' <summary>
    ''' EmNumber is text, so leading zeros and letters are kept exactly as given.
    ''' </summary>
    Private emNumberField As String
    ''' <summary>
    ''' CurrentState and IdCurrentPunch are set separately, so the class does not ensure that
    ''' IdCurrentPunch names a punch matching CurrentState. cEmployeeState carries the same pair
    ''' alongside a cPunch.
    ''' </summary>
    Private currentStateField As PunchState
    Private idCurrentPunchField As Integer
    ''' <summary>
    ''' IdSupervisor and IdAddressRule read 0 when unset, so code that reads them must decide
    ''' whether 0 means no link.
    ''' </summary>
    Private idSupervisorField As Integer
    Private idAddressRuleField As Integer
    ''' <summary>
    ''' DisplayName is stored apart from Prefix, FirstName, MiddleName, LastName and Suffix, so
    ''' changing a name part does not update it.
    ''' </summary>
    Private displayNameField As String

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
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

    Public Property EmGUID() As String
        Get
            Return emGUIDField
        End Get
        Set(ByVal value As String)
            emGUIDField = value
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

    Public Property IdRole() As Integer
        Get
            Return idRoleField
        End Get
        Set(ByVal value As Integer)
            idRoleField = value
        End Set
    End Property

    Public Property CanAccessSystem() As Boolean
        Get
            Return canAccessSystemField
        End Get
        Set(ByVal value As Boolean)
            canAccessSystemField = value
        End Set
    End Property

    Public Property MustChangePassword() As Boolean
        Get
            Return mustChangePasswordField
        End Get
        Set(ByVal value As Boolean)
            mustChangePasswordField = value
        End Set
    End Property

    Public Property HasMessagePending() As Boolean
        Get
            Return hasMessagePendingField
        End Get
        Set(ByVal value As Boolean)
            hasMessagePendingField = value
        End Set
    End Property

    Public Property IsEmployee() As Boolean
        Get
            Return isEmployeeField
        End Get
        Set(ByVal value As Boolean)
            isEmployeeField = value
        End Set
    End Property

    Public Property IsRecipient() As Boolean
        Get
            Return isRecipientField
        End Get
        Set(ByVal value As Boolean)
            isRecipientField = value
        End Set
    End Property

    Public Property IsSupervisor() As Boolean
        Get
            Return isSupervisorField
        End Get
        Set(ByVal value As Boolean)
            isSupervisorField = value
        End Set
    End Property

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

    Public Property EmNumber() As String
        Get
            Return emNumberField
        End Get
        Set(ByVal value As String)
            emNumberField = value
        End Set
    End Property

    Public Property CurrentState() As PunchState
        Get
            Return currentStateField
        End Get
        Set(ByVal value As PunchState)
            currentStateField = value
        End Set
    End Property

    Public Property IdCurrentPunch() As Integer
        Get
            Return idCurrentPunchField
        End Get
        Set(ByVal value As Integer)
            idCurrentPunchField = value
        End Set
    End Property

    Public Property IdSupervisor() As Integer
        Get
            Return idSupervisorField
        End Get
        Set(ByVal value As Integer)
            idSupervisorField = value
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

    Public Property DisplayName() As String
        Get
            Return displayNameField
        End Get
        Set(ByVal value As String)
            displayNameField = value
        End Set
    End Property

End Class
End Namespace
