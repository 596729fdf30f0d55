' Holds a company's display settings for transport as XML. These are the identity fields
' IdCompany, CompanyName and IsDefault, a ClockOption string, two logos as raw bytes, and eight
' colour strings. The colours pair a fill and a text colour for the header, body, border and
' control areas. The class only stores values: nothing parses the colour strings, checks the logo
' bytes or relates IsDefault to IdCompany. XmlSerializer converts it to and from elements under
' the XmlType namespace.
Namespace RenbeTix.VALSANEX
<System.Serializable(), _
 System.Xml.Serialization.XmlType([Namespace]:="http://tempuri.org/"), _
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.3082"), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
Public Class cCompanySkin
    Private isDefaultField As Boolean
    Private idCompanyField As Integer
    Private companyNameField As String
    ''' <summary>
    ''' ClockOption is an unchecked string; no set of allowed values is defined here.
    ''' </summary>
    Private clockOptionField As String
    ''' <summary>
    ''' Logo_Left and Logo_Right keep the byte array reference they are given, without copying.
    ''' Editing the array afterwards changes the stored logo.
    ''' </summary>
    Private logoLeftField() As Byte
    Private logoRightField() As Byte
    ''' <summary>
    ''' The colours are free-form strings, and whatever format the caller supplies is what
    ''' round-trips. An unset colour stays Nothing and is left out of the serialized XML.
    ''' </summary>
    Private colorHeaderField As String
    Private colorHeaderTextField As String
    Private colorBodyField As String
    Private colorBodyTextField As String
    Private colorBorderField As String
    Private colorBorderTextField As String
    Private colorControlField As String
    Private colorControlTextField As String

    Public Property IsDefault() As Boolean
        Get
            Return isDefaultField
        End Get
        Set(ByVal value As Boolean)
            isDefaultField = value
        End Set
    End Property

    Public Property IdCompany() As Integer
        Get
            Return idCompanyField
        End Get
        Set(ByVal value As Integer)
            idCompanyField = value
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

    Public Property ClockOption() As String
        Get
            Return clockOptionField
        End Get
        Set(ByVal value As String)
            clockOptionField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType base64Binary makes XmlSerializer write the bytes as Base64 text in one element and
    ''' decode them on read. A Nothing array leaves the element out of the output.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="base64Binary")> _
    Public Property Logo_Left() As Byte()
        Get
            Return logoLeftField
        End Get
        Set(ByVal value As Byte())
            logoLeftField = value
        End Set
    End Property

    ''' <summary>
    ''' Logo_Right uses the same Base64 handling as Logo_Left, so both logos grow by about a third
    ''' in size when written as XML text.
    ''' </summary>
    <System.Xml.Serialization.XmlElement(DataType:="base64Binary")> _
    Public Property Logo_Right() As Byte()
        Get
            Return logoRightField
        End Get
        Set(ByVal value As Byte())
            logoRightField = value
        End Set
    End Property

    Public Property Color_Header() As String
        Get
            Return colorHeaderField
        End Get
        Set(ByVal value As String)
            colorHeaderField = value
        End Set
    End Property

    Public Property Color_HeaderText() As String
        Get
            Return colorHeaderTextField
        End Get
        Set(ByVal value As String)
            colorHeaderTextField = value
        End Set
    End Property

    Public Property Color_Body() As String
        Get
            Return colorBodyField
        End Get
        Set(ByVal value As String)
            colorBodyField = value
        End Set
    End Property

    Public Property Color_BodyText() As String
        Get
            Return colorBodyTextField
        End Get
        Set(ByVal value As String)
            colorBodyTextField = value
        End Set
    End Property

    Public Property Color_Border() As String
        Get
            Return colorBorderField
        End Get
        Set(ByVal value As String)
            colorBorderField = value
        End Set
    End Property

    Public Property Color_BorderText() As String
        Get
            Return colorBorderTextField
        End Get
        Set(ByVal value As String)
            colorBorderTextField = value
        End Set
    End Property

    Public Property Color_Control() As String
        Get
            Return colorControlField
        End Get
        Set(ByVal value As String)
            colorControlField = value
        End Set
    End Property

    Public Property Color_ControlText() As String
        Get
            Return colorControlTextField
        End Get
        Set(ByVal value As String)
            colorControlTextField = value
        End Set
    End Property

End Class
End Namespace
