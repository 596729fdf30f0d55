' Carries one punch record. It holds an IdEmployee and a DateOfRecord, plus an in side and an out
' side, each with a PunchType, a DateTime and an integer zone. It also holds the Ids IdInc, IdDp,
' IdJ1, IdJ2 and IdJ3, Hours and Rate, and fields about modification and approval. cEmployeeState
' can carry an instance in its Punch property. Every property simply stores and returns its field,
' so no rule ties Hours to the in and out times, or IsApproved to IdApprover. Any such consistency
' must be kept by whatever code fills the object.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")> _
Public Class cPunch
    ''' <summary>
    ''' UpdateState is a plain flag serialized with the rest of the punch; nothing in this class
    ''' reads it.
    ''' </summary>
    Private updateStateField As Boolean
    Private idField As Integer
    Private statusField As Status
    Private idEmployeeField As Integer
    Private dateOfRecordField As DateTime
    Private punchInTypeField As PunchType
    ''' <summary>
    ''' A punch with no out time still serializes PunchOutDateTime, as DateTime.MinValue if never
    ''' set, because XmlSerializer never omits value types.
    ''' </summary>
    Private punchInDateTimeField As DateTime
    ''' <summary>
    ''' Zones are bare integers that default to 0, and no range is enforced on either side.
    ''' </summary>
    Private punchInZoneField As Integer
    Private punchOutTypeField As PunchType
    Private punchOutDateTimeField As DateTime
    Private punchOutZoneField As Integer
    ''' <summary>
    ''' IdInc, IdDp, IdJ1, IdJ2 and IdJ3 are stored as given and default to 0. The same five appear
    ''' on cScheduleItem.
    ''' </summary>
    Private idIncField As Integer
    Private idDpField As Integer
    Private idJ1Field As Integer
    Private idJ2Field As Integer
    Private idJ3Field As Integer
    ''' <summary>
    ''' Hours and Rate are Decimal, so a value such as 7.5 keeps exact decimal digits with no binary
    ''' rounding. Neither is computed here from the punch times.
    ''' </summary>
    Private hoursField As Decimal
    Private rateField As Decimal
    ''' <summary>
    ''' IdOriginal and IdModifier are independent integers; setting either one changes no other
    ''' field, including Id.
    ''' </summary>
    Private idOriginalField As Integer
    Private idModifierField As Integer
    ''' <summary>
    ''' IsApproved and IdApprover are set separately. An approved punch can still show IdApprover 0
    ''' unless the caller assigns both.
    ''' </summary>
    Private isApprovedField As Boolean
    Private idApproverField As Integer

    Public Property UpdateState() As Boolean
        Get
            Return updateStateField
        End Get
        Set(ByVal value As Boolean)
            updateStateField = value
        End Set
    End Property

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

    Public Property IdEmployee() As Integer
        Get
            Return idEmployeeField
        End Get
        Set(ByVal value As Integer)
            idEmployeeField = value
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

    Public Property PunchInType() As PunchType
        Get
            Return punchInTypeField
        End Get
        Set(ByVal value As PunchType)
            punchInTypeField = value
        End Set
    End Property

    Public Property PunchInDateTime() As DateTime
        Get
            Return punchInDateTimeField
        End Get
        Set(ByVal value As DateTime)
            punchInDateTimeField = value
        End Set
    End Property

    Public Property PunchInZone() As Integer
        Get
            Return punchInZoneField
        End Get
        Set(ByVal value As Integer)
            punchInZoneField = value
        End Set
    End Property

    Public Property PunchOutType() As PunchType
        Get
            Return punchOutTypeField
        End Get
        Set(ByVal value As PunchType)
            punchOutTypeField = value
        End Set
    End Property

    Public Property PunchOutDateTime() As DateTime
        Get
            Return punchOutDateTimeField
        End Get
        Set(ByVal value As DateTime)
            punchOutDateTimeField = value
        End Set
    End Property

    Public Property PunchOutZone() As Integer
        Get
            Return punchOutZoneField
        End Get
        Set(ByVal value As Integer)
            punchOutZoneField = value
        End Set
    End Property

    Public Property IdInc() As Integer
        Get
            Return idIncField
        End Get
        Set(ByVal value As Integer)
            idIncField = value
        End Set
    End Property

    Public Property IdDp() As Integer
        Get
            Return idDpField
        End Get
        Set(ByVal value As Integer)
            idDpField = value
        End Set
    End Property

    Public Property IdJ1() As Integer
        Get
            Return idJ1Field
        End Get
        Set(ByVal value As Integer)
            idJ1Field = value
        End Set
    End Property

    Public Property IdJ2() As Integer
        Get
            Return idJ2Field
        End Get
        Set(ByVal value As Integer)
            idJ2Field = value
        End Set
    End Property

    Public Property IdJ3() As Integer
        Get
            Return idJ3Field
        End Get
        Set(ByVal value As Integer)
            idJ3Field = value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return hoursField
        End Get
        Set(ByVal value As Decimal)
            hoursField = value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return rateField
        End Get
        Set(ByVal value As Decimal)
            rateField = value
        End Set
    End Property

    Public Property IdOriginal() As Integer
        Get
            Return idOriginalField
        End Get
        Set(ByVal value As Integer)
            idOriginalField = value
        End Set
    End Property

    Public Property IdModifier() As Integer
        Get
            Return idModifierField
        End Get
        Set(ByVal value As Integer)
            idModifierField = value
        End Set
    End Property

    Public Property IsApproved() As Boolean
        Get
            Return isApprovedField
        End Get
        Set(ByVal value As Boolean)
            isApprovedField = value
        End Set
    End Property

    Public Property IdApprover() As Integer
        Get
            Return idApproverField
        End Get
        Set(ByVal value As Integer)
            idApproverField = value
        End Set
    End Property

End Class
End Namespace
