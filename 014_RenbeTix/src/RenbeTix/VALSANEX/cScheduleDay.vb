' Groups one employee's schedule for a single ScheduleDate. It holds a Result enum, the
' IdEmployee, a HasShift flag, a DateStart to DateEnd range and an array of cScheduleItem entries.
' These are stored independently. Nothing here derives HasShift from ScheduleItemList, or the
' range from the items' own start and end dates.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082")> _
Public Class cScheduleDay
    Private resultField As Result
    Private idEmployeeField As Integer
    ''' <summary>
    ''' HasShift may disagree with ScheduleItemList; for example, an empty array together with
    ''' HasShift True is accepted.
    ''' </summary>
    Private hasShiftField As Boolean
    Private scheduleDateField As DateTime
    Private dateStartField As DateTime
    Private dateEndField As DateTime
    ''' <summary>
    ''' The array reference is kept as given and may be Nothing, in which case XmlSerializer writes
    ''' no element for it.
    ''' </summary>
    Private scheduleItemListField As cScheduleItem()

    Public Property Result() As Result
        Get
            Return resultField
        End Get
        Set(ByVal value As Result)
            resultField = value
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

    Public Property HasShift() As Boolean
        Get
            Return hasShiftField
        End Get
        Set(ByVal value As Boolean)
            hasShiftField = value
        End Set
    End Property

    Public Property ScheduleDate() As DateTime
        Get
            Return scheduleDateField
        End Get
        Set(ByVal value As DateTime)
            scheduleDateField = value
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

    Public Property DateEnd() As DateTime
        Get
            Return dateEndField
        End Get
        Set(ByVal value As DateTime)
            dateEndField = value
        End Set
    End Property

    Public Property ScheduleItemList() As cScheduleItem()
        Get
            Return scheduleItemListField
        End Get
        Set(ByVal value As cScheduleItem())
            scheduleItemListField = value
        End Set
    End Property

End Class
End Namespace
