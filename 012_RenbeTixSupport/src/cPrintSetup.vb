' Holds printer and font choices for printing, plus two integer offsets that start at zero. The
' font is kept as separate name, size and style fields, so the Font property rebuilds a Font from
' them and its setter splits one back into them.
Imports System.Drawing.Printing


Public Class cPrintSetup

    ''' <summary>
    ''' Evaluated once per instance at construction, so a later change of the system default printer
    ''' does not affect an existing object.
    ''' </summary>
    Private p_PrinterName As String = New PrinterSettings().PrinterName
    Private p_Font As System.Drawing.Font = New System.Drawing.Font("Courier New", _
    10, System.Drawing.FontStyle.Regular)
    Private p_FontName As String = "Courier New"
    Private p_FontSize As Single = 10
    Private p_FontStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
    Private p_UpDown As Integer = 0
    Private p_LeftRight As Integer = 0

    Public Property PrinterName() As String
        Get
            Return p_PrinterName
        End Get
        Set(ByVal Value As String)
            p_PrinterName = Value
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return p_FontName
        End Get
        Set(ByVal Value As String)
            p_FontName = Value
        End Set
    End Property

    Public Property FontSize() As Single
        Get
            Return p_FontSize
        End Get
        Set(ByVal Value As Single)
            p_FontSize = Value
        End Set
    End Property

    Public Property UpDown() As Integer
        Get
            Return p_UpDown
        End Get
        Set(ByVal Value As Integer)
            p_UpDown = Value
        End Set
    End Property

    Public Property LeftRight() As Integer
        Get
            Return p_LeftRight
        End Get
        Set(ByVal Value As Integer)
            p_LeftRight = Value
        End Set
    End Property

    Public Property FontStyle() As System.Drawing.FontStyle
        Get
            Return p_FontStyle
        End Get
        Set(ByVal Value As System.Drawing.FontStyle)
            p_FontStyle = Value
        End Set
    End Property


    Public Property Font() As System.Drawing.Font
        Get
            ' Each read builds a new Font, so a change to FontName, FontSize or FontStyle shows up
            ' on the next read; the caller owns the returned object.
            Return New System.Drawing.Font(p_FontName, p_FontSize, p_FontStyle)
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' Copying name, size and style here keeps the three separate properties in step with
            ' the font just assigned, e.g. Arial 12 Bold makes FontSize return 12.
            p_Font = Value
            p_FontName = Value.Name
            p_FontSize = Value.Size
            p_FontStyle = Value.Style

        End Set
    End Property

End Class
