' The names cPrTX_NY_NYS45.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_NY_NYS45

    Private Property mf_PrMasterX() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property mf_PrMasterY() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property mf_PrTXValid() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property mf_PrX() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property mf_PrY() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Property moPrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property moPrBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property moPrFont() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Function PrintResult(ByVal ab_Result As PrintResults, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header("", ab_Title, ab_Period)
    End Function

    ''' <summary>What PrintResult reports; the title block is drawn for each.</summary>
    Private Enum PrintResults
        prNullPrintObject
    End Enum

    Private Sub WriteOneBox(ByVal X As Single, ByVal Y As Single, ByVal ab_Fill As Single)
        DrawCapsule(X, Y, ab_Fill <> 0)
    End Sub

    ''' <summary>Holds the OutputType values this layout tells apart.</summary>
    Private NotInheritable Class PrBase
        ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
        Public Enum PrintTypes
            ptInkTwoPage = 1
        End Enum

    End Class

End Class
