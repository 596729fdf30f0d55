' The names cPrTM_Certified.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTM_Certified

    ''' <summary>The OutputType values this layout tells apart, in the order its Select Case takes them.</summary>
    Private Enum OutputTypeEnum
        export_Pdf = 1
        view_Screen = 2
    End Enum

End Class
