' The names cPrTX_OK_OES3.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_OK_OES3

    Private Property PrArgsVar() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property PrintDocLeft() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property PrintDocTop() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property PrintOnThisPage() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Sub PrintStr(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintRight(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    Private Sub PrintStrRight(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintLeft(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    ''' <summary>The date format the Format calls take (cPrBase.DateFormatDefault).</summary>
    Private Property DateFormat() As String
        Get
            Return DateFormatDefault
        End Get
        Set(ByVal value As String)
            DateFormatDefault = value
        End Set
    End Property

End Class
