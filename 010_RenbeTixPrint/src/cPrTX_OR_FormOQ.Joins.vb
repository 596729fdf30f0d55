' The names cPrTX_OR_FormOQ.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_OR_FormOQ

    Private ReadOnly Property cc_SSA32Font() As Font
        Get
            Return CourierFont
        End Get
    End Property

    Private Property cc_SSA32Height() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property FrameLeft() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property FrameTop() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property IsFormAvailable() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property m_cgBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property PrintFormOffsetLeft() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property PrintFormOffsetTop() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Function TruncateText(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    ''' <summary>Holds the OutputType values this layout tells apart.</summary>
    Private NotInheritable Class ENO_Global
        ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
        Public Enum NorwinOutputType
            norwinCorrect = 1
            norwinPrefileWithData = 2
            norwinPrefileBlank = 3
            norwinBlank = 4
        End Enum

    End Class

End Class
