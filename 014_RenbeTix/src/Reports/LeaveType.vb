' Holds the fields of one leave type: an id, three forms of its title, a use-or-earn mode, an
' annual update value and an amount. Each property only reads or writes its backing field, with no
' checks, so any value the caller sets is kept as given.
Namespace Reports
Friend Class LeaveType

#Region "Constructor"

    Public Sub New()
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Backs LeaveTypeId and starts at 0 until a value is assigned.
    ''' </summary>
    Dim _CoLvNo As Integer = 0
    Public Property LeaveTypeId() As Integer
        Get
            Return _CoLvNo
        End Get
        Set(ByVal Value As Integer)
            _CoLvNo = Value
        End Set
    End Property

    Dim _Title As String = ""
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    Dim _ShortTitle As String = ""
    Public Property ShortTitle() As String
        Get
            Return _ShortTitle
        End Get
        Set(ByVal Value As String)
            _ShortTitle = Value
        End Set
    End Property

    Dim _Abbreviation As String = ""
    Public Property Abbreviation() As String
        Get
            Return _Abbreviation
        End Get
        Set(ByVal Value As String)
            _Abbreviation = Value
        End Set
    End Property

    ''' <summary>
    ''' A new leave type defaults to Use until UseEarn is set.
    ''' </summary>
    Dim _UseEarn As RenbeTix.Support.cEnum.LvUseEarn = RenbeTix.Support.cEnum.LvUseEarn.Use
    Public Property UseEarn() As RenbeTix.Support.cEnum.LvUseEarn
        Get
            Return _UseEarn
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.LvUseEarn)
            _UseEarn = Value
        End Set
    End Property

    ''' <summary>
    ''' With no initializer this starts at the Integer default of 0.
    ''' </summary>
    Dim _AnnualUpdate As Integer
    Public Property AnnualUpdate() As Integer
        Get
            Return _AnnualUpdate
        End Get
        Set(ByVal Value As Integer)
            _AnnualUpdate = Value
        End Set
    End Property

    Dim _Amount As Decimal = 0
    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal Value As Decimal)
            _Amount = Value
        End Set
    End Property
#End Region

End Class
End Namespace
