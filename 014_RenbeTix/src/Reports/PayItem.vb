Namespace Reports
''' <summary>
''' Year-to-date totals for one company earning type (016's clsPyIncYTD, for N09P's PayCheck). It is a plain holder with no database access.
''' Pieces and Sales are kept apart from Hours, whereas clsPyJb.Calculate reads sales from a line's
''' Hours for PercentOfSales.
''' </summary>
Friend Class PayItem
    Private mi_IdCoInc As Integer       ' the ID of the company Inc table
    Private ms_Title As String
    Private mb_NonMonetary As Boolean   ' monetary or non-monetary record
    Private mc_Hours As Decimal         ' hours paid this year
    Private mc_Pieces As Decimal        ' Pieces worked
    Private mc_Sales As Decimal         ' Sales completed
    Private mc_Amount As Decimal        ' money paid this year


    ''' <summary>
    ''' Every total starts at zero, with an empty title and a monetary flag, so callers can add to
    ''' them directly.
    ''' </summary>
    Public Sub New()

        ' initialize everything
        mi_IdCoInc = 0
        ms_Title = ""
        mb_NonMonetary = False
        mc_Hours = 0
        mc_Pieces = 0
        mc_Sales = 0
        mc_Amount = 0

    End Sub


    Public Property IdCoInc() As Integer
        Get
            Return mi_IdCoInc
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoInc = Value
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
End Namespace
