' Describes one entry on an employee's schedule. It holds an Id, a Status and a ScheduleItemType,
' an IdEmployee, and a start and an end, each with an Auto flag. It also holds Hours, the Ids
' IdInc, IdDp, IdJ1, IdJ2, IdJ3 and IdLv, and free Verbiage text. cScheduleDay holds these in its
' ScheduleItemList. Values pass through the accessors untouched, so callers must keep any rules
' between fields.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code")> _
Public Class cScheduleItem
    Private idField As Integer
    Private statusField As Status
    ''' <summary>
    ''' ItemType is a ScheduleItemType enum and is written by member name.
    ''' </summary>
    Private itemTypeField As ScheduleItemType
    Private idEmployeeField As Integer
    ''' <summary>
    ''' AutoStart and AutoEnd sit beside DateStart and DateEnd but do not change them. A DateTime
    ''' left unset is still serialized, as DateTime.MinValue.
    ''' </summary>
    Private autoStartField As Boolean
    Private dateStartField As DateTime
    Private autoEndField As Boolean
    Private dateEndField As DateTime
    ''' <summary>
    ''' Hours is stored, not computed as DateEnd minus DateStart. An item running from 09:00 to
    ''' 17:00 can carry any Hours value the caller sets, not only 8.
    ''' </summary>
    Private hoursField As Decimal
    ''' <summary>
    ''' IdInc through IdJ3 mirror the fields on cPunch; IdLv appears only here. All default to 0.
    ''' </summary>
    Private idIncField As Integer
    Private idDpField As Integer
    Private idJ1Field As Integer
    Private idJ2Field As Integer
    Private idJ3Field As Integer
    Private idLvField As Integer
    ''' <summary>
    ''' Verbiage is unchecked text, and Nothing leaves its element out of the XML.
    ''' </summary>
    Private verbiageField As String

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

    Public Property ItemType() As ScheduleItemType
        Get
            Return itemTypeField
        End Get
        Set(ByVal value As ScheduleItemType)
            itemTypeField = value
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

    Public Property AutoStart() As Boolean
        Get
            Return autoStartField
        End Get
        Set(ByVal value As Boolean)
            autoStartField = value
        End Set
    End Property

    Public Property DateStart() As DateTime
        Get
            Return dateStartField
        End Get
        Set(ByVal value As DateTime)
            dateStartField = value
        End Set
    End Property

    Public Property AutoEnd() As Boolean
        Get
            Return autoEndField
        End Get
        Set(ByVal value As Boolean)
            autoEndField = value
        End Set
    End Property

    Public Property DateEnd() As DateTime
        Get
            Return dateEndField
        End Get
        Set(ByVal value As DateTime)
            dateEndField = value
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

    Public Property IdLv() As Integer
        Get
            Return idLvField
        End Get
        Set(ByVal value As Integer)
            idLvField = value
        End Set
    End Property

    Public Property Verbiage() As String
        Get
            Return verbiageField
        End Get
        Set(ByVal value As String)
            verbiageField = value
        End Set
    End Property

End Class
End Namespace
