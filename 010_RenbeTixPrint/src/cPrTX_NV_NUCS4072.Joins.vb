' The names cPrTX_NV_NUCS4072.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_NV_NUCS4072

    Private Sub Init()
        Prepare()
    End Sub

    ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
    Private Enum OutputTypes
        Screen = 1
        Print = 2
        PrePrint = 3
    End Enum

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
