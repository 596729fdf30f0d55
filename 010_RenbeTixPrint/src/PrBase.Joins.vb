Imports System.Xml

''' <summary>
''' The names the print classes use for cPrBase's members. Each layout reaches the print
''' arguments, margins, brushes, fonts, title block and set-up routine under its own name; these
''' members join the names used by more than one class (or through MyBase) to the member they
''' stand for. Names used by one class only are joined in that class's Joins file.
''' </summary>
Partial Public Class cPrBase

#Region "Licence strings"

    ''' <summary>
    ''' The barcode library's licence strings, passed to BarcodeProfessional.LicenseKey. No key is
    ''' held here: the stand-in in stubs/Barcode needs none.
    ''' </summary>
    Protected Const BarcodeLicenseKey As String = ""
    Protected Const BarcodeKey As String = BarcodeLicenseKey
    Protected Const PROLicenseKey As String = BarcodeLicenseKey
    Protected Const PDF417Codekey As String = BarcodeLicenseKey
    Protected Const MY_LICENSE_KEY As String = BarcodeLicenseKey
    Protected Const LP_License As String = BarcodeLicenseKey
    Protected Const PrKey As String = BarcodeLicenseKey
    Protected Const moKey As String = BarcodeLicenseKey
    Protected Const gps_License As String = BarcodeLicenseKey
    Protected Const c_BarcodeKey As String = BarcodeLicenseKey
    Protected Const s_BarcodeLicenseKey As String = BarcodeLicenseKey
    Protected Const _NeoDynamicCode As String = BarcodeLicenseKey
    Protected Const m_LICENSE_BARCODEPRO_RENBETIX As String = BarcodeLicenseKey

#End Region

#Region "Print arguments (Pr)"

    Protected Property PrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Protected Property _PrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Protected Property m_PrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

#End Region

#Region "Set-up (Prepare)"

    Protected Sub Initialize()
        Prepare()
    End Sub

    Protected Sub InitializePrint()
        Prepare()
    End Sub

    Protected Sub GetFilingFlags()
        Prepare()
    End Sub

    Protected Sub GetPrintOptions()
        Prepare()
    End Sub

#End Region

#Region "Margins and positions"

    Protected Property PageMarginX() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Protected Property PageMarginY() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Protected Property PageMarginX_Printer() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Protected Property PageMarginY_Printer() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Protected Property Offset_CurrX() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Protected Property Offset_CurrY() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Protected Property Offset_PrintX() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Protected Property Offset_PrintY() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Protected Property ListFont_StepY() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Protected Property ListHeadFont_StepY() As Single
        Get
            Return HeadHeight
        End Get
        Set(ByVal value As Single)
            HeadHeight = CInt(value)
        End Set
    End Property

#End Region

#Region "Permission"

    Protected Property IsPageTop() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Protected Property PrintPage() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Protected Property PrintPrep() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

#End Region

#Region "Brushes, pens and fonts"

    Protected Property PrintBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Protected Property PrintPen() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Protected Property ListFont() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Protected Property ListHeadFont() As Font
        Get
            Return HeadFont
        End Get
        Set(ByVal value As Font)
            HeadFont = value
        End Set
    End Property

    Protected ReadOnly Property F_10cpi() As Font
        Get
            Return CourierFont
        End Get
    End Property

    ''' <summary>
    ''' Courier New at 10 points (ten characters per inch), the fixed pitch the state forms'
    ''' boxes are laid out for.
    ''' </summary>
    Protected ReadOnly Property CourierFont() As Font
        Get
            If mo_CourierFont Is Nothing Then
                mo_CourierFont = New Font("Courier New", 10, FontStyle.Regular)
            End If
            Return mo_CourierFont
        End Get
    End Property
    Private mo_CourierFont As Font

    ''' <summary>
    ''' The OCR-A font from the print arguments (FontFamily_OCRA), 10 points; Courier New when no
    ''' OCR-A family was handed in.
    ''' </summary>
    Protected ReadOnly Property OcrFont() As Font
        Get
            If mo_OcrFont Is Nothing Then
                If Pr.FontFamily_OCRA Is Nothing Then
                    mo_OcrFont = New Font("Courier New", 10, FontStyle.Regular)
                Else
                    mo_OcrFont = New Font(Pr.FontFamily_OCRA, 10, FontStyle.Regular)
                End If
            End If
            Return mo_OcrFont
        End Get
    End Property
    Private mo_OcrFont As Font

#End Region

#Region "Title block and No Permission"

    Protected Function GetTitle(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Protected Sub NewPageStart(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Protected Function WriteLine(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Protected Sub WriteLine(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Protected Sub PrintAreaBreak(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

#End Region

#Region "Scissors mark"

    ''' <summary>
    ''' Draws the scissors mark that shows where a form is cut or torn off: two rings for the
    ''' handles and two crossed blades, ab_Size wide, turned ab_Angle degrees about (ab_X, ab_Y).
    ''' </summary>
    Protected Sub DrawScissors(ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Size As Single, ByVal ab_Angle As Single)

        Dim lo_Pen As New Pen(Color.Black)
        Dim lo_State As Drawing2D.GraphicsState
        Dim lf_Ring As Single = ab_Size / 3

        lo_State = Pr.Graphics.Save()
        Pr.Graphics.TranslateTransform(ab_X, ab_Y)
        Pr.Graphics.RotateTransform(ab_Angle)
        Pr.Graphics.DrawEllipse(lo_Pen, 0, 0, lf_Ring, lf_Ring)
        Pr.Graphics.DrawEllipse(lo_Pen, 0, ab_Size - lf_Ring, lf_Ring, lf_Ring)
        Pr.Graphics.DrawLine(lo_Pen, lf_Ring, lf_Ring, ab_Size, ab_Size / 2 + 1)
        Pr.Graphics.DrawLine(lo_Pen, lf_Ring, ab_Size - lf_Ring, ab_Size, ab_Size / 2 - 1)
        Pr.Graphics.Restore(lo_State)
        lo_Pen.Dispose()

    End Sub

#End Region

#Region "Output types"

    ''' <summary>
    ''' The OutputType values the transmittal and wage-report layouts tell apart. Print and Full
    ''' draw everything; Preview and DataOnly leave out the printed form; StaticOnly draws the form
    ''' alone.
    ''' </summary>
    Protected Enum PrOutputType
        Full = 1
        DataOnly = 2
        StaticOnly = 3
        Print = 1
        Preview = 2
    End Enum

    ''' <summary>OutputType values of the transmittal layouts: eImage draws form and text, eText the text only.</summary>
    Protected Enum PrintQueueType
        eImage = 1
        eText = 2
    End Enum

    ''' <summary>OutputType values of the check-style layouts, in the order they are tested.</summary>
    Protected Enum OutputTypeList
        Data = 1
        Check_Data = 2
        Check = 3
    End Enum

    ''' <summary>
    ''' The print arguments' OutputType values as one layout names them (PrArgsType.OutputTypes).
    ''' </summary>
    Partial Public Structure PrArgsType
        Public Enum OutputTypes
            Both = 1
            RptOnly = 2
            EnvelopeOnly = 3
        End Enum
    End Structure

#End Region

#Region "Fit text (ct)"

#End Region

#Region "Transmittal pages"

    ''' <summary>
    ''' First page of a magnetic-media transmittal layout: the title block, then the companies
    ''' listed under //Page1 (or under the page node handed in).
    ''' </summary>
    Protected Sub Print_Page1()
        Print_Page1(Pr.RpXML.SelectSingleNode("//Page1"))
    End Sub

    Protected Sub Print_Page1(ByVal ax_PageNode As XmlNode)
        Dim lf_Y As Single
        If Permission = False Then
            NoPermission(LPos, TPos)
            Exit Sub
        End If
        lf_Y = Header()
        PrintCompanyRows(ax_PageNode, lf_Y)
    End Sub

    Protected Sub PrintPage1()
        Print_Page1()
    End Sub

    Protected Sub Print_Page(ByVal ax_PageNode As XmlNode)
        Print_Page1(ax_PageNode)
    End Sub

    ''' <summary>
    ''' Continuation page: a heading, then one row per Company under the page node, with name and
    ''' account left-aligned and count and gross right-aligned (as cPlMM_AL_XmitForm draws it).
    ''' </summary>
    Protected Sub Print_PageX(ByVal ax_PageNode As XmlNode)
        Dim lo_Font As New Font("Arial", 18, FontStyle.Bold)
        Pr.Graphics.DrawString("Magnetic Media - Transmittal Form - Continued", lo_Font, BodyBrush, LPos, TPos)
        PrintCompanyRows(ax_PageNode, TPos + lo_Font.Height + 10)
        lo_Font.Dispose()
    End Sub

    Protected Sub Print_PageX()
        Print_PageX(Pr.RpXML.SelectSingleNode("//Page" & Pr.Page))
    End Sub

    Protected Sub PrintPageX()
        Print_PageX()
    End Sub

    ''' <summary>Rows of Company nodes (Name, Account, EmCount, Gross) from ab_Y down.</summary>
    Private Sub PrintCompanyRows(ByVal ax_PageNode As XmlNode, ByVal ab_Y As Single)
        Dim lf_LineHeight As Single
        Dim ls_Str As String
        If ax_PageNode Is Nothing Then Exit Sub
        lf_LineHeight = Pr.Graphics.MeasureString("X", CourierFont).Height
        For Each lx_Company As XmlNode In ax_PageNode.SelectNodes("Company")
            ls_Str = NodeText(lx_Company, "Name")
            Pr.Graphics.DrawString(ls_Str, CourierFont, BodyBrush, LPos + 65, ab_Y)
            ls_Str = NodeText(lx_Company, "Account")
            Pr.Graphics.DrawString(ls_Str, CourierFont, BodyBrush, LPos + 330, ab_Y)
            ls_Str = NodeText(lx_Company, "EmCount")
            Pr.Graphics.DrawString(ls_Str, CourierFont, BodyBrush, LPos + 630 - Pr.Graphics.MeasureString(ls_Str, CourierFont).Width, ab_Y)
            ls_Str = NodeText(lx_Company, "Gross")
            Pr.Graphics.DrawString(ls_Str, CourierFont, BodyBrush, LPos + 790 - Pr.Graphics.MeasureString(ls_Str, CourierFont).Width, ab_Y)
            ab_Y += lf_LineHeight
        Next
    End Sub

    Private Shared Function NodeText(ByVal ax_Node As XmlNode, ByVal as_Name As String) As String
        Dim lx_Child As XmlNode = ax_Node.SelectSingleNode(as_Name)
        If lx_Child Is Nothing Then Return ""
        Return lx_Child.InnerText
    End Function

#End Region

End Class
