' Draws one page of a transmittal form from the report XML in PrArgs.RpXML onto PrArgs.Graphics.
' The constructor stores the print arguments, runs the base initialization and sets two output
' flags from the queue type. Print looks up the current page element and sends page 1 to
' Print_Page1; any other page number goes to Print_PageX, which draws a heading and then one row
' for each Company element of that page. Every coordinate is an offset from an origin that starts
' at zero and is shifted left by 31 and up by 3.
Option Strict On
Option Explicit On

Imports RenbeTix.Common
Imports System.Xml
Imports System.Drawing.Text

Partial Public Class cPlMM_AL_XmitForm
    Inherits cPrBase

    ''' <summary>
    ''' Set by the constructor: True only when OutputType is eImage.
    ''' </summary>
    Private ab_Image As Boolean
    ''' <summary>
    ''' True for both eImage and eText; because the Select has no Case Else, any other OutputType
    ''' leaves both flags at their default False.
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
    '
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print()
        Dim lx_PageNode As XmlNode

        ' The XPath //Page plus the page number, for example //Page3, finds the first such element
        ' anywhere in the document, and returns Nothing if there is none.
        lx_PageNode = MyBase.PrArgs.RpXML.SelectSingleNode("//Page" & MyBase.PrArgs.Page)

        ' Page 1 is drawn without the node. Any other number, including 0, takes the continuation
        ' layout.
        If MyBase.PrArgs.Page = 1 Then
            Print_Page1()
        Else
            Print_PageX(lx_PageNode)
        End If
    End Sub
    '*******************************************************************
    'Description:
    '
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print_PageX(ByVal ax_PageNode As XmlNode)
        Dim lf_X As Single, lf_Y As Single
        Dim lf_margin_true As Single 'Physical margin (less margins Graphics object)
        Dim lf_margin_true_y As Single
        Dim li_Row As Integer
        Dim lo_Brush As Brush
        Dim lo_Font As Font
        Dim lo_Pen As Pen
        Dim lf_LineHeight As Single
        Dim lx_CompanyNodes As XmlNodeList, lx_CompanyNode As XmlNode
        Dim ls_Str As String
        Dim lf_indent As Single = 3
        Dim lf_PosX As Single, lf_PosY As Single

        'Get true margin minus the 31/3
        lf_margin_true = lf_margin_true - 31
        ' Both margins start at 0, so they become -31 and -3. The heading then lands at x 19 and y
        ' 44 after adding 50 and subtracting the indent of 3.
        lf_margin_true_y = lf_margin_true_y - 3

        'Get margin minus the 31/3
        lf_X = lf_X - 31
        ' lf_X and lf_Y likewise become -31 and -3 and anchor every company row.
        lf_Y = lf_Y - 3

        lo_Pen = New Pen(Drawing.Color.Black)

        'Initialize brush to black
        lo_Brush = New SolidBrush(System.Drawing.Color.Black)

        With MyBase.PrArgs.Graphics
            'Initialize font
            lo_Font = New Font("Arial", 18, FontStyle.Bold)

            'Print Report Heading
            lf_PosX = lf_margin_true + 50
            lf_PosY = lf_margin_true_y + 50 - lf_indent
            .DrawString("Magnetic Media - Transmittal Form - Continued", lo_Font, lo_Brush, lf_PosX, lf_PosY)

            'Get number of companies
            lx_CompanyNodes = MyBase.PrArgs.RpXML.SelectNodes("//Page" & MyBase.PrArgs.Page & "/Company")

            'Get line height
            li_Row = 0
            ' This is one line of the base F_10cpi font. Row n is drawn at lf_Y + 100 + n *
            ' height, so with a height of 15 the third company (row 2) sits at y 127.
            lf_LineHeight = .MeasureString("X", MyBase.F_10cpi).Height

            'Company loop
            For Each lx_CompanyNode In lx_CompanyNodes
                lf_PosY = lf_Y + 100 + li_Row * lf_LineHeight

                ' Each Company must have Name, Account, EmCount and Gross children. If one is
                ' missing, SelectSingleNode returns Nothing and reading InnerText throws.
                ls_Str = lx_CompanyNode.SelectSingleNode("Name").InnerText
                lf_PosX = lf_X + 65
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

                ls_Str = lx_CompanyNode.SelectSingleNode("Account").InnerText
                lf_PosX = lf_X + 330
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

                ls_Str = lx_CompanyNode.SelectSingleNode("EmCount").InnerText
                ' The count is right-aligned so that it ends at lf_X + 630. A string 20 units wide
                ' starts at -31 + 630 - 20 = 579.
                lf_PosX = lf_X + 630 - .MeasureString(ls_Str, MyBase.F_10cpi).Width
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

                ls_Str = lx_CompanyNode.SelectSingleNode("Gross").InnerText
                ' Gross is right-aligned the same way and ends at lf_X + 790.
                lf_PosX = lf_X + 790 - .MeasureString(ls_Str, MyBase.F_10cpi).Width
                .DrawString(ls_Str, MyBase.F_10cpi, lo_Brush, lf_PosX, lf_PosY)

                li_Row = li_Row + 1
            Next
        End With

        ' Only the objects created in this method are disposed. F_10cpi comes from MyBase and is
        ' left alone.
        lo_Font.Dispose()
        lo_Brush.Dispose()
        lo_Pen.Dispose()
    End Sub


End Class
