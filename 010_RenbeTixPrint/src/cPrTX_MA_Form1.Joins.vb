' The names cPrTX_MA_Form1.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_MA_Form1

    Private Property gcReportFont() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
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

    Private Property pbPrintPage() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Function PrTruncate(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Property sglMarginX() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property sglMarginY() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Sub subInitPrintObject()
        Prepare()
    End Sub

    ''' <summary>Holds the OutputType values this layout tells apart.</summary>
    Private NotInheritable Class cPrintB
        ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
        Public Enum eOutputType
            All = 1
            CompanyMail = 2
            MailOnly = 3
        End Enum

    End Class

End Class
