''' <summary>
''' Holds the parts of a person's name and turns them into formatted text. Setting Middle also
''' refreshes the read-only MiddleInitial, and the default indexed property hands every part to
''' cGen.FormatName with the chosen format.
''' </summary>
Public Class cName

    Private mv_Prefix As String
    Private mv_First As String
    Private mv_Middle As String
    Private mv_MiddleInitial As String
    Private mv_Last As String
    Private mv_Suffix As String

    Public Property Prefix() As String
        Get
            Return mv_Prefix
        End Get
        Set(ByVal Value As String)
            mv_Prefix = Value
        End Set
    End Property

    Public Property First() As String
        Get
            Return mv_First
        End Get
        Set(ByVal Value As String)
            mv_First = Value
        End Set
    End Property

    Public Property Middle() As String
        Get
            Return mv_Middle
        End Get
        Set(ByVal Value As String)
            mv_Middle = Value
            ' An empty middle name clears the initial to ""; "Anne" stores "A". Until Middle is
            ' first set, MiddleInitial stays Nothing.
            If mv_Middle.Length > 0 Then
                mv_MiddleInitial = mv_Middle.Substring(0, 1)
            Else
                mv_MiddleInitial = ""
            End If
        End Set
    End Property

    Public ReadOnly Property MiddleInitial() As String
        Get
            Return mv_MiddleInitial
        End Get
    End Property

    Public Property Last() As String
        Get
            Return mv_Last
        End Get
        Set(ByVal Value As String)
            mv_Last = Value
        End Set
    End Property

    Public Property Suffix() As String
        Get
            Return mv_Suffix
        End Get
        Set(ByVal Value As String)
            mv_Suffix = Value
        End Set
    End Property

    ''' <summary>
    ''' Being Default, this is read as name(format). The full middle name, not the initial, is
    ''' passed, in the order First, Middle, Last, Prefix, Suffix.
    ''' </summary>
    Default Public ReadOnly Property FormattedAs(ByVal ae_Format As cEnum.FormatName) As String
        Get
            Return cGen.FormatName(ae_Format, mv_First, mv_Middle, mv_Last, mv_Prefix, mv_Suffix)
        End Get
    End Property

End Class
