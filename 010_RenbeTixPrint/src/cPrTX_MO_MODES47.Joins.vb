' The names cPrTX_MO_MODES47.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_MO_MODES47

    ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
    Private Enum OutputTypes
        Combined = 1
        Primary = 2
        Secondary = 3
        Audit = 4
    End Enum

End Class
