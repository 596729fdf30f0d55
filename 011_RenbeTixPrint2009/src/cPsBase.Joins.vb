Imports System.Xml

''' <summary>
''' What the federal forms reach in cPsBase and do not find there: the print arguments and the
''' set-up routine under the names these files use, and the routine that draws a form's data.
''' The forms' own page layouts (941, 943, 944, 945, Schedule H, 940, W-2, W-3, 1096, 1099) are
''' not in the first commit; each missing page routine draws its page through PrintFormData:
''' a frame, the form's title and the report's values, one "name  value" row each.
''' </summary>
Partial Public Class cPsBase

    ''' <summary>The print arguments (cPrBase.Pr) as 1096, 1099 and 940 name them.</summary>
    Protected Property pr_Args() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    ''' <summary>Reads the layout (margins, fonts, permission) from the report XML: cPrBase.Prepare.</summary>
    Protected Sub pr_LoadLayout()
        Prepare()
    End Sub

    ''' <summary>
    ''' The report's data, which the form's values are drawn from: the ReportData element the
    ''' report classes write (return header and the form's amounts), or the element the path
    ''' names for a page whose values stand elsewhere. With several paths (the filer's Company
    ''' element and the form's values), one element holding a copy of each that is found. The
    ''' Page nodes hold only the page type.
    ''' </summary>
    Protected Function ReportDataNode(ByVal ParamArray as_Paths() As String) As XmlNode
        If as_Paths.Length = 0 Then Return Pr.RpXML.SelectSingleNode("//ReportData")
        If as_Paths.Length = 1 Then Return Pr.RpXML.SelectSingleNode(as_Paths(0))
        Dim lx_Form As XmlElement = If(TryCast(Pr.RpXML, XmlDocument), Pr.RpXML.OwnerDocument).CreateElement("Form")
        For Each ls_Path As String In as_Paths
            Dim lx_Node As XmlNode = Pr.RpXML.SelectSingleNode(ls_Path)
            If lx_Node IsNot Nothing Then lx_Form.AppendChild(lx_Node.CloneNode(True))
        Next
        Return lx_Form
    End Function

    ''' <summary>The filer's boxes of a W-2 or 1099 (the employer, the payer): its name, address and EIN.</summary>
    Protected Shared ReadOnly ms_FilerPaths() As String = {"//Company/Name", "//Company/Street1", "//Company/Street2", "//Company/City", "//Company/State", "//Company/PostalCode", "//Company/FEIN"}

    ''' <summary>One form's values (a W2 or F1099 element) after its filer's boxes; Nothing where there is no form.</summary>
    Protected Function WithFiler(ByVal ax_Data As XmlNode) As XmlNode
        If ax_Data Is Nothing Then Return Nothing
        Dim lx_Form As XmlNode = ReportDataNode(ms_FilerPaths)
        lx_Form.AppendChild(ax_Data.CloneNode(True))
        Return lx_Form
    End Function

    ''' <summary>
    ''' Draws one form at ap_Origin: a frame 780 wide, the title with the form year, then for each
    ''' element under ax_Node that holds text (at any depth) a row with its name and its text. The
    ''' frame grows with the rows. Returns the Y below the frame. Without permission only the
    ''' No Permission notice is drawn.
    ''' </summary>
    Protected Function PrintFormData(ByVal as_Title As String, ByVal ax_Node As XmlNode, ByVal ap_Origin As PointF) As Single

        Dim lo_TitleFont As New Font("Arial", 12, FontStyle.Bold)
        Dim lo_Font As New Font("Courier New", 9, FontStyle.Regular)
        Dim lf_X As Single = ap_Origin.X + LMargin
        Dim lf_Y As Single = ap_Origin.Y + TMargin
        Dim lf_Row As Single = lo_Font.GetHeight(Pr.Graphics)
        Dim lf_Top As Single = lf_Y

        If Not Permission Then
            NoPermission(lf_X, lf_Y)
            Return lf_Y + lf_Row
        End If

        Pr.Graphics.DrawString(as_Title & " " & YearText, lo_TitleFont, Brushes.Black, lf_X + 5, lf_Y + 5)
        lf_Y += lo_TitleFont.GetHeight(Pr.Graphics) + 10

        If ax_Node IsNot Nothing Then
            For Each lx_Leaf As XmlNode In ax_Node.SelectNodes(".//*[not(*)]")
                If lx_Leaf.InnerText.Length > 0 Then
                    Pr.Graphics.DrawString(lx_Leaf.Name, lo_Font, Brushes.Black, lf_X + 5, lf_Y)
                    Pr.Graphics.DrawString(lx_Leaf.InnerText, lo_Font, Brushes.Black, lf_X + 260, lf_Y)
                    lf_Y += lf_Row
                End If
            Next
        End If

        lf_Y += 5
        Pr.Graphics.DrawRectangle(Pens.Black, lf_X, lf_Top, 780, lf_Y - lf_Top)
        lo_TitleFont.Dispose()
        lo_Font.Dispose()
        Return lf_Y

    End Function

End Class
