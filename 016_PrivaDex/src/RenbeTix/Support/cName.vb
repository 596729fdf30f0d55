' Holds the parts of a person's name as separate strings and keeps a one-character middle initial
' in step with the middle name. Callers set the parts one at a time, then ask FormattedAs for a
' combined string. FormattedAs hands every part, together with the chosen format, to
' cGen.FormatName.
Namespace RenbeTix.Support
    Class cName
#Region " Declarations "
        Private ms_Prefix As String
        Private ms_First As String
        Private ms_Middle As String
        Private ms_MiddleInitial As String
        Private ms_Last As String
        Private ms_Suffix As String
#End Region
        Public Property Prefix() As String
            Get
                Return ms_Prefix
            End Get
            Set(ByVal Value As String)
                ms_Prefix = Value
            End Set
        End Property
        Public Property First() As String
            Get
                Return ms_First
            End Get
            Set(ByVal Value As String)
                ms_First = Value
            End Set
        End Property
        Public Property Middle() As String
            Get
                Return ms_Middle
            End Get
            Set(ByVal Value As String)
                ' MiddleInitial is derived only here, so it changes only when Middle is assigned.
                ' Value must not be Nothing because its Length is read. For "Anne" the initial
                ' becomes "A"; for "" it becomes "".
                ms_Middle = Value
                If ms_Middle.Length > 0 Then
                    ms_MiddleInitial = ms_Middle.Substring(0, 1)
                Else
                    ms_MiddleInitial = ""
                End If
            End Set
        End Property
        Public ReadOnly Property MiddleInitial() As String
            Get
                Return ms_MiddleInitial
            End Get
        End Property
        Public Property Last() As String
            Get
                Return ms_Last
            End Get
            Set(ByVal Value As String)
                ms_Last = Value
            End Set
        End Property
        Public Property Suffix() As String
            Get
                Return ms_Suffix
            End Get
            Set(ByVal Value As String)
                ms_Suffix = Value
            End Set
        End Property
        Public ReadOnly Property FormattedAs(ByVal ae_Format As cEnum.FormatName) As String
            Get
                ' Passes the full middle name, not the initial, along with first, last, prefix and
                ' suffix in this fixed argument order.
                Return cGen.FormatName(ae_Format, ms_First, ms_Middle, ms_Last, ms_Prefix, ms_Suffix)
            End Get
        End Property
    End Class
End Namespace
