' Bundles a Status and a Result with a UserType, the customer, company and employee Ids, and four
' flags for password change, pending message, log-in and punching. It also holds a Name and a
' nested cRole. It is the only class here that embeds a cRole, so the role's permission flags
' travel with the user in one serialized object. As elsewhere, the accessors store values
' unchecked.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/")> _
Public Class cUser
    Private statusField As Status
    ''' <summary>
    ''' Result is an enum shared with cScheduleDay and is serialized by member name.
    ''' </summary>
    Private resultField As Result
    Private typeField As UserType
    ''' <summary>
    ''' IdCustomer, IdCompany and IdEmployee default to 0 when unset. Nothing here checks that they
    ''' refer to matching records.
    ''' </summary>
    Private idCustomerField As Integer
    Private idCompanyField As Integer
    Private idEmployeeField As Integer
    Private mustChangePasswordField As Boolean
    Private hasMessageField As Boolean
    ''' <summary>
    ''' CanLogIn and CanPunch are stored directly, not derived from Role or from any
    ''' cAddressRuleItem flags.
    ''' </summary>
    Private canLogInField As Boolean
    Private canPunchField As Boolean
    Private nameField As String
    ''' <summary>
    ''' Role may be Nothing. In that case no role element is written, and a reader sees no
    ''' permission flags for this user.
    ''' </summary>
    Private roleField As cRole

    Public Property [Status]() As Status
        Get
            Return statusField
        End Get
        Set(ByVal value As Status)
            statusField = value
        End Set
    End Property

    Public Property Result() As Result
        Get
            Return resultField
        End Get
        Set(ByVal value As Result)
            resultField = value
        End Set
    End Property

    Public Property Type() As UserType
        Get
            Return typeField
        End Get
        Set(ByVal value As UserType)
            typeField = value
        End Set
    End Property

    Public Property IdCustomer() As Integer
        Get
            Return idCustomerField
        End Get
        Set(ByVal value As Integer)
            idCustomerField = value
        End Set
    End Property

    Public Property IdCompany() As Integer
        Get
            Return idCompanyField
        End Get
        Set(ByVal value As Integer)
            idCompanyField = value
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

    Public Property MustChangePassword() As Boolean
        Get
            Return mustChangePasswordField
        End Get
        Set(ByVal value As Boolean)
            mustChangePasswordField = value
        End Set
    End Property

    Public Property HasMessage() As Boolean
        Get
            Return hasMessageField
        End Get
        Set(ByVal value As Boolean)
            hasMessageField = value
        End Set
    End Property

    Public Property CanLogIn() As Boolean
        Get
            Return canLogInField
        End Get
        Set(ByVal value As Boolean)
            canLogInField = value
        End Set
    End Property

    Public Property CanPunch() As Boolean
        Get
            Return canPunchField
        End Get
        Set(ByVal value As Boolean)
            canPunchField = value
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

    Public Property Role() As cRole
        Get
            Return roleField
        End Get
        Set(ByVal value As cRole)
            roleField = value
        End Set
    End Property

End Class
End Namespace
