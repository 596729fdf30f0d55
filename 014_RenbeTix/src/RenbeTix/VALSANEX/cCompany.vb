Namespace RenbeTix.VALSANEX
''' <summary>
''' One Time-on-Line company as Company_Load and Company_Save carry it: its id, name, two logos (PNG bytes)
''' and color strings. The underscored property names are the element names, as in cCompanySkin.
''' </summary>
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cCompany
    Private idField As Integer
    Private companyNameField As String
    Private logo_LeftField As Byte()
    Private logo_RightField As Byte()
    Private color_HeaderField As String
    Private color_HeaderTextField As String
    Private color_BodyField As String
    Private color_BodyTextField As String
    Private color_BorderField As String
    Private color_BorderTextField As String
    Private color_ControlField As String
    Private color_ControlTextField As String

    Public Property Id() As Integer
        Get
            Return idField
        End Get
        Set(ByVal value As Integer)
            idField = value
        End Set
    End Property

    Public Property CompanyName() As String
        Get
            Return companyNameField
        End Get
        Set(ByVal value As String)
            companyNameField = value
        End Set
    End Property

    Public Property Logo_Left() As Byte()
        Get
            Return logo_LeftField
        End Get
        Set(ByVal value As Byte())
            logo_LeftField = value
        End Set
    End Property

    Public Property Logo_Right() As Byte()
        Get
            Return logo_RightField
        End Get
        Set(ByVal value As Byte())
            logo_RightField = value
        End Set
    End Property

    Public Property Color_Header() As String
        Get
            Return color_HeaderField
        End Get
        Set(ByVal value As String)
            color_HeaderField = value
        End Set
    End Property

    Public Property Color_HeaderText() As String
        Get
            Return color_HeaderTextField
        End Get
        Set(ByVal value As String)
            color_HeaderTextField = value
        End Set
    End Property

    Public Property Color_Body() As String
        Get
            Return color_BodyField
        End Get
        Set(ByVal value As String)
            color_BodyField = value
        End Set
    End Property

    Public Property Color_BodyText() As String
        Get
            Return color_BodyTextField
        End Get
        Set(ByVal value As String)
            color_BodyTextField = value
        End Set
    End Property

    Public Property Color_Border() As String
        Get
            Return color_BorderField
        End Get
        Set(ByVal value As String)
            color_BorderField = value
        End Set
    End Property

    Public Property Color_BorderText() As String
        Get
            Return color_BorderTextField
        End Get
        Set(ByVal value As String)
            color_BorderTextField = value
        End Set
    End Property

    Public Property Color_Control() As String
        Get
            Return color_ControlField
        End Get
        Set(ByVal value As String)
            color_ControlField = value
        End Set
    End Property

    Public Property Color_ControlText() As String
        Get
            Return color_ControlTextField
        End Get
        Set(ByVal value As String)
            color_ControlTextField = value
        End Set
    End Property

End Class
End Namespace
