''' <summary>
''' Carries Hours, Pieces, Sales and Amount figures for one aCoCmp item, identified by IdCoCmp and
''' labelled by Title, with no database access of its own; every value is set and read through its
''' properties.
''' </summary>
Friend Class clsPaCmpYTD

    Private mi_IdCoCmp As Integer
    Private ms_Title As String
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Pieces As Decimal
    Private mc_Sales As Decimal
    Private mc_Amount As Decimal

    ''' <summary>
    ''' Title starts as an empty string rather than Nothing, NonMonetary as False and every figure
    ''' at 0, so a new instance can be read before any property is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        mi_IdCoCmp = 0
        ms_Title = ""
        mb_NonMonetary = False
        mc_Hours = 0.0D
        mc_Pieces = 0.0D
        mc_Sales = 0.0D
        mc_Amount = 0.0D
    End Sub
    Public Property IdCoCmp() As Integer
        Get
            Return mi_IdCoCmp
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoCmp = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property
    Public Property NonMonetary() As Boolean
        Get
            Return mb_NonMonetary
        End Get
        Set(ByVal Value As Boolean)
            mb_NonMonetary = Value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return mc_Hours
        End Get
        Set(ByVal Value As Decimal)
            mc_Hours = Value
        End Set
    End Property
    Public Property Pieces() As Decimal
        Get
            Return mc_Pieces
        End Get
        Set(ByVal Value As Decimal)
            mc_Pieces = Value
        End Set
    End Property
    Public Property Sales() As Decimal
        Get
            Return mc_Sales
        End Get
        Set(ByVal Value As Decimal)
            mc_Sales = Value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property
End Class
