' The names cPrTX_TX_C3.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_TX_C3

    Private ReadOnly Property fixed10() As Font
        Get
            Return CourierFont
        End Get
    End Property

    Private Property fixed10FontHgt() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property FormAvailable() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Sub StartPrint()
        Prepare()
    End Sub

    ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
    Private Enum eOutputType
        SetupAndPrint = 1
        PrintOnly = 2
        PrepOnly = 3
    End Enum

    Private Property Brush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

End Class
