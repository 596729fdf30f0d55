Public Class cListDate

    Private p_ListDate As DateTime ' Client-defined date.
    Private p_Format As String   ' Client-defined format as one of the standard DateTime formats.
    '   (see Formatting document’s Data Conversion section).


    Public Sub New(ByVal ad_Date As DateTime, ByVal as_Format As String)
        p_ListDate = ad_Date
        p_Format = as_Format
    End Sub


    ''' <summary>
    ''' Recomputed on every read, so changing ListDate changes the text shown; the format stays
    ''' fixed from construction, as it has no setter.
    ''' </summary>
    Public ReadOnly Property Display() As String
        Get
            Return Format(p_ListDate, p_Format)
        End Get
    End Property


    Public Property ListDate() As DateTime
        Get
            Return p_ListDate
        End Get
        Set(ByVal Value As DateTime)
            p_ListDate = Value
        End Set
    End Property

End Class
