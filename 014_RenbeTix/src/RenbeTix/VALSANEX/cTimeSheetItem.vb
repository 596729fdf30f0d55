' Holds one timesheet row in display form. It holds the Id plus the in and out type, date and
' time, and Hours, all as strings rather than the DateTime, PunchType and Decimal values used on
' cPunch. Dates and times are split into separate text fields, and no parsing, culture or
' time-zone handling happens here. The strings round-trip exactly as the producer formatted them.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")> _
Public Class cTimeSheetItem
    Private idField As Integer
    ''' <summary>
    ''' PunchInType and PunchOutType are text, so they do not follow changes to the PunchType enum
    ''' automatically.
    ''' </summary>
    Private punchInTypeField As String
    Private punchInDateField As String
    Private punchInTimeField As String
    Private punchOutTypeField As String
    Private punchOutDateField As String
    Private punchOutTimeField As String
    ''' <summary>
    ''' Because Hours is a string, it cannot be summed directly; a total across rows needs each
    ''' value parsed back into a number.
    ''' </summary>
    Private hoursField As String

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property PunchInType() As String
        Get
            Return punchInTypeField
        End Get
        Set(ByVal value As String)
            punchInTypeField = value
        End Set
    End Property

    Public Property PunchInDate() As String
        Get
            Return punchInDateField
        End Get
        Set(ByVal value As String)
            punchInDateField = value
        End Set
    End Property

    Public Property PunchInTime() As String
        Get
            Return punchInTimeField
        End Get
        Set(ByVal value As String)
            punchInTimeField = value
        End Set
    End Property

    Public Property PunchOutType() As String
        Get
            Return punchOutTypeField
        End Get
        Set(ByVal value As String)
            punchOutTypeField = value
        End Set
    End Property

    Public Property PunchOutDate() As String
        Get
            Return punchOutDateField
        End Get
        Set(ByVal value As String)
            punchOutDateField = value
        End Set
    End Property

    Public Property PunchOutTime() As String
        Get
            Return punchOutTimeField
        End Get
        Set(ByVal value As String)
            punchOutTimeField = value
        End Set
    End Property

    Public Property Hours() As String
        Get
            Return hoursField
        End Get
        Set(ByVal value As String)
            hoursField = value
        End Set
    End Property

End Class
End Namespace
