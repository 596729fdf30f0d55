' The names cPrTX_AL_UCCR4.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_AL_UCCR4

    Private Sub ConvTwipsX(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Private Function ConvTwipsX(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Property FntBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Sub GetPrintComponents()
        Prepare()
    End Sub

    Private Property MagXAdjust() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property MagYAdjust() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Property PrintThisUIForm() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property VariableFont() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Property VariableFontHeight() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property XAdjust() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property YAdjust() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
    Private Enum PrintType
        OriginalCopy = 1
        Copy = 2
        Magnetic = 3
    End Enum

End Class
