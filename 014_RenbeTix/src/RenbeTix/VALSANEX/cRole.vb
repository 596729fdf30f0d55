' Describes a role as an Id, a RecordType, a Title and ten independent Boolean flags. The flags
' are named for areas such as the status board, messages, timesheet, schedule, reports, leave,
' password change, kiosk activation, administration and personnel setup. cUser carries a cRole
' through its Role property. The class stores each flag on its own and enforces no dependency
' between them.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/")> _
Public Class cRole
    Private idField As Integer
    ''' <summary>
    ''' RecordType is an enum shared with cAddressRule. Its values serialize by member name, so
    ''' renaming a member changes the XML.
    ''' </summary>
    Private recordTypeField As RecordType
    Private titleField As String
    ''' <summary>
    ''' Every flag reads False until assigned. XmlSerializer writes all ten regardless of their
    ''' values.
    ''' </summary>
    Private canSeeStatusBoardField As Boolean
    Private canSeeMessagesField As Boolean
    Private canSeeTimesheetField As Boolean
    Private canSeeScheduleField As Boolean
    Private canSeeReportsField As Boolean
    Private canSeeLeaveField As Boolean
    Private canChangePasswordField As Boolean
    Private canActivateKioskField As Boolean
    ''' <summary>
    ''' CanSeeAdministration and CanSetupPersonnel are not linked, so either can be True while the
    ''' other is False.
    ''' </summary>
    Private canSeeAdministrationField As Boolean
    Private canSetupPersonnelField As Boolean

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

    Public Property Title() As String
        Get
            Return titleField
        End Get
        Set(ByVal value As String)
            titleField = value
        End Set
    End Property

    Public Property CanSeeStatusBoard() As Boolean
        Get
            Return canSeeStatusBoardField
        End Get
        Set(ByVal value As Boolean)
            canSeeStatusBoardField = value
        End Set
    End Property

    Public Property CanSeeMessages() As Boolean
        Get
            Return canSeeMessagesField
        End Get
        Set(ByVal value As Boolean)
            canSeeMessagesField = value
        End Set
    End Property

    Public Property CanSeeTimesheet() As Boolean
        Get
            Return canSeeTimesheetField
        End Get
        Set(ByVal value As Boolean)
            canSeeTimesheetField = value
        End Set
    End Property

    Public Property CanSeeSchedule() As Boolean
        Get
            Return canSeeScheduleField
        End Get
        Set(ByVal value As Boolean)
            canSeeScheduleField = value
        End Set
    End Property

    Public Property CanSeeReports() As Boolean
        Get
            Return canSeeReportsField
        End Get
        Set(ByVal value As Boolean)
            canSeeReportsField = value
        End Set
    End Property

    Public Property CanSeeLeave() As Boolean
        Get
            Return canSeeLeaveField
        End Get
        Set(ByVal value As Boolean)
            canSeeLeaveField = value
        End Set
    End Property

    Public Property CanChangePassword() As Boolean
        Get
            Return canChangePasswordField
        End Get
        Set(ByVal value As Boolean)
            canChangePasswordField = value
        End Set
    End Property

    Public Property CanActivateKiosk() As Boolean
        Get
            Return canActivateKioskField
        End Get
        Set(ByVal value As Boolean)
            canActivateKioskField = value
        End Set
    End Property

    Public Property CanSeeAdministration() As Boolean
        Get
            Return canSeeAdministrationField
        End Get
        Set(ByVal value As Boolean)
            canSeeAdministrationField = value
        End Set
    End Property

    Public Property CanSetupPersonnel() As Boolean
        Get
            Return canSetupPersonnelField
        End Get
        Set(ByVal value As Boolean)
            canSetupPersonnelField = value
        End Set
    End Property

End Class
End Namespace
