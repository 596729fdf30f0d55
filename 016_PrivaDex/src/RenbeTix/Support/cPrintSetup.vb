' Keeps the printer and font choices used for printing, plus two integers, UpDown and LeftRight,
' that are only stored and returned here. The printer starts as whatever a fresh PrinterSettings
' reports, and the font starts as 10-point regular Courier New. Font name, size and style live in
' separate fields. The Font property builds a Font from those fields on every read and splits an
' assigned Font back into them, so setting FontName, FontSize or FontStyle alone changes what Font
' returns.
Namespace RenbeTix.Support
    Class cPrintSetup
        Private ms_PrinterName As String = New System.Drawing.Printing.PrinterSettings().PrinterName
        Private mo_Font As Font = New Font("Courier New", 10.0F, FontStyle.Regular)
        Private ms_FontName As String = "Courier New"
        Private mr_FontSize As Single = 10.0F
        Private me_FontStyle As FontStyle = FontStyle.Regular
        Private mi_UpDown As Integer = 0
        Private mi_LeftRight As Integer = 0

        Public Property PrinterName() As String
            Get
                Return ms_PrinterName
            End Get
            Set(ByVal Value As String)
                ms_PrinterName = Value
            End Set
        End Property
        Public Property FontName() As String
            Get
                Return ms_FontName
            End Get
            Set(ByVal Value As String)
                ms_FontName = Value
            End Set
        End Property
        Public Property FontSize() As Single
            Get
                Return mr_FontSize
            End Get
            Set(ByVal Value As Single)
                mr_FontSize = Value
            End Set
        End Property
        Public Property UpDown() As Integer
            Get
                Return mi_UpDown
            End Get
            Set(ByVal Value As Integer)
                mi_UpDown = Value
            End Set
        End Property
        Public Property LeftRight() As Integer
            Get
                Return mi_LeftRight
            End Get
            Set(ByVal Value As Integer)
                mi_LeftRight = Value
            End Set
        End Property
        Public Property FontStyle() As FontStyle
            Get
                Return me_FontStyle
            End Get
            Set(ByVal Value As FontStyle)
                me_FontStyle = Value
            End Set
        End Property
        Public Property Font() As Font
            Get
                ' Each read creates a new Font object from the three separate fields, so callers
                ' get a fresh instance every time.
                Return New Font(ms_FontName, mr_FontSize, me_FontStyle)
            End Get
            Set(ByVal Value As Font)
                mo_Font = Value
                ' Value must not be Nothing, since its Name, Size and Style are copied into the
                ' fields the getter reads.
                ms_FontName = Value.Name
                mr_FontSize = Value.Size
                me_FontStyle = Value.Style
            End Set
        End Property

    End Class
End Namespace
