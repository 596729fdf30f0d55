' Draws a form page from the report XML. Print looks up the current page element and passes it to
' Print_Page1 for page 1 and to Print_PageX for any other page. Two Shared Print_Page2 overloads,
' told apart by the type of their last argument, split one block of the form: the Integer overload
' draws the frame, the rules and the printed labels, and the XmlNode overload fills employer
' values into the same block. Both take the Graphics and an origin (af_x, af_y) as parameters
' rather than reading PrArgs, so the data only lands inside the boxes when both are called with
' the same origin. The constructor stores PrArgs, initializes the base and sets the image and text
' flags from the queue type.
Option Strict On
Option Explicit On

Imports RenbeTix.Common
Imports System.Xml
Imports System.Drawing.Text

Partial Public Class cPlMM_CA_DE166
    Inherits cPrBase

    ''' <summary>
    ''' True only for eImage output.
    ''' </summary>
    Private ab_Image As Boolean
    ''' <summary>
    ''' True for eImage and eText. Any other OutputType leaves both flags False, since the Select
    ''' has no Case Else.
    ''' </summary>
    Private ab_Text As Boolean

    '*******************************************************************
    'Description:
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        'Set references
        MyBase.PrArgs = au_PrArgs

        'Any Initializations
        MyBase.Initialize()

        'Set which outputs to use
        Select Case MyBase.PrArgs.OutputType
            Case PrintQueueType.eImage
                ab_Image = True
                ab_Text = True

            Case PrintQueueType.eText
                ab_Image = False
                ab_Text = True

        End Select
    End Sub
    '*******************************************************************
    'Description:
    'Asuumpitons:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print()
        Dim lx_PageNode As XmlNode

        ' Finds the first //PageN element in the document, or Nothing if it is absent. The node is
        ' passed on to both branches.
        lx_PageNode = MyBase.PrArgs.RpXML.SelectSingleNode("//Page" & MyBase.PrArgs.Page)

        If MyBase.PrArgs.Page = 1 Then
            Print_Page1(lx_PageNode)
        Else
            Print_PageX(lx_PageNode)
        End If
    End Sub

    ''' <summary>
    ''' Draws the empty labelled block at (af_x, af_y). The outer rectangle is 378 wide and 258 tall
    ''' and is cut by horizontal rules at 43, 90, 124, 157, 190 and 223 below its top. Vertical
    ''' dividers at 155 and 218 split the band from 43 to 90 into cells for account, branch and
    ''' federal ID.
    ''' </summary>
    Private Shared Sub Print_Page2(ByVal ag_Graphics As Graphics, ByVal af_x As Single, ByVal af_y As Single, ByVal as_Firm As Integer)

        Dim lo_Font As Font
        Dim lo_Pen As Pen
        Dim lo_Brush As Brush
        Dim ls_Firm As String

        lo_Pen = New Pen(Drawing.Color.Black)
        lo_Brush = New SolidBrush(System.Drawing.Color.Black)
        lo_Font = New Font("Arial", 7.5, FontStyle.Regular)

        'Firm Number
        If as_Firm > 0 Then
            ' A firm number of 12 gives the label EMPLOYER NAME (FIRM #12). Zero or a negative
            ' number prints three spaces instead, so the label keeps a blank slot.
            ls_Firm = CStr(as_Firm)
        Else
            ls_Firm = "   "
        End If

        With ag_Graphics

            '************************************************************
            '  PAGE 2 BOXES
            '************************************************************
            'Draw boxes
            .DrawRectangle(lo_Pen, af_x, af_y, 378, 258)

            'Box 1
            .DrawString("EMPLOYER NAME (FIRM #" & ls_Firm & ")", lo_Font, lo_Brush, af_x + 8, af_y + 4)

            'Box 2
            .DrawLine(lo_Pen, af_x, af_y + 43, af_x + 378, af_y + 43)
            ' Each label sits 4 units below its rule and 8 units right of its cell's left edge.
            .DrawString("EMPLOYER ACCOUNT NO.", lo_Font, lo_Brush, af_x + 8, af_y + 47)

            'Box 3
            .DrawLine(lo_Pen, af_x + 155, af_y + 43, af_x + 155, af_y + 90)
            ' The branch cell spans x 155 to 218, so its label at 163 keeps the same 8 unit
            ' indent. The federal ID label at 226 follows the same rule.
            .DrawString("BRANCH", lo_Font, lo_Brush, af_x + 163, af_y + 47)

            'Box 4
            .DrawLine(lo_Pen, af_x + 218, af_y + 43, af_x + 218, af_y + 90)
            .DrawString("FEDERAL ID NUMBER", lo_Font, lo_Brush, af_x + 226, af_y + 47)

            'Box 5
            .DrawLine(lo_Pen, af_x, af_y + 90, af_x + 378, af_y + 90)
            .DrawString("TOTAL SUBJECT WAGES REPORTED ON MEDIA FILE", lo_Font, lo_Brush, af_x + 8, af_y + 94)
            ' Amount boxes print a $ marker 19 units under the rule. The data overload
            ' right-aligns the figure at af_x + 350 on about the same band.
            .DrawString("$", lo_Font, lo_Brush, af_x + 8, af_y + 109)

            'Box 6
            .DrawLine(lo_Pen, af_x, af_y + 124, af_x + 378, af_y + 124)
            .DrawString("TOTAL PIT WAGES REPORTED ON MEDIA FILE", lo_Font, lo_Brush, af_x + 8, af_y + 128)
            .DrawString("$", lo_Font, lo_Brush, af_x + 8, af_y + 143)

            'Box 7
            .DrawLine(lo_Pen, af_x, af_y + 157, af_x + 378, af_y + 157)
            .DrawString("TOTAL PIT WITHHELD ON MEDIA FILE", lo_Font, lo_Brush, af_x + 8, af_y + 161)
            .DrawString("$", lo_Font, lo_Brush, af_x + 8, af_y + 176)

            'Box 8
            .DrawLine(lo_Pen, af_x, af_y + 190, af_x + 378, af_y + 190)
            .DrawString("TOTAL NUMBER OF EMPLOYEES REPORTED ON MEDIA FILE", lo_Font, lo_Brush, af_x + 8, af_y + 194)
            .DrawString("#", lo_Font, lo_Brush, af_x + 8, af_y + 209)

            'Box 9
            .DrawLine(lo_Pen, af_x, af_y + 223, af_x + 378, af_y + 223)
            .DrawString("TOTAL SUBJECT WAGES REPORTED ON PAPER (IF ANY)", lo_Font, lo_Brush, af_x + 8, af_y + 227)
            .DrawString("$", lo_Font, lo_Brush, af_x + 8, af_y + 242)
        End With

        ' Disposes only the pen, brush and font created here; the Graphics belongs to the caller.
        lo_Pen.Dispose()
        lo_Brush.Dispose()
        lo_Font.Dispose()
    End Sub
    ''' <summary>
    ''' Fills values into the block drawn by the Integer overload at the same origin, using a 10
    ''' point font. ax_PageNode needs Name, UIAcct, Branch, FEIN, SubjWages, PITWages, PITWithheld
    ''' and EmployeeCount children, and a missing one makes InnerText throw.
    ''' </summary>
    Private Shared Sub Print_Page2(ByVal ag_Graphics As Graphics, ByVal af_x As Single, ByVal af_y As Single, _
             ByVal ax_PageNode As XmlNode)

        Dim lo_Font As Font
        Dim lo_Brush As Brush
        Dim ls_Text As String
        ' Each target y is reduced by 17. The name's nominal y of af_y + 30 becomes af_y + 13,
        ' which sits between the label at +4 and the rule at +43.
        Dim lf_y_str As Single = 17
        Dim lf_x As Single, lf_y As Single

        lo_Brush = New SolidBrush(System.Drawing.Color.Black)
        lo_Font = New Font("Arial", 10, FontStyle.Regular)

        With ag_Graphics

            '************************************************************
            '  PAGE 2 DATA
            '************************************************************

            'Emoployer name
            ls_Text = ax_PageNode.SelectSingleNode("Name").InnerText
            lf_x = af_x + 8
            lf_y = af_y + 30 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'Account
            ls_Text = ax_PageNode.SelectSingleNode("UIAcct").InnerText
            lf_x = af_x + 8
            ' Account, branch and federal ID share the row at af_y + 58, inside the band from 43
            ' to 90.
            lf_y = af_y + 75 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'Branch
            ls_Text = ax_PageNode.SelectSingleNode("Branch").InnerText
            ' Branch starts at +158, just right of the divider at +155. FEIN at +230 starts 12
            ' past the divider at +218.
            lf_x = af_x + 158
            lf_y = af_y + 75 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'Federal ID 
            ls_Text = ax_PageNode.SelectSingleNode("FEIN").InnerText
            lf_x = af_x + 230
            lf_y = af_y + 75 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'Subject Wages
            ls_Text = ax_PageNode.SelectSingleNode("SubjWages").InnerText
            ' The amount is right-aligned to end at af_x + 350, 28 units short of the frame edge.
            ' A value 60 wide starts at af_x + 290, well clear of the $ at +8.
            lf_x = af_x + 350 - .MeasureString(ls_Text, lo_Font).Width
            lf_y = af_y + 115 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'PIT Wages
            ls_Text = ax_PageNode.SelectSingleNode("PITWages").InnerText
            lf_x = af_x + 350 - .MeasureString(ls_Text, lo_Font).Width
            ' The result is af_y + 130, just under box 6's rule at +124.
            lf_y = af_y + 147 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'PIT Withheld
            ls_Text = ax_PageNode.SelectSingleNode("PITWithheld").InnerText
            lf_x = af_x + 350 - .MeasureString(ls_Text, lo_Font).Width
            ' The result is af_y + 162, just under box 7's rule at +157.
            lf_y = af_y + 179 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)

            'Employee Count
            ls_Text = ax_PageNode.SelectSingleNode("EmployeeCount").InnerText
            lf_x = af_x + 350 - .MeasureString(ls_Text, lo_Font).Width
            ' The count ends at the same x as the amounts and is drawn at af_y + 194, just under
            ' box 8's rule at +190.
            lf_y = af_y + 211 - lf_y_str
            .DrawString(ls_Text, lo_Font, lo_Brush, lf_x, lf_y)
        End With

        ' The Graphics passed in is not disposed; only the brush and font made here are.
        lo_Brush.Dispose()
        lo_Font.Dispose()
    End Sub


End Class
