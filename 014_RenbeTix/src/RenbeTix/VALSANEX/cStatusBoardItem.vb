' Carries one line of a status board: an Id, a Name and six Boolean state flags, IsWorking,
' IsOffDuty, IsOffSite, IsAtLunch, IsOnBreak and IsOnLeave. Each flag has its own field and
' setter, so the class does not make them mutually exclusive. Several may be True at once, or
' none.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")> _
Public Class cStatusBoardItem
    Private idField As Integer
    Private nameField As String
    ''' <summary>
    ''' All six flags default to False. A reader that shows one label per item must choose its own
    ''' precedence. For instance, an item with both IsWorking and IsOnBreak True is accepted and
    ''' serialized as it stands.
    ''' </summary>
    Private isWorkingField As Boolean
    Private isOffDutyField As Boolean
    Private isOffSiteField As Boolean
    Private isAtLunchField As Boolean
    Private isOnBreakField As Boolean
    Private isOnLeaveField As Boolean

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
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

    Public Property IsWorking() As Boolean
        Get
            Return isWorkingField
        End Get
        Set(ByVal value As Boolean)
            isWorkingField = value
        End Set
    End Property

    Public Property IsOffDuty() As Boolean
        Get
            Return isOffDutyField
        End Get
        Set(ByVal value As Boolean)
            isOffDutyField = value
        End Set
    End Property

    Public Property IsOffSite() As Boolean
        Get
            Return isOffSiteField
        End Get
        Set(ByVal value As Boolean)
            isOffSiteField = value
        End Set
    End Property

    Public Property IsAtLunch() As Boolean
        Get
            Return isAtLunchField
        End Get
        Set(ByVal value As Boolean)
            isAtLunchField = value
        End Set
    End Property

    Public Property IsOnBreak() As Boolean
        Get
            Return isOnBreakField
        End Get
        Set(ByVal value As Boolean)
            isOnBreakField = value
        End Set
    End Property

    Public Property IsOnLeave() As Boolean
        Get
            Return isOnLeaveField
        End Get
        Set(ByVal value As Boolean)
            isOnLeaveField = value
        End Set
    End Property

End Class
End Namespace
