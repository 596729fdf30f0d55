' The names cPrTX_AR_209B.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_AR_209B

    Private Property Brush_Black() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property DoPrintCurrent() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property m_PingDateFormat() As String
        Get
            Return DateFormatDefault
        End Get
        Set(ByVal value As String)
            DateFormatDefault = value
        End Set
    End Property

    Private Property mudt_PrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property Pen_Black() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Private Property XPos() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property XPosOffset() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property YPos() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Property YPosOffset() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
    Private Enum enumOutputType
        CoverSheet = 1
        Form = 2
        Data = 3
    End Enum

End Class
