' The names cPrTX_KY_UI3.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_KY_UI3

    Private Property bl_PrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property ce_Font() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Property cf_ItemSpace() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property ci_DateFormat() As String
        Get
            Return DateFormatDefault
        End Get
        Set(ByVal value As String)
            DateFormatDefault = value
        End Set
    End Property

    Private Sub cs_Initialize()
        Prepare()
    End Sub

    Private Function ct_PrintCheck(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Private Sub ct_PrintCheck(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Private Function ct_PrintCheck(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Sub cu_DrawScissors(ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Size As Single, ByVal ab_Angle As Single)
        DrawScissors(ab_X, ab_Y, ab_Size, ab_Angle)
    End Sub

End Class
