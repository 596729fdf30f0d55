' Bundles an employee's Id and Status with the current PunchState, the Id of the current punch and
' an optional cPunch object, for transfer as XML. The setters do not link IdCurrentPunch to
' Punch.Id, so the two can disagree if they are set separately.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cEmployeeState
    Private idField As Integer
    Private statusField As Status
    Private currentStateField As PunchState
    Private idCurrentPunchField As Integer
    ''' <summary>
    ''' Punch holds a reference, not a copy. It may be Nothing, in which case XmlSerializer omits
    ''' the element.
    ''' </summary>
    Private punchField As cPunch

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

    Public Property Punch() As cPunch
        Get
            Return punchField
        End Get
        Set(ByVal value As cPunch)
            punchField = value
        End Set
    End Property

End Class
End Namespace
